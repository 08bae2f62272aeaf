' Renumbers the X12 envelope control numbers and trailer counts across the whole document tree.
' Each ISA loop under the root gets the next interchange number. Inside it, GS loops are numbered
' from the GS start value and the ST loops inside each GS from the ST start value. The start
' values are passed down unchanged, so group numbering restarts in every interchange and set
' numbering restarts in every group. Trailer counts come from child node counts, with the header
' and trailer segments assumed to be the first and last children.
Option Strict On
Option Explicit On
Option Infer Off

Imports Calvirix.Edi.BinFile
Public Class CDTreeUtil

    Public Shared Sub RefreshEdiEnvelop(ByVal ndRoot As clsNodeD, ByVal nIsaControlNoStart As Long, ByVal nIsaDelta As Integer, _
                                        ByVal nGsControlNoStart As Long, ByVal nGsDelta As Integer, _
                                        ByVal nStControlNoStart As Long, ByVal nStDelta As Integer)
        Dim ndIsa As clsNodeD

        ' Only ISA-type loops consume a number. With start 100 and delta 1, the first ISA gets 100
        ' and the second 101, and other root children are skipped.
        For Each ndIsa In ndRoot.Nodes
            If ndIsa.DNodeType = SDNode.System AndAlso ndIsa.DNodeSysType = SDNodeSystem.LS AndAlso ndIsa.DNodeLsType = SDNodeLs.ISA Then
                ' The same GS and ST start values go to every interchange, so GS06 and ST02
                ' numbering restarts in each ISA.
                lfUpdateISA(ndIsa, nIsaControlNoStart, nGsControlNoStart, nGsDelta, nStControlNoStart, nStDelta)
                nIsaControlNoStart += nIsaDelta
            End If
        Next ndIsa
    End Sub


    Private Shared Sub lfUpdateISA(ByVal ndRoot As clsNodeD, ByVal nIsaControlNo As Long, _
                                   ByVal nGsControlNoStart As Long, ByVal nGsDelta As Integer, _
                                   ByVal nStControlNoStart As Long, ByVal nStDelta As Integer)
        ' This is sender seg
        Dim ndFirstSeg As clsNodeD
        Dim ndGS As clsNodeD
        Dim nGsControlNo As Long
        Dim dei As Short
        Dim code As String

        ndFirstSeg = CType(ndRoot.FirstNode, clsNodeD)
        ' ISA13 is written through CPartner.FixLengthNo with width 9. The GS and ST numbers below
        ' use plain ToString with no padding.
        dei = 13
        code = CPartner.FixLengthNo(nIsaControlNo, 9)
        gfDnodeSetNthField(ndFirstSeg, dei, code)

        ' This is trailer seg
        dei = 1  'Number of included functional Groups
        ' Every child between the first (ISA) and last (IEA) node counts as a group. For ISA, GS,
        ' GS, IEA this gives 2.
        code = (ndRoot.Nodes.Count - 2).ToString
        gfDnodeSetNthField(CType(ndRoot.LastNode, clsNodeD), dei, code)
        dei = 2 ' ISA13 value
        code = CPartner.FixLengthNo(nIsaControlNo, 9)
        gfDnodeSetNthField(CType(ndRoot.LastNode, clsNodeD), dei, code)

        nGsControlNo = nGsControlNoStart
        ' The walk starts after the ISA segment and ends at the IEA segment. Any other node
        ' reports an error and stops, so later groups keep their old numbers.
        ndGS = CType(ndRoot.FirstNode.NextNode, clsNodeD)
        Do While Not ndGS Is Nothing
            ' Loop1.  One GS
            ' This should be GS
            If ndGS.DNodeType = SDNode.System AndAlso ndGS.DNodeSysType = SDNodeSystem.LS AndAlso ndGS.DNodeLsType = SDNodeLs.GS Then
                lfUpdateGS(ndGS, nGsControlNo, nStControlNoStart, nStDelta)
            ElseIf ndGS.DNodeType = SDNode.Segment AndAlso ndGS.DnodeValue = "IEA" Then
                Exit Do
            Else
                CUtil.gfError("lfUpdateIsa:Unknown node type=" & ndGS.DnodeValue)
                Exit Do
            End If
            ndGS = CType(ndGS.NextNode, clsNodeD)
            ' The counter moves on only after a GS loop has been numbered, because both exits
            ' leave the loop before this line.
            nGsControlNo += nGsDelta
        Loop
    End Sub

    '
    ' Update
    '   1. GS->GS06
    '   2. GE->GE01
    '   3. GE->GE02
    '
    Private Shared Sub lfUpdateGS(ByVal ndRoot As clsNodeD, ByVal nGsControlNo As Long, ByVal nStControlNoStart As Long, ByVal nStDelta As Integer)

        ' This is sender seg
        Dim ndFirstSeg As clsNodeD
        ' Same pattern one level down. GS06, GE02 and the ST walk all use the group's number, and
        ' GE01 counts the children between GS and GE.
        Dim ndST As clsNodeD
        Dim nStControlNo As Long
        Dim dei As Short
        Dim code As String

        ndFirstSeg = CType(ndRoot.FirstNode, clsNodeD)
        dei = 6
        code = nGsControlNo.ToString
        gfDnodeSetNthField(ndFirstSeg, dei, code)

        ' This is trailer seg
        dei = 1  'Number of Transaction Sets Included
        ' Assumes GS is the first child and GE the last. For GS, ST, ST, ST, GE this writes 3.
        code = (ndRoot.Nodes.Count - 2).ToString
        gfDnodeSetNthField(CType(ndRoot.LastNode, clsNodeD), dei, code)
        dei = 2
        code = nGsControlNo.ToString
        gfDnodeSetNthField(CType(ndRoot.LastNode, clsNodeD), dei, code)

        nStControlNo = nStControlNoStart
        ndST = CType(ndRoot.FirstNode.NextNode, clsNodeD)
        Do While Not ndST Is Nothing
            ' Each ST loop gets the current set number. The walk stops at the GE segment, or stops
            ' with an error on anything else.
            If ndST.DNodeType = SDNode.System AndAlso ndST.DNodeSysType = SDNodeSystem.LS AndAlso ndST.DNodeLsType = SDNodeLs.ST Then
                lfUpdateST(ndST, nStControlNo)
            ElseIf ndST.DNodeType = SDNode.Segment AndAlso ndST.DnodeValue = "GE" Then
                Exit Do
            Else
                CUtil.gfError("lfUpdateIsa:Unknown node type=" & ndST.DnodeValue)
                Exit Do
            End If
            ndST = CType(ndST.NextNode, clsNodeD)
            nStControlNo += nStDelta
        Loop
    End Sub

    ''' <summary>
    ''' Writes the control number into both ST02 and SE02, and SE01 is the recursive segment count
    ''' of the whole ST loop.
    ''' </summary>
    Private Shared Sub lfUpdateST(ByVal ndRoot As clsNodeD, ByVal nControlNo As Long)
        ' This is sender seg
        Dim ndFirstSeg As clsNodeD

        Dim nSegmentCount As Integer
        Dim dei As Short
        Dim code As String

        ndFirstSeg = CType(ndRoot.FirstNode, clsNodeD)
        dei = 2
        code = nControlNo.ToString
        gfDnodeSetNthField(ndFirstSeg, dei, code)

        ' This is trailer seg
        nSegmentCount = GetTotalSegmentCount(ndRoot)
        ' The count includes ST and SE themselves, since they are DE-bearing segments directly
        ' under the loop. For example, ST, BEG, an N1 loop holding N1 and N3, then SE gives 6.
        dei = 1
        code = nSegmentCount.ToString
        gfDnodeSetNthField(CType(ndRoot.LastNode, clsNodeD), dei, code)
        dei = 2
        code = nControlNo.ToString
        gfDnodeSetNthField(CType(ndRoot.LastNode, clsNodeD), dei, code)
    End Sub

    ' Rewrite sub SET nth element code value given nth.
    Private Shared Sub gfDnodeSetNthField(ByVal nd As clsNodeD, ByRef nth As Short, ByRef sValue As String)
        ' nth is ByRef and counts down to zero, so the caller's variable is changed. Each caller
        ' therefore assigns dei again before every call. Values go to Text, the property the
        ' writer reads.
        Dim ndChild As clsNodeD

        ' Zero or less sets the segment's own text. 1 means the first child, and a field past the
        ' last child is silently left unset.
        If nth <= 0 Then
            nd.Text = sValue
            Exit Sub
        End If

        ndChild = CType(nd.FirstNode, clsNodeD)
        Do While Not ndChild Is Nothing
            nth -= 1S
            If nth = 0 Then
                ndChild.Text = sValue
                Exit Do
            End If
            ndChild = CType(ndChild.NextNode, clsNodeD)
        Loop
    End Sub

    ''' <summary>
    ''' Branches add the segments below them but are not counted themselves. DE nodes are ignored,
    ''' and so are segments with no DE children, which the writer does not write.
    ''' </summary>
    Private Shared Function GetTotalSegmentCount(ByVal ndRoot As clsNodeD) As Integer
        Dim n As Integer
        Dim nd As clsNodeD

        n = 0
        For Each nd In ndRoot.Nodes
            Select Case nd.DNodeType
                Case SDNode.Segment
                    ' Segments with no DE children are skipped, matching CDiskIO, which does not
                    ' write them.
                    If nd.Nodes.Count > 0 Then n += 1
                Case SDNode.System
                    n += GetTotalSegmentCount(nd)
            End Select
        Next nd

        Return n
    End Function
End Class
