' Decides and performs insertions of new nodes into the EDI document tree. CanInsert reports,
' through two ByRef flags, whether the selected document node may take a new child or a new
' sibling. It decides from the node type, system subtype, loop type and repeat count against the
' schema's RepeatMax. AddChild offers the schema children of an HLS, ELS or ESS loop in a dialog
' and passes the choice to a type-specific creator. AddSibling screens segments or confirms loops,
' then AddSiblingSegment or AddSiblingLoop builds an unpopulated node from the anchor's own schema
' and inserts it beside the anchor in the anchor's parent.
Imports Calvirix.Edi.BinFile

Class CInsert
  ''' <summary>
  ''' Both flags are cleared first, so any node type or subtype not matched below (for example a
  ''' data element) reports that nothing can be inserted.
  ''' </summary>
  Shared Sub CanInsert(ByRef ndD As clsNodeD, ByRef bCanInsertChild As Boolean, ByRef bCanInsertSibling As Boolean)
    bCanInsertChild = False
    bCanInsertSibling = False
    Dim ndS As clsNodeS = ndD.DnodeSchema
    Select Case ndD.DNodeType
      Case SDNode.Segment
        Dim ndParent As clsNodeD = ndD.Parent
        ' A segment gets a sibling only inside a loop that is not of ESS system type, and only
        ' while its repeat count is below the schema's RepeatMax.
        If ndParent.DNodeType = SDNode.System Then
          If ndParent.DNodeSysType <> SDNodeSystem.ESS Then
            ' Example: with RepeatMax 3, a segment whose RepeatCount is 2 may get a sibling and
            ' one at 3 may not; AddSiblingSegment repeats the same test.
            If ndD.RepeatCount < ndS.RepeatMax Then
              bCanInsertSibling = True
            End If
          End If
        End If
      Case SDNode.System
        Select Case ndD.DNodeSysType
          Case SDNodeSystem.LS
            Select Case ndD.DNodeLsType
              ' These envelope loops allow a sibling without a repeat check here; AddSiblingLoop
              ' applies the RepeatMax limit when inserting.
              Case SDNodeLs.ISA, SDNodeLs.GS, SDNodeLs.ST
                bCanInsertSibling = True
              ' A regular loop gets a sibling only when its parent is also an LS loop
              ' and the repeat limit is not reached.
              Case SDNodeLs.Regular
                Dim ndParent As clsNodeD
                ndParent = ndD.Parent
                If ndParent.DNodeType = SDNode.System Then
                  If ndParent.DNodeSysType = SDNodeSystem.LS Then
                    If ndD.RepeatCount < ndS.RepeatMax Then
                      bCanInsertSibling = True
                    End If
                  End If
                End If
            End Select
          ' HLS, ELS and ESS loops take children and never siblings.
          Case SDNodeSystem.HLS
            bCanInsertChild = True
          Case SDNodeSystem.ELS
            bCanInsertChild = True
          Case SDNodeSystem.ESS
            bCanInsertChild = True
        End Select
    End Select
  End Sub

  ''' <summary>
  ''' Anchors other than HLS, ELS or ESS system nodes are ignored without a message.
  ''' </summary>
  Shared Sub AddChild(ByVal ndAnchor As clsNodeD)
    If ndAnchor.DNodeType = SDNode.System Then
      If ndAnchor.DNodeSysType = SDNodeSystem.HLS _
      Or ndAnchor.DNodeSysType = SDNodeSystem.ELS _
      Or ndAnchor.DNodeSysType = SDNodeSystem.ESS Then
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Invoke dialog to select child type
        '
        ' Create new child typed tree node
        ' Attach tree node to node
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim ndTmp As clsNodeS
        ndTmp = ndAnchor.DnodeSchema
        ndTmp = ndTmp.FirstNode
        Dim dlg As New FSelectChild
        ' Items are listed in schema child order, and the chosen dlg.nSelected is then used as an
        ' index into the schema's Nodes, so both orders must stay the same.
        Do Until ndTmp Is Nothing
          dlg.AddItem(ndTmp.Description)
          ndTmp = ndTmp.NextNode
        Loop
        If dlg.ShowDialog = DialogResult.OK Then
          ndTmp = ndAnchor.DnodeSchema
          ndTmp = ndTmp.Nodes(dlg.nSelected)
          Select Case ndAnchor.DNodeSysType
            Case SDNodeSystem.HLS
              CDEqvHL.NewHL(ndAnchor, ndTmp)
            Case SDNodeSystem.ELS
              CDEqvLoop.NewChild(ndAnchor, ndTmp)
            Case SDNodeSystem.ESS
              CDEqvSegment.NewChild(ndAnchor, ndTmp)
          End Select
        End If
        ' The dialog is disposed whether or not OK was chosen.
        dlg.Dispose()
      End If
    End If
  End Sub

  ''' <summary>
  ''' bBefore True inserts the new sibling ahead of the anchor and False right after it; CanInsert
  ''' is not consulted here.
  ''' </summary>
  Shared Sub AddSibling(ByVal ndAnchor As clsNodeD, ByVal bBefore As Boolean)
    Select Case ndAnchor.DNodeType
      Case SDNode.Segment
        If ndAnchor.IsControlSegment Then
          gfInfo("Add sibling node is not allow for this segment.")
        Else
          Dim ndParent As clsNodeD
          ndParent = ndAnchor.Parent
          ' Segments under an ESS loop are added through AddChild instead.
          If ndParent.DNodeType = SDNode.System _
          AndAlso ndParent.DNodeSysType = SDNodeSystem.ESS Then
            gfInfo("Can not insert sibling.  Use insert new child instead")
          Else
            AddSiblingSegment(ndAnchor, bBefore)
          End If
        End If
      Case SDNode.System
        Dim sBefAft As String = IIf(bBefore, "BEFORE", "AFTER")
        Dim sMsg As String
        sMsg = "?"
        ' The loop type picks the wording of the confirmation; any other type leaves the
        ' placeholder "?" in the message.
        Select Case ndAnchor.DNodeLsType
          Case SDNodeLs.Regular
            sMsg = ndAnchor.DnodeSchema.Description
          Case SDNodeLs.ISA
            sMsg = "Transmission"
          Case SDNodeLs.GS
            sMsg = "Functional Group"
          Case SDNodeLs.ST
            sMsg = "Transaction"
        End Select
        sMsg = "You are about to insert a new " & sMsg & " " & sBefAft & " " _
               & "the active node." & vbCrLf & vbCrLf & "Continue ?"
        If MsgBox(sMsg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
          ' No CEdiParam is passed, so CDTree.Build receives Nothing for it.
          AddSiblingLoop(ndAnchor, bBefore, Nothing)
        End If
      Case Else
        gfInfo("Can not insert sibling to " & ndAnchor.DnodeValue)
    End Select
  End Sub

  Private Shared Sub AddSiblingSegment(ByVal ndAnchor As clsNodeD, ByVal bBefore As Boolean)
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Insert the tree and document node
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Dim ndS As clsNodeS
    ndS = ndAnchor.DnodeSchema
    ' The anchor's own repeat count is compared, so an anchor already at RepeatMax blocks the
    ' insert with a message.
    If ndAnchor.RepeatCount >= ndS.RepeatMax Then
      gfInfo("The maximum repeat count " & ndS.RepeatMax _
             & " reached for this segment.")
      Exit Sub
    End If

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Create unpopulated new segment
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Dim ndNew As New clsNodeD(ndS, ndS.NodeId)
    CDEs.AddDEs(ndNew)

    Dim ndP As clsNodeD
    ndP = ndAnchor.Parent
    Dim nIndex As Integer
    ' Example: an anchor at index 2 gives an insert at 2 for before, shifting the anchor to 3, or
    ' at 3 for after.
    nIndex = ndP.Nodes.IndexOf(ndAnchor)
    If bBefore = False Then
      nIndex += 1
    End If
    ndP.Nodes.Insert(nIndex, ndNew)
  End Sub

  Private Shared Sub AddSiblingLoop(ByVal ndAnchor As clsNodeD, ByVal bBefore As Boolean, ByVal oEDI As CEdiParam)
    Dim ndS As clsNodeS
    ndS = ndAnchor.DnodeSchema
    If ndAnchor.RepeatCount >= ndS.RepeatMax Then
      gfInfo("The maximum repeat count " & ndS.RepeatMax _
             & " reached for this loop.")
      Exit Sub
    End If

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Create unpopulated new loop
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Dim ndNew As New clsNodeD(ndS, ndS.Description & " (New)")
    CDTree.Build(ndNew, oEDI)

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Insert at right place
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Dim ndP As clsNodeD
    ndP = ndAnchor.Parent
    Dim nIndex As Integer
    nIndex = ndP.Nodes.IndexOf(ndAnchor)
    If bBefore = False Then
      nIndex += 1
    End If
    ndP.Nodes.Insert(nIndex, ndNew)
  End Sub

End Class
