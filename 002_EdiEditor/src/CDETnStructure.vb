' Adds new loops, segments and HL loops to an EDI document tree, as directed by a schema node, and
' refuses once the schema's RepeatMax is reached. Each class counts the existing occurrences,
' builds or creates the new document node, appends it under the given parent and then writes its
' key data element values through CDEs. CDEqvLoop builds a full loop with CDTree.Build and stamps
' the loop key into its first segment. CDEqvHL first asks the user for a parent HL through a
' dialog, then numbers the new HL and links it to that parent.
Imports Calvirix.Edi.BinFile
Public Class CDEqvLoop

    ''' <summary>
    ''' CONTEXT will be EQV, and as the ndDocELS ContainType=IStructure
    ''' </summary>
    Public Shared Sub NewChild(ByVal ndDocELS As clsNodeD, ByVal ndSchema As clsNodeS)
        ' The count comes from the schema node, which counts its own occurrences under ndDocELS,
        ' so the limit applies per schema entry and not to all children.
        Dim n As Integer = ndSchema.CurrentDocCount(ndDocELS)

        If n >= ndSchema.RepeatMax Then
            CUtil.gfInfo("The maximum repeat count:" & ndSchema.RepeatMax.ToString & _
                    " for this segment has reached.")
        Else

            'ADD!!!!
            Dim ndN As New clsNodeD(ndSchema, ndSchema.Description & " (New)")
            ' The node is added and built before the key is written, because UpdateLoopKey needs
            ' the first segment that CDTree.Build creates.
            ndDocELS.Nodes.Add(ndN)
            ndN.Expand()
            CDTree.Build(ndN, Nothing)

            '$*I have to do this way incase the key is changed for some reason
            Dim nSegment As Integer, nDE As Integer
            Dim sKey As String
            ' The key's position is read from the parent loop schema on every call rather than
            ' stored, so the value lands at the loop's current key position.
            Dim ndsLoop As clsNodeS = CType(ndSchema.Parent, clsNodeS)
            nSegment = ndsLoop.KeySegmentPosition
            nDE = ndsLoop.KeyDEPosition
            sKey = ndSchema.Key
            UpdateLoopKey(ndN, nSegment, nDE, sKey)

        End If
    End Sub


    ''' <summary>
    ''' No exception here.
    ''' </summary>
    Private Shared Sub UpdateLoopKey(ByVal ndLoop As clsNodeD, ByVal nSegment As Integer, ByVal nDE As Integer, ByVal sKey As String)
        ' Only a key held in the loop's first segment is supported, and that segment is reached
        ' through FirstNode. Any other position, or a loop with no children, is reported and no
        ' value is set.
        If nSegment <> 1 Then
            CUtil.gfSystemError("key segment must be one. nSegment:" & nSegment)
        ElseIf ndLoop.FirstNode Is Nothing Then
            CUtil.gfSystemError("System Loop has no child.")
        Else
            CDEs.SetDeValue(CType(ndLoop.FirstNode, clsNodeD), nDE, sKey)


        End If
    End Sub
End Class

Friend Class CDEqvSegment

    ''' <summary>
    ''' CONTEXT will be EQV,
    ''' </summary>
    Public Shared Sub NewChild(ByVal ndDocESS As clsNodeD, ByVal ndSchema As clsNodeS)
        ' The key position comes from the parent's schema and the key value from the child schema.
        ' Siblings that share one segment schema are therefore told apart by the value in that
        ' data element.
        Dim nKeyDE As Integer = ndDocESS.DnodeSchema.KeyDEPosition
        Dim sKey As String = ndSchema.Key
        ' Only segments whose key data element equals this schema's key count toward RepeatMax.
        ' For example, with RepeatMax 2 and two existing siblings keyed with the same value, a
        ' third is refused.
        Dim n As Integer = GetSegmentCount(ndDocESS, nKeyDE, sKey)
        If n >= ndSchema.RepeatMax Then
            CUtil.gfInfo("The maximum repeat count" & ndSchema.RepeatMax.ToString & _
            " for this segment has reached.")
        Else
            'ADD!!!!
            Dim ndN As New clsNodeD(ndSchema, ndSchema.NodeId)
            ndDocESS.Nodes.Add(ndN)

            ' The data element children must exist before SetDeValue can write the key into
            ' position nKeyDE.
            CDEs.AddDEs(ndN)
            CDEs.SetDeValue(ndN, nKeyDE, sKey)
            ndN.Expand()
        End If
    End Sub


    ''' <summary>
    ''' Walks the direct children of ndRoot and returns how many hold sKey at data element nDE. It
    ''' returns 0 when there are no children.
    ''' </summary>
    Private Shared Function GetSegmentCount(ByVal ndRoot As clsNodeD, ByVal nDE As Integer, ByVal sKey As String) As Integer
        Dim nd As clsNodeD = CType(ndRoot.FirstNode, clsNodeD)
        Dim n As Integer = 0
        Do Until nd Is Nothing
            If CDEs.GetDeValue(nd, nDE) = sKey Then
                n += 1
            End If
            nd = CType(nd.NextNode, clsNodeD)
        Loop
        GetSegmentCount = n
    End Function
End Class
Friend Class CDEqvHL

    ''' <summary>
    ''' ndDocHLS CONTAINTYPE = true
    ''' </summary>
    Public Shared Sub NewHL(ByVal ndDocHLS As clsNodeD, ByVal ndSchema As clsNodeS)
        Dim n As Integer
        Dim nParent As Integer, nNext As Integer
        ' A False result means the user cancelled the dialog or an existing HL number did not
        ' parse. Nothing is added in either case.
        If Not GetHLParentAndNext(ndDocHLS, nParent, nNext) Then
            'operation is cancelled
        Else

            Dim nMax As Integer = ndSchema.RepeatMax
            n = ndSchema.CurrentDocCount(ndDocHLS)

            If n < nMax Then
                Dim ndNew As New clsNodeD(ndSchema, ndSchema.Description & " (New)")
                CDTree.Build(ndNew, Nothing) 'this will expand down through it complete structure.
                If ndNew.FirstNode Is Nothing Then
                    CUtil.gfSystemError("No HL segment was built." & ndNew.Text)
                Else
                    Dim ndFirstDe As clsNodeD

                    'update the hl number
                    ndFirstDe = CType(ndNew.FirstNode, clsNodeD)
                    Dim sKeyHlLevel As String = ndSchema.Key
                    ' The HL segment's data elements are set in order: 1 is this HL's number, 2 is
                    ' the parent's number or a space at top level, 3 is the schema key used as the
                    ' level code, and 4 is the has-children flag, which starts at "0".
                    CDEs.SetDeValue(ndFirstDe, 1, nNext)
                    'update the parent hl number
                    If nParent > 0 Then
                        CDEs.SetDeValue(ndFirstDe, 2, nParent)
                        ' Adding a child makes the parent HL's flag in data element 4 become "1".
                        Dim ndHlParent As clsNodeD = GetHlParent(ndDocHLS, nParent)

                        If ndHlParent IsNot Nothing Then
                            CDEs.SetDeValue(CType(ndHlParent.FirstNode, clsNodeD), 4, "1")
                        Else
                            CUtil.gfError("failed to update parent node hasChild field")
                        End If
                    Else
                        'this is the high level
                        CDEs.SetDeValue(ndFirstDe, 2, " ") 'space
                    End If
                    'set hl
                    CDEs.SetDeValue(ndFirstDe, 3, sKeyHlLevel)

                    'set child code,
                    CDEs.SetDeValue(ndFirstDe, 4, "0")
                End If
                ' The node is appended even when the build produced no first segment, after the
                ' error has been reported.
                ndDocHLS.Nodes.Add(ndNew)
                ndNew.Expand()
            Else
                CUtil.gfInfo("The maximum repeat count:" & nMax.ToString & " has reached.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Computes the next HL number as one more than the largest existing HL number and lets the
    ''' user pick the parent. With no HL loops yet, the result is parent 0 and next 1 without
    ''' showing any dialog. For example, existing HLs 1, 2 and 5 give nNext 6.
    ''' </summary>
    Private Shared Function GetHLParentAndNext(ByVal ndHLS As clsNodeD, ByRef nParent As Integer, ByRef nNext As Integer) As Boolean

        Dim bRt As Boolean = True
        If ndHLS.Nodes.Count = 0 Then
            nParent = 0
            nNext = 1
        Else
            nParent = -1
            nNext = -1
            'get all the the HL numbers
            Dim a(ndHLS.Nodes.Count) As Integer
            a(0) = 0
            Dim nN As Integer
            Dim ndN As clsNodeD

            Dim fSC As New FSelectChild
            fSC.AddItem("No parent. (Top level HL)")
            Dim i As Integer = 1
            ndN = CType(ndHLS.FirstNode, clsNodeD)
            fSC.Text = "Select Parent HL"
            fSC.lblTitle.Text = "Select Parent HL"
            Do Until ndN Is Nothing
                ' A loop with no segment is reported and skipped, and it adds neither an array
                ' entry nor a dialog item, so the two stay aligned.
                If ndN.FirstNode Is Nothing Then
                    'this is an error.
                    CUtil.gfSystemError("HL Loop have no child." & ndN.Text)
                Else
                    Dim s As String = CDEs.GetDeValue(CType(ndN.FirstNode, clsNodeD), 1)


                    If Integer.TryParse(s, nN) Then
                        a(i) = nN
                        i += 1
                        fSC.AddItem("HL " & s & " " & ndN.Text)
                        If nN >= nNext Then
                            nNext = nN + 1
                        End If
                    Else
                        'this is an error.
                        CUtil.gfError("Invalid HL number:" & s)
                        fSC.Dispose()
                        ' The dialog is disposed here because this early return skips the Dispose
                        ' call further down.
                        Return False
                    End If
                End If
                ndN = CType(ndN.NextNode, clsNodeD)
            Loop
            If fSC.ShowDialog() = Windows.Forms.DialogResult.OK Then
                nParent = a(fSC.nSelected)
            Else
                bRt = False
            End If
            fSC.Dispose()
        End If

        GetHLParentAndNext = bRt
    End Function

    ''' <summary>
    ''' Returns the first HL loop whose data element 1 parses to nHLParent, or Nothing when no loop
    ''' matches. Values that do not parse are skipped.
    ''' </summary>
    Private Shared Function GetHlParent(ByVal ndDocHLS As clsNodeD, ByVal nHLParent As Integer) As clsNodeD
        Dim ndP As clsNodeD = Nothing
        Dim ndHL As clsNodeD
        Dim nHL As Integer
        Dim s As String
        ndHL = CType(ndDocHLS.FirstNode, clsNodeD)
        Do Until ndHL Is Nothing
            s = CDEs.GetDeValue(CType(ndHL.FirstNode, clsNodeD), 1)
            If Integer.TryParse(s, nHL) Then
                If nHL = nHLParent Then
                    ndP = ndHL
                    Exit Do
                End If
            End If
            ndHL = CType(ndHL.NextNode, clsNodeD)
        Loop
        GetHlParent = ndP

    End Function
End Class
