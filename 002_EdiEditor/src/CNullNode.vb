' Shows and hides placeholder nodes standing for optional content that the document lacks. For a
' segment, the placeholders are empty data-element nodes appended after the last present element.
' For a system node, they are nodes flagged IsNullNode for each schema child with no document
' counterpart. ToggleNullNodes asks HasNullNodes and removes the placeholders if any are found,
' otherwise adds them, so repeated calls alternate. CanExpandNull tells callers which nodes this
' is meant for; node types other than segment or system raise AppIllogicEx in Show and Hide.
Imports Calvirix.Edi.BinFile

Public Class CNullNode
  ''' <summary>
  ''' Only segments and LS loops of regular or ST type can be expanded.
  ''' </summary>
  Shared Function CanExpandNull(ByVal ndDoc As clsNodeD) As Boolean
    Dim bCanExpand As Boolean = False
    Select Case ndDoc.DNodeType
      Case SDNode.Segment
        bCanExpand = True
      Case SDNode.System
        If ndDoc.DNodeSysType = SDNodeSystem.LS Then
          If ndDoc.DNodeLsType = SDNodeLs.Regular _
          Or ndDoc.DNodeLsType = SDNodeLs.ST Then
            bCanExpand = True
          End If
        End If
    End Select
    Return bCanExpand
  End Function

  Shared Sub ToggleNullNodes(ByVal ndDoc As clsNodeD)
    If HasNullNodes(ndDoc) Then
      HideNullNodes(ndDoc)
    Else
      ShowNullNodes(ndDoc)
    End If
  End Sub

  Private Shared Sub ShowNullNodes(ByVal ndRootDoc As clsNodeD)
    Select Case ndRootDoc.DNodeType
      Case SDNode.Segment
        DeShow(ndRootDoc)
        Return

      Case SDNode.System
        Dim ndS As clsNodeS
        ndS = ndRootDoc.DnodeSchema.FirstNode
        ' For each schema child with no matching document child, a placeholder is inserted right
        ' after the document node of the preceding schema sibling, or first when there is none.
        Do While ndS Is Nothing = False

          ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
          ' Check whether one already exists with the same schema
          ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
          Dim bExist As Boolean = False
          Dim ndD As clsNodeD
          ndD = ndRootDoc.FirstNode
          Do While ndD Is Nothing = False
            If ndD.DnodeSchema Is ndS Then
              bExist = True
              Exit Do
            Else
              ndD = ndD.NextNode
            End If
          Loop

          '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
          ' If not exist, add
          '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
          If bExist = False Then
            ' Schema children are handled in order, so the predecessor already has a document node
            ' or a placeholder inserted on an earlier pass. Example: schema A, B, C and document
            ' A, A, C place B after the second A, giving A, A, B, C.
            Dim ndAnchor As clsNodeD = FindAnchor(ndRootDoc, ndS.PrevNode)
            Dim ndNew As clsNodeD = NewNullNode(ndS)
            If ndNew Is Nothing Then Exit Do

            If ndAnchor Is Nothing Then
              ndRootDoc.Nodes.Insert(0, ndNew)
            Else
              ndRootDoc.Nodes.Insert(ndAnchor.Index + 1, ndNew)
            End If
          End If

          ndS = ndS.NextNode
        Loop
      Case Else
        Throw New AppIllogicEx("ShowNullFolder-" & ndRootDoc.ToString)
    End Select
  End Sub

  Private Shared Sub HideNullNodes(ByVal ndRootDoc As clsNodeD)
    Select Case ndRootDoc.DNodeType
      Case SDNode.Segment
        DeHide(ndRootDoc)
        Return
      Case SDNode.System
        Dim ndD As clsNodeD
        ndD = ndRootDoc.FirstNode
        Do Until ndD Is Nothing
          If ndD.IsNullNode Then
            ndD.Remove()
            ' Scanning restarts from FirstNode after each removal rather than following the
            ' removed node's NextNode.
            ndD = ndRootDoc.FirstNode
          Else
            ndD = ndD.NextNode
          End If
        Loop
      Case Else
        Throw New AppIllogicEx("HideNullFolder-" & ndRootDoc.ToString)
    End Select
  End Sub

  ''' <summary>
  ''' For a segment only the last data element is checked: it counts as a placeholder when it is not
  ''' Required and its value is Nothing or empty. A node with no children always returns False, so
  ''' the toggle then shows placeholders.
  ''' </summary>
  Private Shared Function HasNullNodes(ByVal ndRootDoc As clsNodeD) As Boolean
    Dim bHasNullNode As Boolean = False

    If ndRootDoc.Nodes.Count > 0 Then
      Select Case ndRootDoc.DNodeType
        Case SDNode.Segment
          Dim ndDDe As clsNodeD
          ndDDe = ndRootDoc.LastNode
          If ndDDe.DnodeSchema.Usage <> Usage.Required Then
            If ndDDe.DnodeValue Is Nothing _
            OrElse ndDDe.DnodeValue.Length = 0 Then
              bHasNullNode = True
            End If
          End If
        Case SDNode.System
          Dim ndD As clsNodeD
          ndD = ndRootDoc.FirstNode
          Do Until ndD Is Nothing
            If ndD.IsNullNode Then
              bHasNullNode = True
              Exit Do
            End If
            ndD = ndD.NextNode
          Loop
      End Select
    End If
    Return bHasNullNode
  End Function

  ''' <summary>
  ''' Filling resumes with the schema element after the last present element's schema, so present
  ''' elements are kept. Example: a schema of 5 elements and a segment holding 2 gets 3 empty nodes
  ''' appended, and the segment is then expanded.
  ''' </summary>
  Private Shared Sub DeShow(ByVal ndSegment As clsNodeD)
    Dim ndS As clsNodeS
    If ndSegment.Nodes.Count = 0 Then
      ndS = ndSegment.DnodeSchema.FirstNode
    Else
      ndS = CType(ndSegment.LastNode, clsNodeD).DnodeSchema.NextNode
    End If

    Do Until ndS Is Nothing
      Dim ndD As New clsNodeD(ndS, "")
      ndSegment.Nodes.Add(ndD)
      ndS = ndS.NextNode
    Loop

    ndSegment.Expand()
  End Sub

  ''' <summary>
  ''' Trailing elements are removed from the end backward while they are optional and empty,
  ''' stopping at the first Required or non-empty one; PrevNode is read before Remove detaches the
  ''' node.
  ''' </summary>
  Private Shared Sub DeHide(ByVal ndSegment As clsNodeD)
    Dim ndD As clsNodeD
    ndD = ndSegment.LastNode
    Do Until ndD Is Nothing

      If ndD.DnodeSchema.Usage = Usage.Required Then
        Exit Do
      End If

      If ndD.DnodeValue Is Nothing = False Then
        If ndD.DnodeValue.Length > 0 Then
          Exit Do
        End If
      End If

      '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      ' Remove this one and move onto to previous
      '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
      Dim ndRemove As clsNodeD = ndD
      ndD = ndD.PrevNode
      ndRemove.Remove()
    Loop
  End Sub

  ''' <summary>
  ''' Segments are labelled by NodeId and loops by Description, and the IsNullNode flag is what
  ''' HasNullNodes and HideNullNodes look for in system nodes.
  ''' </summary>
  Private Shared Function NewNullNode(ByVal ndS As clsNodeS) As clsNodeD
    Dim ndD As clsNodeD
    Select Case ndS.SnodeType
      Case SDNode.Segment
        ndD = New clsNodeD(ndS, ndS.NodeId)
      Case SDNode.System
        ndD = New clsNodeD(ndS, ndS.Description)
      Case Else
        Throw New AppIllogicEx("Invalid node type:" & ndS.ToString)
    End Select

    ndD.IsNullNode = True
    Return ndD
  End Function

  ''' <summary>
  ''' Returns the last of a run of consecutive children with schema ndS, which is the first match
  ''' whose next sibling is absent or has another schema. Returns Nothing when ndS is Nothing or no
  ''' child matches.
  ''' </summary>
  Private Shared Function FindAnchor(ByVal ndRootDoc As clsNodeD, ByVal ndS As clsNodeS) As clsNodeD
    Dim ndAnchor As clsNodeD = Nothing
    If ndS Is Nothing = False Then
      ''''''''''''''''''''''''''''''''''''''''''''''''''''
      ' Find the anchor node to do the insert after: the last of its repeats
      ''''''''''''''''''''''''''''''''''''''''''''''''''''
      ndAnchor = ndRootDoc.FirstNode
      Do Until ndAnchor Is Nothing
        If ndAnchor.DnodeSchema Is ndS AndAlso (ndAnchor.NextNode Is Nothing OrElse CType(ndAnchor.NextNode, clsNodeD).DnodeSchema IsNot ndS) Then
          Exit Do
        Else
          ndAnchor = ndAnchor.NextNode
        End If
      Loop
    End If

    Return ndAnchor
  End Function
End Class
