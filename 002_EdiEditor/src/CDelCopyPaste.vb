' Holds the cut or copy state for the document tree and decides which nodes may be edited, cut,
' copied, pasted after or deleted. Cut and copy only remember a node reference, and a paste clones
' that node and inserts the clone right after the target. A cut source is removed only at paste
' time. The state is cleared before each new cut or copy and on every paste, so at most one node
' is remembered at a time and each cut or copy can be pasted once.
Imports Calvirix.Edi.BinFile
''' <summary>
''' Copy Cut Paste Delete
''' </summary>
Friend Class CDelCopyPaste
    ''' <summary>
    ''' Reference to the node most recently copied, or Nothing. ClearCopyCutImage keeps it exclusive
    ''' with ndCut.
    ''' </summary>
    Dim ndCopy As clsNodeD = Nothing
    ''' <summary>
    ''' Reference to the node most recently cut, or Nothing. The node stays in the tree until
    ''' PasteNode runs.
    ''' </summary>
    Dim ndCut As clsNodeD = Nothing


    Public Sub New()

    End Sub

    Public Function CanEdit(ByVal ndDoc As clsNodeD) As Boolean
        Dim bRt As Boolean = False
        ' Only data element nodes are editable, and segments and loops are not.
        If ndDoc.DNodeType = SDNode.DE Then
            bRt = True
        End If
        Return bRt
    End Function
    ''' <summary>
    ''' Only system segments that have a list type other than None may be cut or copied.
    ''' </summary>
    Public Function CanCC(ByVal ndD As clsNodeD) As Boolean
        Dim bRt As Boolean = False
        ' The test uses the schema's segment and system types together with the document node's
        ' own list type.
        If ndD.DnodeSchema.SnodeType = SDNode.Segment AndAlso _
            ndD.DnodeSchema.SnodeSystemType = SDNodeSystem.Unknown AndAlso _
                ndD.DNodeLsType <> SDNodeLs.None Then
            bRt = True
        End If
        Return bRt
    End Function
    Public Function CanPasteHere(ByVal ndD As clsNodeD) As Boolean
        Dim bRt As Boolean = False
        Dim nd As clsNodeD
        ' The cut node takes priority here. The target must share the same parent schema instance
        ' as the source and still be below its schema's RepeatMax.
        If ndCopy IsNot Nothing Or ndCut IsNot Nothing Then
            If ndCut Is Nothing Then
                nd = ndCopy
            Else
                nd = ndCut
            End If
            If ndD.Parent IsNot Nothing And nd.Parent IsNot Nothing Then
                If CType(ndD.Parent, clsNodeD).DnodeSchema Is CType(nd.Parent, clsNodeD).DnodeSchema Then

                    If ndD.RepeatCount < ndD.DnodeSchema.RepeatMax Then
                        bRt = True
                    End If
                End If
            End If
        End If
        Return bRt
    End Function
    Public Function CanDelete(ByVal ndD As clsNodeD) As Boolean

        Dim nd As clsNodeS = ndD.DnodeSchema
        Dim bRt As Boolean = False
        Select Case ndD.DNodeType
            Case SDNode.System
                ' A system loop can go if its schema does not require it, or if it is required but
                ' repeated, so that one occurrence always remains.
                If nd.LoopRequired = False Then
                    bRt = True
                Else 'required
                    If ndD.RepeatCount > 1 Then
                        bRt = True
                    End If
                End If
            Case SDNode.DE
                'Can not delete a DE node.
            Case SDNode.Segment
                Select Case ndD.DNodeSysType
                    Case SDNodeSystem.Unknown
                        Select Case ndD.DNodeLsType
                            Case SDNodeLs.IsHeaderDetail
                                ' A header or detail segment can be deleted only while its parent
                                ' holds more than one child.
                                If ndD.Parent.Nodes.Count > 1 Then 'heading has only one
                                    bRt = True
                                Else
                                    bRt = False
                                End If
                            Case SDNodeLs.IsHLS, SDNodeLs.IsTLS
                                ' HL and TL list segments need more than three siblings, so the
                                ' minimum envelope structure sketched in the inline comment
                                ' survives.
                                If ndD.Parent.Nodes.Count > 3 Then 'H,L,S,(txn),L,S,T
                                    bRt = True
                                Else
                                    bRt = False
                                End If
                            Case SDNodeLs.None
                                Dim p As clsNodeD = CType(ndD.Parent, clsNodeD)

                                ' Segments directly under a HasSystem or HLS parent segment are
                                ' always deletable. Otherwise they follow the same
                                ' required-and-repeat rule used for system loops.
                                If p.DNodeType = SDNode.Segment AndAlso _
                                    (p.DNodeSysType = SDNodeSystem.HasSystem Or _
                                         p.DNodeSysType = SDNodeSystem.HLS) _
                                Then
                                    'this is under system elements
                                    bRt = True
                                ElseIf Not nd.LoopRequired Then
                                    bRt = True
                                Else
                                    If ndD.RepeatCount > 1 Then
                                        bRt = True
                                    End If
                                End If
                        End Select
                    Case SDNodeSystem.HasSystem, SDNodeSystem.HLS, SDNodeSystem.IsTl
                        ' Container segments can be deleted only when GetNodeCount(False) reports
                        ' zero nodes under them.
                        If ndD.GetNodeCount(False) = 0 Then
                            bRt = True
                        Else
                            bRt = False
                        End If
                End Select
        End Select

        Return bRt

    End Function
    'just remember the CCP node, dont do anything to the node
    Public Function CutNode(ByVal ndD As clsNodeD) As Boolean
        If CanCC(ndD) Then
            ClearCopyCutImage()
            ndCut = ndD
            ' ClearCopyCutImage runs first, so any earlier copy is dropped and only this cut is
            ' remembered.
            SetCcImage(ndCut)
            CutNode = True
        Else
            CutNode = False
        End If
    End Function
    'just remember the CCP node, dont do anything to the node
    Public Function CopyNode(ByVal ndD As clsNodeD) As Boolean
        If CanCC(ndD) Then
            ClearCopyCutImage()
            ndCopy = ndD
            SetCcImage(ndCopy)
            CopyNode = True
        Else
            CopyNode = False
        End If
    End Function

    Public Sub PasteNode(ByVal ndD As clsNodeD)
        Dim bCut As Boolean
        Dim ndParent As clsNodeD
        Dim nd As clsNodeD
        Dim nn As Integer
        ' The copy state is checked first. The clipboard is then cleared, so a second paste does
        ' nothing until a new cut or copy.
        If ndCopy IsNot Nothing Then
            nd = ndCopy
            bCut = False
        Else
            nd = ndCut
            bCut = True
        End If
        ClearCopyCutImage()
        ' The clone is inserted, not the remembered node itself, so a copy source stays where it
        ' was. For a cut, the original is removed after the clone is in place.
        Dim ndClone As clsNodeD = nd.CloneTreeD

        ndParent = CType(ndD.Parent, clsNodeD)
        nn = ndParent.Nodes.IndexOf(ndD)
        ' The clone goes right after the target under the target's parent. For example, a target
        ' at index 2 puts the clone at index 3.
        ndParent.Nodes.Insert(nn + 1, ndClone)
        If bCut Then
            nd.Remove()
        End If
    End Sub

    Public Sub DeleteNode(ByVal ndD As clsNodeD)
        If CanDelete(ndD) Then
            ndD.Remove()
        Else
            ' Deletion is refused with an exception instead of a silent return, so callers are
            ' expected to test CanDelete first.
            Throw New AppIllogicEx("Can not delete:" & ndD.DnodeValue)
        End If
    End Sub

    Private Sub SetCcImage(ByVal nd As clsNodeD)
    End Sub
    Public Sub ClearCopyCutImage()
        If ndCut IsNot Nothing Then
            ndCut = Nothing
        End If
        If ndCopy IsNot Nothing Then
            ndCopy = Nothing
        End If
    End Sub

End Class
