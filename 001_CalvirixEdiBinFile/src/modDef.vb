''' <summary>
''' Node, usage and data type codes shared by the schema and document trees.
''' </summary>
Public Module modDef

    Public Enum SDNode
        Unknown
        Root
        System
        Segment
        DE
    End Enum

    Public Enum SDNodeSystem
        Unknown
        LS
        HLS
        ELS
        ESS
        HasSystem
        IsTl
    End Enum

    Public Enum SDNodeLs
        None
        ISA
        GS
        ST
        Regular
        IsHeaderDetail
        IsHLS
        IsTLS
    End Enum

    Public Enum Usage
        Unknown
        Required
        IsOptional
        Relational
        NotUsed
    End Enum

    Public Enum EdiDataType
        EdiNumeric
        EdiDecimal
        EdiIdentifier
        EdiString
        EdiDate
        EdiTime
        EdiBinary
        EdiCompositeDE
    End Enum

    Public Enum DbMapType
        DbMapNone
        DbMapTable
        DbMapField
    End Enum

    Public Enum DbFieldType
        DbNone
    End Enum

    Public Enum FormPrintType
        FormPrintNone
        FormPrintFixString
        FormPrintSelect
        FormPrintCombo
        FormPrintTableStart
        FormPrintLocation
        FormPrintVariable
        FormPrintVarMath
    End Enum

    ''' <summary>
    ''' Thrown for a schema or instruction line that does not fit the rules.
    ''' </summary>
    Public Class AppEdiBinIllogicEx
        Inherits Exception

        Sub New(ByVal sMsg As String)
            MyBase.New(sMsg)
        End Sub
    End Class

End Module
