''' <summary>
''' Node, usage and data type codes shared by the schema and document trees. Several names stand
''' for one value: the first name is the one clsNodeS sets, the others are the names the older
''' code uses for it.
''' </summary>
Public Module modDef

    Public Enum SDNode
        Unknown
        Root
        System
        Segment
        DE
        Branch = System
        DNLoop = System
        [Loop] = System
        DNSegment = Segment
        Repeat = DE
    End Enum

    Public Enum SDNodeSystem
        Unknown
        LS
        HLS
        ELS
        ESS
        HasSystem
        IsTl
        IsSystem = Unknown
        SysType_DocRoot = LS
        Group = LS
        HL = HLS
        IsHl = HLS
        SysType_LoopRepeated = HLS
        [Loop] = ELS
        SysType_OneOfLoop = ELS
        Segment = ESS
        SysType_LoopSingle = ESS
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
        SDSNothing = None
        Transmission = ISA
        GrpFuns = GS
        Detail = ST
        Undefinded = Regular
    End Enum

    Public Enum Usage
        Unknown
        Required
        IsOptional
        Relational
        NotUsed
        usr_R = Required
        Mandatory = Required
        usr_X = Relational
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
