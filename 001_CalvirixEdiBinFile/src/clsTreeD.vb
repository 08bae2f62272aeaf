''' <summary>
''' Parses an EDI file into a document tree by its schema tree.
''' </summary>
Public Class clsTreeD

    Private maSegments As ArrayList  ' the file's segments, each split into its elements
    Private mnNext As Integer        ' index of the next segment to place
    Private mndLast As clsNodeD      ' the node that took the last segment, or would take the next
    Private mbStop As Boolean        ' a segment has more elements than its schema has DEs

    ''' <summary>
    ''' Segments are placed in schema order. A segment that fits nowhere, or has more elements than
    ''' its schema has DEs, stops the parse: sError names it, and it is added as an error node
    ''' where parsing stopped. The tree built so far is returned either way.
    ''' </summary>
    Public Function Build(ByVal tvD As TreeView, ByVal sFile As String, ByVal ndSRoot As clsNodeS, ByVal oEdi As CEdiParam, ByRef sError As String) As clsNodeD
        Dim oFile As New clsEdiFileIO
        Dim sSegment As String

        sError = ""
        tvD.Nodes.Clear()
        Dim ndRoot As New clsNodeD(ndSRoot, sFile)
        tvD.Nodes.Add(ndRoot)

        maSegments = New ArrayList
        mnNext = 0
        mndLast = ndRoot
        mbStop = False
        oFile.Open(sFile, oEdi.cSe)
        sSegment = oFile.GetSegment
        Do Until sSegment Is Nothing
            maSegments.Add(sSegment.Split(oEdi.cDe))
            sSegment = oFile.GetSegment
        Loop

        PlaceChildren(ndRoot)

        If mnNext < maSegments.Count Then
            Dim sSegmentText As String = Join(CType(maSegments(mnNext), String()), oEdi.cDe)
            sError = "Segment " & (mnNext + 1).ToString & " (" & sSegmentText & ") "
            If mbStop Then
                sError &= "has more elements than its schema has DEs."
            Else
                sError &= "does not fit the schema."
            End If
            Dim ndError As New clsNodeD(mndLast.DnodeSchema, sSegmentText)
            ndError.SetErrorNodeIcon(sSegmentText)
            mndLast.Nodes.Add(ndError)
        End If
        Return ndRoot
    End Function

    ''' <summary>
    ''' A segment or LS line takes its segments or loops up to its RepeatMax. An HLS, ELS or ESS
    ''' is one node holding what its keyed children take.
    ''' </summary>
    Private Sub PlaceChildren(ByVal ndD As clsNodeD)
        Dim ndS As clsNodeS = CType(ndD.DnodeSchema.FirstNode, clsNodeS)
        Do Until ndS Is Nothing OrElse mbStop
            If ndS.SnodeType = SDNode.System AndAlso ndS.SnodeSystemType <> SDNodeSystem.LS Then
                If Takes(ndS) Then PlaceOne(ndD, ndS)
            Else
                Do While Not mbStop AndAlso Takes(ndS) AndAlso ndS.CurrentDocCount(ndD) < ndS.RepeatMax
                    PlaceOne(ndD, ndS)
                Loop
            End If
            ndS = CType(ndS.NextNode, clsNodeS)
        Loop
    End Sub

    Private Sub PlaceOne(ByVal ndD As clsNodeD, ByVal ndS As clsNodeS)
        If ndS.SnodeType = SDNode.Segment Then
            Dim aSegment() As String = CType(maSegments(mnNext), String())
            mndLast = ndD
            If ndS.NodeId <> "???" AndAlso aSegment.Length > ndS.Nodes.Count + 1 Then
                mbStop = True
                Return
            End If
            Dim ndSegment As New clsNodeD(ndS, aSegment(0))
            ndD.Nodes.Add(ndSegment)
            ' Element n is bound to the nth DE; the any-segment's single DE stands for them all.
            For i As Integer = 1 To aSegment.Length - 1
                Dim ndDE As clsNodeS = CType(ndS.Nodes(If(ndS.NodeId = "???", 0, i - 1)), clsNodeS)
                ndSegment.Nodes.Add(New clsNodeD(ndDE, aSegment(i)))
            Next
            mnNext += 1
            Return
        End If

        Dim ndLoop As New clsNodeD(ndS, ndS.Description)
        ndD.Nodes.Add(ndLoop)
        If ndS.SnodeSystemType = SDNodeSystem.LS Then
            PlaceChildren(ndLoop)
        Else
            Do Until mbStop
                Dim ndChild As clsNodeS = Nothing
                For Each ndC As clsNodeS In ndS.Nodes
                    If Takes(ndC) Then
                        ndChild = ndC
                        Exit For
                    End If
                Next
                If ndChild Is Nothing OrElse ndChild.CurrentDocCount(ndLoop) >= ndChild.RepeatMax Then Exit Do
                PlaceOne(ndLoop, ndChild)
            Loop
        End If
    End Sub

    ''' <summary>
    ''' True when the next segment starts ndS. Under an HLS, ELS or ESS a child is chosen by its key,
    ''' the segment's element at the parent's key position; an LS with a key of its own needs that
    ''' key at its key position. The any-segment ??? takes what no later sibling takes.
    ''' </summary>
    Private Function Takes(ByVal ndS As clsNodeS) As Boolean
        If ndS Is Nothing OrElse mnNext >= maSegments.Count Then Return False
        Dim aSegment() As String = CType(maSegments(mnNext), String())
        Dim ndP As clsNodeS = TryCast(ndS.Parent, clsNodeS)
        Dim bKeyed As Boolean = ndP IsNot Nothing AndAlso ndP.SnodeType = SDNode.System AndAlso ndP.SnodeSystemType <> SDNodeSystem.LS

        Select Case ndS.SnodeType
            Case SDNode.Segment
                If ndS.NodeId = "???" Then
                    Dim ndNext As clsNodeS = CType(ndS.NextNode, clsNodeS)
                    Do Until ndNext Is Nothing
                        If Takes(ndNext) Then Return False
                        ndNext = CType(ndNext.NextNode, clsNodeS)
                    Loop
                    Return True
                End If
                If aSegment(0) <> ndS.NodeId Then Return False
                Return Not bKeyed OrElse Element(aSegment, ndP.KeyDEPosition) = ndS.Key
            Case SDNode.System
                If ndS.SnodeSystemType = SDNodeSystem.LS Then
                    If Not Takes(CType(ndS.FirstNode, clsNodeS)) Then Return False
                    If bKeyed Then Return Element(aSegment, ndP.KeyDEPosition) = ndS.Key
                    Return ndS.Key.Length = 0 OrElse Element(aSegment, ndS.KeyDEPosition) = ndS.Key
                End If
                For Each ndC As clsNodeS In ndS.Nodes
                    If Takes(ndC) Then Return True
                Next
        End Select
        Return False
    End Function

    Private Shared Function Element(ByVal aSegment() As String, ByVal n As Integer) As String
        If n < 1 OrElse n >= aSegment.Length Then Return ""
        Return aSegment(n)
    End Function

End Class
