' Builds a new document subtree by walking the schema under a given document node. BuildTree makes
' one document child for each schema child, or throws on an unknown node kind. Envelope segments
' (ISA, IEA, GS, GE, ST, SE) get their DE values from CPartner through ExpandSegmentNode. Other
' required segments get empty DEs from CDEs.AddDEs, and optional segments and non-required loops
' become null placeholders. Build then makes sure a new loop's leading segment has DEs, because
' CDiskIO only writes segments that have DE children.
Option Strict On
Option Explicit On
Option Infer Off

Imports Calvirix.Edi.BinFile

Friend Class CDTree

    Public Shared Sub Build(ByVal ndRootD As clsNodeD, ByVal oEDI As CEdiParam)
        BuildTree(ndRootD, oEDI)

        ' For a loop root, the first child gets empty DEs when BuildTree left it without any, even
        ' if it was built as an optional null placeholder, so a new loop instance always has at
        ' least its leading segment in the output.
        If ndRootD.DNodeType = SDNode.System AndAlso ndRootD.DNodeSysType = SDNodeSystem.LS Then
            If ndRootD.FirstNode Is Nothing Then
                ' The first child can only be missing when the loop's schema node has no children,
                ' because BuildTree adds a document node for each schema child or throws.
                CUtil.gfSystemError("clsTreeDNewTree.Build ndRootD.child is nothing")
            ElseIf ndRootD.FirstNode.Nodes.Count = 0 Then
                CDEs.AddDEs(CType(ndRootD.FirstNode, clsNodeD))
            End If
        End If

    End Sub

    Private Shared Sub BuildTree(ByVal ndRootD As clsNodeD, ByVal oEDI As CEdiParam)
        Dim ndCS As clsNodeS 'child schema node
        Dim ndCD As clsNodeD 'child doc node

        ' Schema children are visited in order, so at this level the document children keep schema
        ' order one to one.
        ndCS = CType(ndRootD.DnodeSchema.FirstNode, clsNodeS)
        Do While Not ndCS Is Nothing
            ndCD = Nothing

            Select Case ndCS.SnodeType
                Case SDNode.Segment
                    ' saDE starts as Nothing and is expected to be set by the CPartner call,
                    ' because ExpandSegmentNode reads its Length right afterwards.
                    Dim saDE As String() = Nothing
                    ndCD = New clsNodeD(ndCS, ndCS.NodeId)

                    Select Case ndCS.NodeId
                        ' Partner dependent.  Put CALVIRIX partner exception first
                        Case "ISA"
                            CPartner.ISA(oEDI, saDE)
                            ExpandSegmentNode(ndCD, saDE)
                        Case "IEA"
                            CPartner.IEA(oEDI, saDE)
                            ExpandSegmentNode(ndCD, saDE)
                        Case "GS"
                            CPartner.GS(oEDI, saDE)
                            ExpandSegmentNode(ndCD, saDE)
                        Case "GE"
                            CPartner.GE(oEDI, saDE)
                            ExpandSegmentNode(ndCD, saDE)
                        Case "ST"
                            CPartner.ST(oEDI, saDE)
                            ExpandSegmentNode(ndCD, saDE)
                        Case "SE"
                            CPartner.SE(oEDI, saDE)
                            ExpandSegmentNode(ndCD, saDE)
                        Case Else
                            ' A required segment gets one empty DE per schema DE that is not
                            ' Relational. An optional one gets no DEs, so the writer leaves it out
                            ' until DEs are added.
                            If ndCS.Usage = Usage.Required Then
                                CDEs.AddDEs(ndCD)
                            Else
                                ' Optional segment. Do not include DEs.
                                ndCD.IsNullNode = True
                            End If
                    End Select
                Case SDNode.System
                    Select Case ndCS.SnodeSystemType
                        Case SDNodeSystem.LS
                            ndCD = New clsNodeD(ndCS, ndCS.Description)
                            ' Only loops marked required are filled by recursing with the same
                            ' rules, so nested required loops and segments appear at once.
                            If ndCS.LoopRequired Then
                                BuildTree(ndCD, oEDI)
                            Else
                                ndCD.IsNullNode = True
                            End If
                        ' These loop kinds are always created as empty null placeholders, whatever
                        ' their schema says.
                        Case SDNodeSystem.HLS, SDNodeSystem.ESS, SDNodeSystem.ELS
                            ndCD = New clsNodeD(ndCS, ndCS.Description)
                            ndCD.IsNullNode = True
                        Case Else
                            Throw New Exception("Unknown schema node subtype:" & ndCS.SnodeSystemType.ToString)
                    End Select
                Case Else
                    Throw New Exception("Unknown schema node:" & ndCS.SnodeType.ToString)
            End Select
            If Not ndCD Is Nothing Then
                ndRootD.Nodes.Add(ndCD)
            End If
            ndCS = CType(ndCS.NextNode, clsNodeS)
        Loop

    End Sub
    '
    ' Purpose: Fill in CALVIRIX default value
    ' Need to identify LD in ISA and GS.
    '
    Private Shared Sub ExpandSegmentNode(ByVal ndSegment As clsNodeD, ByVal aDE As String())
        Dim ndCS As clsNodeS 'child schema node
        Dim ndCD As clsNodeD 'child doc node
        Dim n As Integer

        ' 5/17/2010
        If aDE.Length = 0 Then
            Exit Sub
        End If


        ndCS = CType(ndSegment.DnodeSchema.FirstNode, clsNodeS)
        ' aDE(0) is skipped, so aDE(1) goes to the first schema DE. This matches the writer, which
        ' puts the segment text at index 0 ahead of the DEs. Unlike AddDEs, Relational DEs are not
        ' skipped here.
        n = 1
        Do While Not ndCS Is Nothing
            ' A short array stops the walk. For example, aDE of length 4 against 16 schema DEs
            ' creates only 3 DE nodes, and the trailing DEs get no node at all.
            If n >= aDE.Length Then 'It happens to have optional DE but delimitor is not included
                Exit Do
            End If
            ndCD = New clsNodeD(ndCS, aDE(n))
            ndSegment.Nodes.Add(ndCD)
            n += 1
            ndCS = CType(ndCS.NextNode, clsNodeS)
        Loop

    End Sub

End Class
