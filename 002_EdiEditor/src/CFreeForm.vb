' Holds the editing rules and operations for the document tree in free-form mode. The Can* methods
' tell the UI what the selected node allows, and the matching actions change the tree. New loops
' are built through CDTree.Build with the stored envelope parameters, and new segments get empty
' DEs from CDEs.AddDEs. Cut and copy only remember one node in two fields. PasteNode inserts a
' clone after the anchor and, for a cut, then removes the original.
Option Strict On
Option Explicit On
Option Infer Off

Imports Calvirix.Edi.BinFile

Friend Class CFreeForm
    ''' <summary>
    ''' Passed to CDTree.Build whenever a new loop is created, so its envelope segments get partner
    ''' values.
    ''' </summary>
    Private moEDI As CEdiParam

    ''' <summary>
    ''' At most one of these two is set, because CutCopyNode clears both before storing. Either one
    ''' being set is what enables paste.
    ''' </summary>
    Private mndCopy As clsNodeD
    Private mndCut As clsNodeD

    ''' <summary>
    ''' oEDI gives the envelope of the loops that AddChild and AddSibling build.
    ''' </summary>
    Public Sub New(ByVal oEDI As CEdiParam)
        moEDI = oEDI
    End Sub

    ''' <summary>
    ''' Root allows only a child and loops allow only siblings. Segments allow siblings unless they
    ''' are control segments, DEs allow neither, and any other type throws.
    ''' </summary>
    Public Sub CanInsert(ByVal nd As clsNodeD, ByRef bCanInsertChild As Boolean, ByRef bCanInsertSibling As Boolean)
        bCanInsertChild = False
        bCanInsertSibling = False
        Select Case nd.DNodeType
            Case SDNode.Root
                bCanInsertChild = True
            Case SDNode.System
                bCanInsertSibling = True
            Case SDNode.Segment
                bCanInsertSibling = Not nd.IsControlSegment
            Case SDNode.DE

            Case Else
                Throw New AppIllogicEx("Illogic in SetButtons:" & nd.DNodeType.ToString)
        End Select
    End Sub
    '
    ' Which nodes can be edited on DataGrid
    '
    Public Function CanEdit(ByVal ndDoc As clsNodeD) As Boolean

        ' A null node or a Root or System node is never editable, and control segments are also
        ' locked.
        Dim bEditable As Boolean = False

        If ndDoc IsNot Nothing Then
            Select Case ndDoc.DNodeType
                Case SDNode.Segment
                    bEditable = Not ndDoc.IsControlSegment
                Case SDNode.DE
                    bEditable = True
            End Select
        End If

        CanEdit = bEditable
    End Function
    '
    ' 3/23/2011.  Which node can use clipboard cut/copy in Form1.
    '
    Public Function CanCC(ByVal nd As clsNodeD) As Boolean
        ' Loops qualify only when they carry an LS type other than None, and segments only when
        ' they are not control segments.
        Dim bAllowCC As Boolean = False

        If nd.DNodeType = SDNode.Segment Then
            bAllowCC = Not nd.IsControlSegment
        ElseIf nd.DNodeType = SDNode.System AndAlso nd.DNodeSysType = SDNodeSystem.LS AndAlso nd.DNodeLsType <> SDNodeLs.None Then
            bAllowCC = True
        End If

        Return bAllowCC
    End Function

    Public Function CanPaste(ByVal ndD As clsNodeD) As Boolean
        Dim bAllowPaste As Boolean = False
        Dim ndCopyCut As clsNodeD

        ' Because only one field is ever set, picking cut first here gives the same node that
        ' PasteNode picks by checking copy first.
        If mndCut Is Nothing And mndCopy Is Nothing Then
            Return False
        End If

        If mndCut Is Nothing Then
            ndCopyCut = mndCopy
        Else
            ndCopyCut = mndCut
        End If

        ' Or evaluates both sides, so ndD must not be Nothing. A clipboard node already removed
        ' from the tree has no parent and cannot be pasted.
        If ndCopyCut.Parent Is Nothing Or ndD.Parent Is Nothing Then
            Return False
        End If


        ' Paste is allowed only when both parents share the same schema node by reference, so a
        ' node lands only under a parent of the kind it came from. The node's own schema is not
        ' compared with the anchor's.
        If CType(ndCopyCut.Parent, clsNodeD).DnodeSchema Is _
            CType(ndD.Parent, clsNodeD).DnodeSchema Then
            bAllowPaste = True
        End If

        Return bAllowPaste
    End Function

    Public Sub CanMove(ByVal nd As clsNodeD, ByRef bDown As Boolean, ByRef bUp As Boolean)


        bUp = False
        bDown = False
        Select Case nd.DNodeType
            Case SDNode.Segment
                ' Control segments never move, and a segment cannot move past one. This keeps
                ' header and trailer segments at the ends of their loop. DEs move freely inside
                ' their segment.
                If Not nd.IsControlSegment Then
                    If Not nd.NextNode Is Nothing AndAlso Not CType(nd.NextNode, clsNodeD).IsControlSegment Then
                        bDown = True
                    End If
                    If Not nd.PrevNode Is Nothing AndAlso Not CType(nd.PrevNode, clsNodeD).IsControlSegment Then
                        bUp = True
                    End If
                End If
            Case SDNode.DE
                If Not nd.NextNode Is Nothing Then
                    bDown = True
                End If
                If Not nd.PrevNode Is Nothing Then
                    bUp = True
                End If
        End Select


    End Sub
    '
    ' 4/23/2007
    '
    Public Function CanDelete(ByVal ndD As clsNodeD) As Boolean

        Dim bCanDelete As Boolean

        bCanDelete = False
        Select Case ndD.DNodeType
            Case SDNode.Segment
                ' Rule:  Can del required or optional. No control. Must keep at least one.
                If Not ndD.IsControlSegment AndAlso ndD.RepeatCount > 1 Then
                    bCanDelete = True
                End If
            Case SDNode.DE
                bCanDelete = True
        End Select

        Return bCanDelete
    End Function


    Public Sub AddChild(ByVal ndDoc As clsNodeD)
        Dim ndChildDoc0 As clsNodeD 'child node of parent
        Dim ndChildSch As clsNodeS 'a child schema new node
        Dim ndChildDoc As clsNodeD 'a child doc new node

        ' Sync with eDocAdd setting in SetButtons()
        If ndDoc.DNodeType <> SDNode.Root Then Exit Sub

        ' There is no doc child if any since addsiblink
        ndChildDoc0 = CType(ndDoc.FirstNode, clsNodeD)
        ' The first existing child is the template for the new loop, so a root with no children
        ' gets nothing added.
        If ndChildDoc0 Is Nothing Then Exit Sub

        ndChildSch = ndChildDoc0.DnodeSchema
        ndChildDoc = New clsNodeD(ndChildSch, ndChildSch.Description)

        ' 3/15/2010 securty, which is loop1 has been taken
        CDTree.Build(ndChildDoc, moEDI)
        ' The new loop is fully built before it is appended after the existing children.
        ndDoc.Nodes.Add(ndChildDoc)
    End Sub
    '
    ' Insert new node before/after the selected node
    ' Format: 
    '    <tv><scan/paste>
    '    <tv><context menu/paste>
    '
    Public Sub AddSibling(ByVal tvD As TreeView, ByVal tvS As TreeView, ByVal bBefore As Boolean)
        Dim ndD, ndParent, ndNew As clsNodeD
        Dim ndS As clsNodeS
        Dim idx As Integer
        Dim eDocAdd As TvOrder


        If bBefore Then
            eDocAdd = TvOrder.tvwPrevious
        Else
            eDocAdd = TvOrder.tvwNext
        End If

        ndD = CType(tvD.SelectedNode, clsNodeD)
        ndParent = CType(ndD.Parent, clsNodeD)

        ' IndexOf gives the selected node's position among its siblings. For index 2, "before"
        ' inserts at 2 and pushes the selection to 3, while "after" inserts at 3.
        idx = ndParent.Nodes.IndexOf(ndD) 'textnode.index give  the last index. yuck!!!
        If eDocAdd = TvOrder.tvwNext Then
            idx += 1
        End If

        ndS = ndD.DnodeSchema

        'NOTE:NEVER USE DS clone.  new data set and we could DIG the VALUE!!!!
        Select Case ndD.DNodeType
            ' The new node reuses the selected node's schema. A loop is built by CDTree.Build. A
            ' segment always gets empty DEs, whether it is required or optional, unlike in
            ' BuildTree. A DE is added empty.
            Case SDNode.System
                ndNew = New clsNodeD(ndS, ndS.Description)
                ndParent.Nodes.Insert(idx, ndNew)
                CDTree.Build(ndNew, moEDI)
            Case SDNode.Segment
                ndNew = New clsNodeD(ndS, ndS.NodeId)
                ndParent.Nodes.Insert(idx, ndNew)
                CDEs.AddDEs(ndNew)
            Case SDNode.DE


                Dim ndDe As clsNodeD = New clsNodeD(ndS, "")
                ndParent.Nodes.Insert(idx, ndDe)


            Case Else
                Throw New System.Exception("FreeForm.NewChild:" & ndD.DNodeType.ToString)
        End Select

    End Sub

    Public Sub CutCopyNode(ByVal ndActiveD As clsNodeD, ByVal bCut As Boolean)
        ClearCopyCutImage()
        If bCut Then
            mndCut = ndActiveD
        Else
            mndCopy = ndActiveD
        End If
    End Sub

    Public Sub PasteNode(ByVal ndAnchor As clsNodeD)
        Dim bCutPaste As Boolean
        Dim ndCP As clsNodeD
        Dim ndCopy, ndParent As clsNodeD

        If Not mndCopy Is Nothing Then
            ndCP = mndCopy
            bCutPaste = False
        Else
            ndCP = mndCut
            bCutPaste = True
        End If

        ' The clipboard is cleared before pasting, so each paste needs a fresh cut or copy.
        ClearCopyCutImage()
        ndCopy = ndCP.CloneTreeD
        ndParent = CType(ndAnchor.Parent, clsNodeD)
        Dim idx As Integer = ndParent.Nodes.IndexOf(ndAnchor) + 1
        ' The clone goes right after the anchor. On a cut, the original is removed only after the
        ' insert, so the index worked out from the anchor stays valid.
        ndParent.Nodes.Insert(idx, ndCopy)
        If bCutPaste Then
            ndCP.Remove()

        End If
    End Sub

    Public Sub DeleteNode(ByVal tvD As TreeView)
        Dim ndSelect, ndParent, ndNext As clsNodeD

        ndSelect = CType(tvD.SelectedNode, clsNodeD)
        ndParent = CType(ndSelect.Parent, clsNodeD)
        ndNext = CType(ndSelect.NextNode, clsNodeD)

        ' Delete node tree
        If ndNext Is Nothing Then
            ndNext = ndParent
        End If

        ' Root nodes are never removed, and other types are ignored.
        Select Case ndSelect.DNodeType
            Case SDNode.System, SDNode.Segment, SDNode.DE
                ndSelect.Remove()
        End Select
    End Sub

    Public Sub MoveDownUp(ByVal tvD As TreeView, ByVal bDown As Boolean)
        Dim ndSelect, ndParent, ndCopy As clsNodeD
        Dim i As Integer

        ndSelect = CType(tvD.SelectedNode, clsNodeD)
        ndParent = CType(ndSelect.Parent, clsNodeD)
        i = ndParent.Nodes.IndexOf(ndSelect)
        ' A clone is inserted and then the original is removed. Down inserts at i+2 because the
        ' original still holds i; with i=3 the clone goes to 5 and ends at 4 after the removal. Up
        ' inserts at i-1, which pushes the original to i+1 before it is removed.
        ndCopy = ndSelect.CloneTreeD

        ' Drawing is suspended so the tree never shows both copies, and the clone is selected at
        ' the end because the original node no longer exists.
        tvD.BeginUpdate()
        If bDown Then
            ndParent.Nodes.Insert(i + 2, ndCopy)
        Else
            ndParent.Nodes.Insert(i - 1, ndCopy)
        End If
        ndSelect.Remove()

        tvD.EndUpdate()
        tvD.SelectedNode = ndCopy
    End Sub

    Public Sub ClearCopyCutImage()
        mndCut = Nothing 'when null cut/copy/ren == disable
        mndCopy = Nothing
    End Sub

End Class
