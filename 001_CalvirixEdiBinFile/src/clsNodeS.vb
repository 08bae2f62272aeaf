''' <summary>
''' Tree-view node for one line of an EDI schema. The constructor parses a star-delimited schema
''' line into a loop, HL loop, E loop, E segment, segment or data element, sets the node's text and
''' image, and can also read an A?? MAP or PRT instruction line. NodeStart, NodeEnd and
''' PrintInstruction rebuild lines in those same formats from the stored fields, so loops, segments
''' and data elements can be written back out. Document nodes built against this schema node are
''' registered through AddDocNode. RepeatCount, NthLoop, RepeatOk and CurrentDocCount then count
''' them by tree parent. Database mapping holds a table or a field name, and composite data elements
''' gather their components through AddSubDataElement.
''' </summary>
Public Class clsNodeS
    Inherits TreeNode

#Region " Private fields "
    ''' <summary>
    ''' Set once by SetupSchema; a loop named 0000 is turned into Root while its system type stays
    ''' LS.
    ''' </summary>
    Private mnNodeType As SDNode
    ''' <summary>
    ''' Which A?? line kind this is; segments and data elements get Unknown.
    ''' </summary>
    Private mnNodeSystemType As SDNodeSystem
    ''' <summary>
    ''' Meaningful only for LS nodes; chosen from the loop name.
    ''' </summary>
    Private mnNodeLsType As SDNodeLs
    Private msNodeId As String
    Private msDescription As String
    Private mnDataType As EdiDataType
    Private mnUsage As Usage
    Private msLoopName As String
    Private mnMax As Integer
    Private mnMin As Integer
    Private mnRepeatMax As Integer
    Private mnDecimalNo As Integer
    ''' <summary>
    ''' Position field read from the schema line; 0 marks a segment, any other number a data
    ''' element.
    ''' </summary>
    Private mnNthDE As Integer
    ''' <summary>
    ''' LS lines set the segment position to 1 only when the key DE field is present; ESS lines set
    ''' only the DE position.
    ''' </summary>
    Private mnKeyDEPos As Integer
    Private mnKeySegmentPos As Integer
    Private msKey As String
    ''' <summary>
    ''' Document nodes in the order AddDocNode received them; every counting property walks this
    ''' list.
    ''' </summary>
    Private maNodeDocs As ArrayList
    ''' <summary>
    ''' Stays Nothing unless the data element type is CP; AddSubDataElement relies on that to reject
    ''' non-composite nodes.
    ''' </summary>
    Public moSubDE As ArrayList
    ''' <summary>
    ''' Selects whether GetDbMapping reports msMapTable or msMapField.
    ''' </summary>
    Private mnDbMapType As DbMapType
    Private msMapTable As String
    Private msMapField As String
    Private mnDbFieldType As DbFieldType
    'Form fill items
    Private moPrintItems As ArrayList
#End Region

#Region " Debug properties - Display "
    Public ReadOnly Property DebugNodeType() As String
        Get
            ' For an ordinary loop this gives "System, LS, Regular"; only LS system nodes get a
            ' third part.
            Dim sWork As String = mnNodeType.ToString
            If mnNodeType = SDNode.System Then
                sWork &= ", " & mnNodeSystemType.ToString
                If mnNodeSystemType = SDNodeSystem.LS Then
                    sWork &= ", " & mnNodeLsType.ToString
                End If
            End If
            Return sWork
        End Get
    End Property
    Public ReadOnly Property DebugInfo() As String
        Get
            Return "SNode Type=" & DebugNodeType & vbNewLine & _
                   "NodeId=(" & msNodeId & ")" + vbNewLine & _
                   "Usage=" & mnUsage.ToString & vbNewLine & _
                   "Max Repeat Count=" & mnRepeatMax.ToString & vbNewLine & _
                   "Len=(" & mnMin.ToString & " .. " & mnMax.ToString & ")" & vbNewLine & _
                   "Key=(" & msKey & ")" & vbNewLine & _
                   "Key Pos=(Segment:" & mnKeySegmentPos.ToString & ", DE:" & mnKeyDEPos.ToString & ")"
        End Get
    End Property
#End Region

#Region " Schema properties "
    Public ReadOnly Property SnodeType() As SDNode
        Get
            Return mnNodeType
        End Get
    End Property
    Public ReadOnly Property SnodeSystemType() As SDNodeSystem
        Get
            Return mnNodeSystemType
        End Get
    End Property
    Public ReadOnly Property SnodeLsType() As SDNodeLs
        Get
            Return mnNodeLsType
        End Get
    End Property
    Public Property NodeId() As String
        Get
            Return msNodeId
        End Get
        Set(ByVal Value As String)
            msNodeId = Value
        End Set
    End Property
    Public Property DeDataType() As EdiDataType
        Get
            Return mnDataType
        End Get
        Set(ByVal Value As EdiDataType)
            mnDataType = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return msDescription
        End Get
        Set(ByVal Value As String)
            msDescription = Value
        End Set
    End Property
    Public Property LoopName() As String
        Get
            Return msLoopName
        End Get
        Set(ByVal Value As String)
            msLoopName = Value
        End Set
    End Property
    Public Property Usage() As Usage
        Get
            Return mnUsage
        End Get
        Set(ByVal Value As Usage)
            mnUsage = Value
        End Set
    End Property
    Public ReadOnly Property LoopRequired() As Boolean
        Get
            Dim bLoopRequired As Boolean = True
            ' System nodes take the answer from their first child, recursing through nested system
            ' nodes until a segment or data element decides by its own usage; a loop whose first
            ' segment has usage R is required.
            If SnodeType = SDNode.System Then
                bLoopRequired = DirectCast(FirstNode, clsNodeS).LoopRequired
            Else
                bLoopRequired = (Me.Usage = Usage.Required)
            End If
            Return bLoopRequired
        End Get
    End Property
    Public Property FieldMaxLen() As Integer
        Get
            Return mnMax
        End Get
        Set(ByVal Value As Integer)
            mnMax = Value
        End Set
    End Property
    Public Property FieldMinLength() As Integer
        Get
            Return mnMin
        End Get
        Set(ByVal Value As Integer)
            mnMin = Value
        End Set
    End Property
    Public Property RepeatMax() As Integer
        Get
            Return mnRepeatMax
        End Get
        Set(ByVal Value As Integer)
            mnRepeatMax = Value
        End Set
    End Property
    Public Property DecimalNo() As Integer
        Get
            Return mnDecimalNo
        End Get
        Set(ByVal Value As Integer)
            mnDecimalNo = Value
        End Set
    End Property
    Public Property KeyDEPosition() As Integer
        Get
            Return mnKeyDEPos
        End Get
        Set(ByVal Value As Integer)
            mnKeyDEPos = Value
        End Set
    End Property
    Public Property KeySegmentPosition() As Integer
        Get
            Return mnKeySegmentPos
        End Get
        Set(ByVal Value As Integer)
            mnKeySegmentPos = Value
        End Set
    End Property
    Public Property Key() As String
        Get
            Return msKey
        End Get
        Set(ByVal Value As String)
            msKey = Value
        End Set
    End Property
    ''' <summary>
    ''' Default property: counts registered document nodes whose tree parent is ndDoc, i.e.
    ''' instances of this schema node already under that document node; Nothing gives 0.
    ''' </summary>
    Default Public ReadOnly Property RepeatCount(ByVal ndDoc As clsNodeD) As Integer
        Get
            Dim n As Integer = 0
            Dim ndWork As clsNodeD
            If Not ndDoc Is Nothing Then
                For Each ndWork In maNodeDocs
                    If ndWork.Parent Is ndDoc Then
                        n += 1
                    End If
                Next
            End If
            Return n
        End Get
    End Property
    ''' <summary>
    ''' One-based position of ndDoc among registered document nodes that share its parent, in
    ''' registration order. Registered A under P, B under Q and C under P give NthLoop(C) = 2; if
    ''' ndDoc is not in the list, every match is counted.
    ''' </summary>
    Public ReadOnly Property NthLoop(ByVal ndDoc As clsNodeD) As Integer
        Get
            Dim n As Integer = 0
            Dim ndWork As clsNodeD
            If Not ndDoc Is Nothing Then
                For Each ndWork In maNodeDocs
                    If ndWork.Parent Is ndDoc.Parent Then
                        n += 1
                    End If
                    If ndWork Is ndDoc Then
                        Exit For
                    End If
                Next
            End If
            Return n
        End Get
    End Property
    Public ReadOnly Property DocumentList() As ArrayList
        Get
            Return maNodeDocs
        End Get
    End Property
    ''' <summary>
    ''' True while RepeatCount is below RepeatMax: with RepeatMax 1, it is true when nothing is
    ''' under ndDoc and false after the first. Lines that set no repeat maximum leave it 0, so they
    ''' always return false.
    ''' </summary>
    Public ReadOnly Property RepeatOk(ByVal ndDoc As clsNodeD) As Boolean
        Get
            If RepeatCount(ndDoc) < mnRepeatMax Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' The most recently registered document node, or Nothing when none is registered.
    ''' </summary>
    Public ReadOnly Property LastDnode() As TreeNode
        Get
            If maNodeDocs.Count > 0 Then
                Return DirectCast(maNodeDocs(maNodeDocs.Count - 1), TreeNode)
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' The setter does not change the mapping type, so GetDbMapping reports a name set here only
    ''' when that type already matches.
    ''' </summary>
    Public Property MapTable() As String
        'Table name
        Get
            Return msMapTable
        End Get
        Set(ByVal Value As String)
            msMapTable = Value
        End Set
    End Property
    Public Property MapField() As String
        'BMS Field Name
        Get
            Return msMapField
        End Get
        Set(ByVal Value As String)
            msMapField = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept when a table mapping is added; only ClearDbMapping resets it.
    ''' </summary>
    Public Property MapFieldType() As DbFieldType
        'BMS Field type (ie datetime, varchar...
        Get
            Return mnDbFieldType
        End Get
        Set(ByVal value As DbFieldType)
            mnDbFieldType = value
        End Set
    End Property
    ''' <summary>
    ''' Rebuilds the schema line this node was parsed from, picking a formatter by node type and
    ''' system type; Root and unknown kinds give placeholder text containing "???".
    ''' </summary>
    Public ReadOnly Property NodeStart() As String
        Get
            Dim sWork As String
            Select Case mnNodeType
                Case SDNode.DE
                    sWork = DeStart()
                Case SDNode.Segment
                    sWork = SegmentStart()
                Case SDNode.System
                    Select Case mnNodeSystemType
                        Case SDNodeSystem.LS
                            sWork = LoopStart()
                        Case SDNodeSystem.ELS
                            sWork = ELoopStart()
                        Case SDNodeSystem.HLS
                            sWork = HlStart()
                        Case SDNodeSystem.ESS
                            sWork = ESegmentStart()
                        Case Else
                            sWork = "???*???*???*" & Me.Description
                    End Select
                Case SDNode.Root
                    sWork = "???*Description*" & Me.Description
                Case Else
                    sWork = Me.msNodeId & " S Node ???"
            End Select
            Return sWork
        End Get
    End Property
    ''' <summary>
    ''' Closing line paired with NodeStart: LS, ELS, HLS and ESS nodes give A?? end markers, while
    ''' segments, data elements and Root give an empty string.
    ''' </summary>
    Public ReadOnly Property NodeEnd() As String
        Get
            Dim sWork As String
            Select Case mnNodeType
                Case SDNode.DE
                    sWork = DeEnd()
                Case SDNode.Segment
                    sWork = SegmentEnd()
                Case SDNode.System
                    Select Case mnNodeSystemType
                        Case SDNodeSystem.LS
                            sWork = LoopEnd()
                        Case SDNodeSystem.ELS
                            sWork = ELoopEnd()
                        Case SDNodeSystem.HLS
                            sWork = HlEnd()
                        Case SDNodeSystem.ESS
                            sWork = ESegmentEnd()
                        Case Else
                            sWork = "??? End"
                    End Select
                Case SDNode.Root
                    sWork = ""
                Case Else
                    sWork = Me.msNodeId & " S Node ???"
            End Select
            Return sWork
        End Get
    End Property
    ''' <summary>
    ''' Writes each print item as A??*PRT*scope*code*key*data*x,y,w,h, joined by "*". This is the
    ''' seven-field layout SetupPrint steps through, so two items give 14 fields. It returns an
    ''' empty string when there are no items.
    ''' </summary>
    Public ReadOnly Property PrintInstruction() As String
        Get
            Dim sInstruction As String = ""
            Dim sItem As String = ""
            Dim oPI As FormPrintInstruction
            If moPrintItems.Count = 0 Then Return ""
            For Each oPI In moPrintItems
                ' Codes 0 to 7 follow the order of PrintTypeList; any other type writes 99, and
                ' SetupPrint adds no item for it.
                Select Case oPI.mnPrintType
                    Case FormPrintType.FormPrintNone
                        sItem = "*0*"
                    Case FormPrintType.FormPrintFixString
                        sItem = "*1*"
                    Case FormPrintType.FormPrintSelect
                        sItem = "*2*"
                    Case FormPrintType.FormPrintCombo
                        sItem = "*3*"
                    Case FormPrintType.FormPrintTableStart
                        sItem = "*4*"
                    Case FormPrintType.FormPrintLocation
                        sItem = "*5*"
                    Case FormPrintType.FormPrintVariable
                        sItem = "*6*"
                    Case FormPrintType.FormPrintVarMath
                        sItem = "*7*"
                    Case Else
                        sItem = "*99*"
                End Select
                ' The first item gets no leading separator, so the string starts with A??.
                If sInstruction.Length = 0 Then
                    sInstruction = "A??*PRT*" & oPI.msScope & sItem & oPI.sKey & "*" & oPI.sPrintData & "*" & LocationString(oPI)
                Else
                    sInstruction &= "*A??*PRT*" & oPI.msScope & sItem & oPI.sKey & "*" & oPI.sPrintData & "*" & LocationString(oPI)
                End If
            Next
            Return sInstruction
        End Get
    End Property
    Public ReadOnly Property FormPrintInstructions() As ArrayList
        Get
            Return moPrintItems
        End Get
    End Property
#End Region

#Region " Constructors "
    ''' <summary>
    ''' Both constructors leave all parsing to Setup; this one has no instruction line.
    ''' </summary>
    Sub New(ByVal sSegment As String)
        MyBase.New()
        Setup(sSegment, "")
    End Sub
    Sub New(ByVal sSegment As String, ByVal sInstruction As String)
        MyBase.New()
        Setup(sSegment, sInstruction)
    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' No duplicate check: adding the same document node twice counts it twice.
    ''' </summary>
    Public Sub AddDocNode(ByVal ndDoc As clsNodeD)
        maNodeDocs.Add(ndDoc)
    End Sub
    ''' <summary>
    ''' The rule needs seven star-separated fields: an ignored first field, then index, required,
    ''' type, min, max and description, as in "X*1*M*AN*1*10*Name". It throws AppEdiBinIllogicEx for
    ''' a non-composite node or a wrong field count, and Integer.Parse throws on a non-numeric
    ''' index, min or max.
    ''' </summary>
    Public Sub AddSubDataElement(ByVal s As String)
        Dim aSub() As String
        Dim nSub As clsSubDE
        If moSubDE Is Nothing Then
            Throw New modDef.AppEdiBinIllogicEx("This node is not a compoiste DE" & s)
        End If
        aSub = s.Split("*".ToCharArray)
        If aSub.Length <> 7 Then
            Throw New modDef.AppEdiBinIllogicEx("Invalid rule for a compoiste DE" & s)
        End If
        nSub = New clsSubDE
        nSub.nIndex = Integer.Parse(aSub(1))
        ' Stored as raw text, not converted through UsageCode.
        nSub.sRequired = aSub(2)
        nSub.sSubDeType = aSub(3)
        nSub.nFieldMin = Integer.Parse(aSub(4))
        nSub.nFieldMax = Integer.Parse(aSub(5))
        nSub.sDescription = aSub(6)
        moSubDE.Add(nSub)
    End Sub
    ''' <summary>
    ''' Tree text for the node. System nodes switch on msNodeId, which SetupSchema sets only when
    ''' the line had enough fields; otherwise the text is "???".
    ''' </summary>
    Public Function Display() As String
        Dim sWork As String
        Select Case mnNodeType
            Case SDNode.Segment
                sWork = msNodeId & " " & msDescription
                ' Setup sets msKey to an empty string before SetupSchema calls this, so a segment
                ' with no key field reads length 0.
                If msKey.Length > 0 Then
                    sWork &= " [" & msKey & "]"
                End If
            Case SDNode.System
                Select Case msNodeId
                    Case "LS"
                        sWork = "Loop " & msLoopName & " " & msDescription
                    Case "HLS"
                        sWork = "HL " & msDescription
                    Case "ELS"
                        sWork = "E Loops-" & msDescription
                    Case "ESS"
                        sWork = "E Segments-" & msDescription
                    Case Else
                        sWork = "???"
                End Select
            Case SDNode.Root, SDNode.DE
                sWork = msDescription
            Case Else
                sWork = "???"
        End Select
        Return sWork
    End Function
    ''' <summary>
    ''' Counts like RepeatCount, but skips Nothing entries; a Nothing argument counts document nodes
    ''' that have no parent.
    ''' </summary>
    Public Function CurrentDocCount(ByVal ndDocParent As clsNodeD) As Integer
        Dim ndWork As clsNodeD
        Dim n As Integer = 0
        For Each ndWork In maNodeDocs
            If Not ndWork Is Nothing Then
                If ndWork.Parent Is ndDocParent Then
                    n += 1
                End If
            End If
        Next
        Return n
    End Function
    ''' <summary>
    ''' Call these after the tree changes state, because SetNodeImage reads IsExpanded; data element
    ''' images never change here.
    ''' </summary>
    Public Sub NodeCollapsed()
        SetNodeImage()
    End Sub
    Public Sub NodeExpanded()
        SetNodeImage()
    End Sub
    Public Sub ClearPrintInstruction()
        moPrintItems.Clear()
    End Sub
    ''' <summary>
    ''' Appends, so items keep insertion order, which is the order PrintInstruction writes them.
    ''' </summary>
    Public Sub AddPrintItem(ByVal sScope As String, ByVal nPrintType As FormPrintType, ByVal sKey As String, ByVal sValue As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        Dim oNew As New FormPrintInstruction
        With oNew
            .msScope = sScope
            .mnPrintType = nPrintType
            .sKey = sKey
            .sPrintData = sValue
            .mnPrintX = x
            .mnPrintY = y
            .mnPrintW = w
            .mnPrintH = h
        End With
        moPrintItems.Add(oNew)
    End Sub
    ''' <summary>
    ''' Index i holds the label for the type that PrintInstruction writes as code i; index 3, "Combo
    ''' Field", matches FormPrintCombo, code 3.
    ''' </summary>
    Public Shared Function PrintTypeList() As ArrayList
        Dim aWork As New ArrayList
        aWork.Add("None")
        aWork.Add("Fixed String")
        aWork.Add("Select")
        aWork.Add("Combo Field")
        aWork.Add("Table Start")
        aWork.Add("Form Location")
        aWork.Add("Define Var")
        aWork.Add("Define Math")
        Return aWork
    End Function
    ''' <summary>
    ''' Setup calls this before any MAP instruction, so every node starts with no mapping.
    ''' </summary>
    Public Sub ClearDbMapping()
        mnDbMapType = DbMapType.DbMapNone
        msMapTable = ""
        msMapField = ""
        mnDbFieldType = DbFieldType.DbNone
    End Sub
    ''' <summary>
    ''' The Add methods keep a table or a field, not both: adding a table blanks the field name.
    ''' </summary>
    Public Sub AddDbTableMapping(ByVal sTable As String)
        mnDbMapType = DbMapType.DbMapTable
        msMapTable = sTable.Trim
        msMapField = ""
    End Sub
    Public Sub AddDbFieldMapping(ByVal sField As String, ByVal nDbType As DbFieldType)
        mnDbMapType = DbMapType.DbMapField
        msMapField = sField.Trim
        mnDbFieldType = nDbType
        msMapTable = ""
    End Sub
    ''' <summary>
    ''' Returns the mapping type and the name it selects, or an empty string when no mapping is set.
    ''' </summary>
    Public Sub GetDbMapping(ByRef nMapType As DbMapType, ByRef sTableField As String)
        nMapType = mnDbMapType
        If nMapType = DbMapType.DbMapField Then
            sTableField = msMapField
        ElseIf nMapType = DbMapType.DbMapTable Then
            sTableField = msMapTable
        Else
            sTableField = ""
        End If
    End Sub
#End Region

#Region " Private Methods "
    '
    ' Setup 
    '
    Private Sub Setup(ByVal sSchema As String, ByVal sInstruction As String)
        ' The lists and msKey are set before SetupSchema, because SetupSchema calls Display, which
        ' reads msKey.Length for segments.
        maNodeDocs = New ArrayList
        ClearDbMapping()

        'Form fill items
        moPrintItems = New ArrayList

        msKey = ""
        'Setup basic schema information
        SetupSchema(sSchema)
        ' Accepts A??*MAP*table or A??*PRT*..., comparing the keyword without regard to case; any
        ' other first or second field throws.
        If sInstruction.Length > 0 Then
            Dim aWork() As String = sInstruction.Split("*".ToCharArray)
            If aWork(0) = "A??" Then
                Select Case aWork(1).ToUpper
                    Case "MAP"
                        SetupMap(sInstruction)
                    Case "PRT"
                        SetupPrint(sInstruction)
                    Case Else
                        Throw New modDef.AppEdiBinIllogicEx("clsNodeS.NewSetup-Invalid map:" & aWork(1))
                End Select
            Else
                Throw New modDef.AppEdiBinIllogicEx("clsNodeS.NewSetup-Invalid token:" & aWork(0))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lines starting with A?? are system nodes and return early. Otherwise a numeric second field
    ''' makes a segment (position 0) or a data element, and a non-numeric one leaves the type
    ''' Unknown with no text set.
    ''' </summary>
    Private Sub SetupSchema(ByVal sLine As String)
        Dim aWork() As String = Split(sLine, "*")
        If aWork(0) = "A??" Then
            mnNodeType = SDNode.System
            Select Case aWork(1)
                Case "LS"
                    mnNodeSystemType = SDNodeSystem.LS
                    ' Expects A??*LS*name*repeat*key*description with an optional key DE field. A
                    ' shorter line sets only the system type, and its unset name falls to Regular
                    ' below.
                    If UBound(aWork) >= 5 Then
                        msNodeId = "LS"
                        msLoopName = aWork(2)
                        mnRepeatMax = CInt(aWork(3))
                        msKey = aWork(4)
                        msDescription = aWork(5)
                        ' A seventh field sets key segment position 1; LoopStart uses that to
                        ' decide whether to write the field back.
                        If UBound(aWork) > 5 Then
                            mnKeySegmentPos = 1
                            mnKeyDEPos = CInt(aWork(6))
                        Else
                            mnKeySegmentPos = 0
                            mnKeyDEPos = 0
                        End If
                    End If
                    ' Name 0000 makes the node Root, and 0001 to 0003 mark the ISA, GS and ST
                    ' envelope loops.
                    Select Case msLoopName
                        Case "0000"
                            mnNodeType = SDNode.Root
                        Case "0001"
                            mnNodeLsType = SDNodeLs.ISA
                        Case "0002"
                            mnNodeLsType = SDNodeLs.GS
                        Case "0003"
                            mnNodeLsType = SDNodeLs.ST
                        Case Else
                            mnNodeLsType = SDNodeLs.Regular
                    End Select
                Case "HLS"
                    mnNodeSystemType = SDNodeSystem.HLS
                    ' HLS needs exactly five fields, ELS at least four with an optional
                    ' description, and ESS exactly four; other counts leave the node's fields
                    ' unset.
                    If UBound(aWork) = 4 Then
                        msNodeId = "HLS"
                        mnKeySegmentPos = CInt(aWork(2))
                        mnKeyDEPos = CInt(aWork(3))
                        msDescription = aWork(4)

                    End If
                Case "ELS"
                    mnNodeSystemType = SDNodeSystem.ELS
                    If UBound(aWork) >= 3 Then
                        msNodeId = "ELS"
                        mnKeySegmentPos = CInt(aWork(2))
                        mnKeyDEPos = CInt(aWork(3))
                        If UBound(aWork) > 3 Then
                            msDescription = aWork(4)
                        End If
                    End If
                Case "ESS"
                    mnNodeSystemType = SDNodeSystem.ESS
                    If UBound(aWork) = 3 Then
                        msNodeId = "ESS"
                        mnKeyDEPos = CInt(aWork(2))
                        msDescription = aWork(3)
                    End If
                Case Else
                    Throw New modDef.AppEdiBinIllogicEx("clsNodeS.Setup-invalid system node:" & aWork(1))
            End Select
            Me.Text = Me.Display()
            Me.SetNodeImage()
            Return
        End If
        ' "SEG*00*R*1*Header*K" is a segment with key K. "SEG*02*M*AN*1*35*Name" is a data
        ' element: usage Required (from M), type EdiString, length 1 to 35, text "02 Name".
        If IsNumeric(aWork(1)) Then
            msNodeId = aWork(0)
            mnNthDE = CInt(aWork(1))
            mnUsage = UsageCode(aWork(2))
            If mnNthDE = 0 Then
                'Parse segment
                mnNodeType = SDNode.Segment
                mnRepeatMax = CInt(aWork(3))
                msDescription = aWork(4)
                ' The sixth field, the key, is optional for segments.
                If UBound(aWork) > 4 Then
                    msKey = aWork(5)
                End If
                Me.SetNodeImage()
                Me.Text = Me.Display()
            Else
                'Parse DE
                mnNodeType = SDNode.DE
                ' Throws on an unknown type code; for N types it also sets mnDecimalNo.
                mnDataType = EdiDataTypeCode(aWork(3))
                mnMin = CInt(aWork(4))
                mnMax = CInt(aWork(5))
                msDescription = aWork(6)
                ' The image follows usage. A usage code outside R, M, O, S, C, X and N throws here
                ' for data elements, while segments accept Unknown.
                Select Case mnUsage
                    Case Usage.Required
                        Me.ImageKey = "de"
                        Me.SelectedImageKey = "de"
                    Case Usage.IsOptional
                        Me.ImageKey = "deoptional"
                        Me.SelectedImageKey = "deoptional"
                    Case Usage.Relational
                        Me.ImageKey = "derelational"
                        Me.SelectedImageKey = "derelational"
                    Case Usage.NotUsed
                        Me.ImageKey = "denotused"
                        Me.SelectedImageKey = "denotused"
                    Case Else
                        Throw New modDef.AppEdiBinIllogicEx("clsNodeS.Setup-invalid rule:" & sLine)
                End Select
                ' The position field is used as written, so "02" stays "02".
                Me.Text = aWork(1) & " " & Me.Display()
                If mnDataType = EdiDataType.EdiCompositeDE Then
                    'Setup sub de array for compositite de
                    moSubDE = New ArrayList
                End If
            End If
            mnNodeSystemType = SDNodeSystem.Unknown
        Else
            mnNodeType = SDNode.Unknown
            mnNodeSystemType = SDNodeSystem.Unknown
        End If
    End Sub
    ''' <summary>
    ''' The third field is the table name; a shorter line leaves no mapping.
    ''' </summary>
    Private Sub SetupMap(ByVal s As String)
        Dim aWork() As String = s.Split("*".ToCharArray)
        If aWork.Length > 2 Then
            'this is a table to db mapping
            AddDbTableMapping(aWork(2))
        End If
    End Sub
    Private Sub SetupPrint(ByVal s As String)
        Dim aWork() As String = s.Split("*".ToCharArray)
        Dim nPrintItem As FormPrintInstruction
        ' Read as PrintInstruction writes it: seven fields for each item,
        ' A??*PRT*scope*code*key*data*x,y,w,h. Codes 0 to 7 are the print types; others add no item.
        For i As Integer = 0 To aWork.Length - 7 Step 7
            nPrintItem = New FormPrintInstruction
            ' Integer.Parse throws on a non-numeric code and stops construction. A trailing group
            ' of fewer than seven fields is ignored, and a key or data value containing "*" shifts
            ' every later field.
            Select Case Integer.Parse(aWork(i + 3))
                Case 0 To 7
                    nPrintItem.msScope = aWork(i + 2)
                    nPrintItem.mnPrintType = CType(Integer.Parse(aWork(i + 3)), FormPrintType)
                    nPrintItem.sKey = aWork(i + 4)
                    nPrintItem.sPrintData = aWork(i + 5)
                    Me.SetPrintArea(nPrintItem, aWork(i + 6))
                    moPrintItems.Add(nPrintItem)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' The area must have exactly four comma-separated parts, or all four stay 0. A parse failure
    ''' is swallowed, keeping the values parsed before it and leaving 0 after it.
    ''' </summary>
    Private Sub SetPrintArea(ByVal oItem As FormPrintInstruction, ByVal s As String)
        Dim aWork As String() = s.Split(",".ToCharArray)
        With oItem
            .mnPrintX = 0
            .mnPrintY = 0
            .mnPrintW = 0
            .mnPrintH = 0
            Try
                If aWork.Length = 4 Then
                    .mnPrintX = Single.Parse(aWork(0))
                    .mnPrintY = Single.Parse(aWork(1))
                    .mnPrintW = Single.Parse(aWork(2))
                    .mnPrintH = Single.Parse(aWork(3))
                End If
            Catch ex As Exception
            End Try
        End With
    End Sub
#Region " Display support "
    ''' <summary>
    ''' System and Root nodes get folder images and segments get schema images; data element and
    ''' unknown images are left as they are.
    ''' </summary>
    Private Sub SetNodeImage()
        Select Case mnNodeType
            Case SDNode.System, SDNode.Root
                If IsExpanded Then
                    Me.ImageKey = "open"
                    Me.SelectedImageKey = "open"
                Else
                    Me.ImageKey = "closed"
                    Me.SelectedImageKey = "closed"
                End If
            Case SDNode.Segment
                If IsExpanded Then
                    Me.ImageKey = "openschema"
                    Me.SelectedImageKey = "openschema"
                Else
                    Me.ImageKey = "closedschema"
                    Me.SelectedImageKey = "closedschema"
                End If
        End Select
    End Sub
    '*************** New node string formatter ***************
    Private Function LoopStart() As String
        ' Yields, for example, "A??*LS*1000*5*K*Items", plus the key DE field when it was read.
        Dim sNew As String = "A??*LS*" & msLoopName & "*" & mnRepeatMax.ToString & "*" & msKey & "*" & msDescription
        ' A loop read with the seventh field, the key DE position, has its key segment position 1.
        If mnKeySegmentPos > 0 Then
            sNew &= "*" & mnKeyDEPos.ToString
        End If
        Return sNew
    End Function
    Private Function LoopEnd() As String
        Return "A??*LE"
    End Function
    Private Function ELoopStart() As String
        ' Mirrors the ELS line read; a description missing when read is written as an empty field.
        Return "A??*ELS*" & mnKeySegmentPos.ToString & "*" & mnKeyDEPos.ToString & "*" & msDescription
    End Function
    Private Function ELoopEnd() As String
        Return "A??*ELE"
    End Function
    Private Function HlStart() As String
        Return "A??*HLS*" & mnKeySegmentPos.ToString & "*" & mnKeyDEPos.ToString & "*" & msDescription
    End Function
    Private Function HlEnd() As String
        Return "A??*HLE"
    End Function
    Private Function SegmentStart() As String
        Dim sNew As String
        ' Segments always write "00" as their position; usage passes through UsageChar, so M comes
        ' back as R and S or C as O.
        sNew = Me.msNodeId & "*00*" & UsageChar(mnUsage) & "*" & mnRepeatMax.ToString & "*" & msDescription
        ' The key is appended only when non-empty, matching the optional sixth field.
        If Not msKey Is Nothing AndAlso msKey.Length > 0 Then
            sNew &= "*" & msKey
        End If
        Return sNew
    End Function
    Private Function SegmentEnd() As String
        Return ""
    End Function
    Private Function ESegmentStart() As String
        Return "A??*ESS*" & mnKeyDEPos.ToString & "*" & msDescription
    End Function
    Private Function ESegmentEnd() As String
        Return "A??*ESE"
    End Function
    Private Function DeStart() As String
        ' Pads and keeps the last two characters: 3 gives "003" then "03", and 12 gives "0012"
        ' then "12".
        Dim sNthDE As String = "00" & mnNthDE.ToString
        Dim sMin As String
        ' A composite element with minimum 0 writes "0000" rather than "0".
        If mnDataType = EdiDataType.EdiCompositeDE And mnMin = 0 Then
            sMin = "0000"
        Else
            sMin = mnMin.ToString
        End If
        Return Me.msNodeId & "*" _
                & sNthDE.Substring(sNthDE.Length - 2, 2) & "*" _
                & UsageChar(mnUsage) & "*" _
                & EdiDataTypeString(mnDataType) & "*" _
                & sMin & "*" _
                & mnMax.ToString & "*" _
                & msDescription
    End Function
    Private Function DeEnd() As String
        Return ""
    End Function
#End Region
#Region " New node support procedures "
    ''' <summary>
    ''' Comma-joined x,y,w,h, the form SetPrintArea splits.
    ''' </summary>
    Private Function LocationString(ByVal o As FormPrintInstruction) As String
        Return o.mnPrintX.ToString & "," & o.mnPrintY.ToString & "," & o.mnPrintW.ToString & "," & o.mnPrintH.ToString
    End Function
    Private Function UsageChar(ByVal nUsage As Usage) As String
        Select Case nUsage
            Case Usage.Required
                Return "R"
            Case Usage.IsOptional
                Return "O"
            Case Usage.Relational
                Return "X"
            Case Usage.NotUsed
                Return "N"
            Case Else
                Return "?"
        End Select
    End Function
    ''' <summary>
    ''' Ignores case and surrounding spaces. Since UsageChar writes back only R, O, X and N, the
    ''' read codes M, S and C are not written back as such.
    ''' </summary>
    Private Function UsageCode(ByVal sUsage As String) As Usage
        Select Case sUsage.Trim.ToUpper
            Case "R", "M"
                Return Usage.Required
            Case "O", "S", "C"
                Return Usage.IsOptional
            Case "X"
                Return Usage.Relational
            Case "N"
                Return Usage.NotUsed
            Case Else
                Return Usage.Unknown
        End Select
    End Function
    '************** Data type *************
    Private Function EdiDataTypeCode(ByVal sData As String) As EdiDataType
        Select Case sData.Trim.ToUpper
            Case "R"
                Return EdiDataType.EdiDecimal
            Case "ID"
                Return EdiDataType.EdiIdentifier
            Case "AN"
                Return EdiDataType.EdiString
            Case "DT"
                Return EdiDataType.EdiDate
            Case "TM"
                Return EdiDataType.EdiTime
            Case "B"
                Return EdiDataType.EdiBinary
            Case "CP"
                Return EdiDataType.EdiCompositeDE
            Case Else
                ' The N test uses the raw input, so it is case-sensitive. "N2" gives 2 decimals,
                ' while "N" or a non-numeric suffix leaves 0, because TryParse sets 0 on failure.
                If sData.Substring(0, 1) = "N" Then
                    'Get decimal place
                    mnDecimalNo = 0
                    If sData.Length > 1 Then
                        Integer.TryParse(sData.Substring(1, sData.Length - 1), mnDecimalNo)
                    End If
                    Return EdiDataType.EdiNumeric
                Else
                    Throw New Exception("Invalid data type:" & sData)
                End If
        End Select
    End Function
    Private Function EdiDataTypeString(ByVal nDT As EdiDataType) As String
        Select Case nDT
            Case EdiDataType.EdiNumeric
                ' Always writes the decimal count, so a type read as "N" is written back as "N0".
                Return "N" & mnDecimalNo.ToString
            Case EdiDataType.EdiDecimal
                Return "R"
            Case EdiDataType.EdiIdentifier
                Return "ID"
            Case EdiDataType.EdiString
                Return "AN"
            Case EdiDataType.EdiDate
                Return "DT"
            Case EdiDataType.EdiTime
                Return "TM"
            Case EdiDataType.EdiBinary
                Return "B"
            Case EdiDataType.EdiCompositeDE
                Return "CP"
            Case Else
                Throw New Exception("Invalid EDI data type:" & nDT.ToString)
        End Select
    End Function
#End Region
#End Region

End Class
