''' <summary>
''' Tree helpers for the document window: expanding a new tree and resequencing HL numbers.
''' </summary>
Public Class clsTreeSub

    ''' <summary>
    ''' Expands both roots, then the interchange, group and transaction loops of both trees as the
    ''' three flags say.
    ''' </summary>
    Public Shared Sub gfExpandTree(ByVal ndDRoot As clsNodeD, ByVal ndSRoot As clsNodeS, ByVal bIsa As Boolean, ByVal bGs As Boolean, ByVal bSt As Boolean)
        ndDRoot.Expand()
        ndSRoot.Expand()
        ExpandEnvelope(ndDRoot, bIsa, bGs, bSt)
        ExpandEnvelope(ndSRoot, bIsa, bGs, bSt)
    End Sub

    Private Shared Sub ExpandEnvelope(ByVal nd As TreeNode, ByVal bIsa As Boolean, ByVal bGs As Boolean, ByVal bSt As Boolean)
        For Each ndC As TreeNode In nd.Nodes
            Dim ndS As clsNodeS = If(TypeOf ndC Is clsNodeD, CType(ndC, clsNodeD).DnodeSchema, CType(ndC, clsNodeS))
            If ndS.SnodeType = SDNode.System Then
                Select Case ndS.SnodeLsType
                    Case SDNodeLs.ISA
                        If bIsa Then ndC.Expand()
                        ExpandEnvelope(ndC, bIsa, bGs, bSt)
                    Case SDNodeLs.GS
                        If bGs Then ndC.Expand()
                        ExpandEnvelope(ndC, bIsa, bGs, bSt)
                    Case SDNodeLs.ST
                        If bSt Then ndC.Expand()
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Numbers the HL loops of each HLS 1, 2, ... in document order (HL01) and points each HL02 at
    ''' its parent's new number. An HL02 that names no HL of the same HLS is left as it is.
    ''' </summary>
    Public Shared Sub gfRequence(ByVal ndRoot As clsNodeD)
        For Each nd As clsNodeD In ndRoot.Nodes
            If nd.DNodeType = SDNode.System AndAlso nd.DNodeSysType = SDNodeSystem.HLS Then
                Dim oNew As New Hashtable
                Dim n As Integer = 0
                For Each ndHL As clsNodeD In nd.Nodes
                    Dim ndSegment As clsNodeD = CType(ndHL.FirstNode, clsNodeD)
                    If ndSegment IsNot Nothing AndAlso ndSegment.Nodes.Count > 0 Then
                        n += 1
                        oNew(ndSegment.Nodes(0).Text) = n.ToString
                        CType(ndSegment.Nodes(0), clsNodeD).DnodeValue = n.ToString
                    End If
                Next
                For Each ndHL As clsNodeD In nd.Nodes
                    Dim ndSegment As clsNodeD = CType(ndHL.FirstNode, clsNodeD)
                    If ndSegment IsNot Nothing AndAlso ndSegment.Nodes.Count > 1 AndAlso oNew.ContainsKey(ndSegment.Nodes(1).Text) Then
                        CType(ndSegment.Nodes(1), clsNodeD).DnodeValue = CStr(oNew(ndSegment.Nodes(1).Text))
                    End If
                Next
            End If
            gfRequence(nd)
        Next
    End Sub

End Class
