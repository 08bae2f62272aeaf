''' <summary>
''' Builds the schema tree of the template that clsReadBinFiles.ReadTemplateFile read last.
''' </summary>
Public Class clsTreeS

    ''' <summary>
    ''' A system line opens a loop that its end line closes; segment lines go to the open loop,
    ''' DE lines to the segment above them, and a composite's sub-element lines (its own id first)
    ''' to that DE. A MAP or PRT line is the instruction of the node line above it. Returns Nothing,
    ''' with the line's number and text in sErr, for a line that does not parse.
    ''' </summary>
    Public Shared Function BuildSchemaTree(ByVal tvS As TreeView, ByRef sErr As String, ByVal sName As String) As clsNodeS
        Dim aLines As ArrayList = clsReadBinFiles.gaTemplate
        Dim aOpen As New Stack
        Dim aOpenLine As New Stack
        Dim ndRoot As clsNodeS = Nothing
        Dim ndSegment As clsNodeS = Nothing
        Dim ndDE As clsNodeS = Nothing
        Dim sLine As String = ""
        Dim n As Integer = 0
        Dim nLine As Integer = 0

        sErr = ""
        tvS.Nodes.Clear()
        Try
            Do While n < aLines.Count
                sLine = CStr(aLines(n))
                n += 1
                nLine = n
                Dim aWork() As String = sLine.Split("*"c)
                Dim nEnd As Integer = Array.IndexOf(New String() {"LE", "HLE", "ELE", "ESE"}, aWork(aWork.Length - 1))
                If aWork(0) = "A??" AndAlso aWork.Length = 2 AndAlso nEnd >= 0 Then
                    ' LE closes an LS (or the root), HLE an HLS, ELE an ELS and ESE an ESS.
                    If aOpen.Count = 0 OrElse CType(aOpen.Peek, clsNodeS).SnodeSystemType <> CType(nEnd + 1, SDNodeSystem) Then
                        Throw New modDef.AppEdiBinIllogicEx("the end line closes no loop")
                    End If
                    aOpen.Pop()
                    aOpenLine.Pop()
                    ndSegment = Nothing
                    ndDE = Nothing
                ElseIf ndDE IsNot Nothing AndAlso aWork(0) = ndDE.NodeId Then
                    ndDE.AddSubDataElement(sLine)
                Else
                    Dim sInstruction As String = ""
                    If n < aLines.Count Then
                        Dim aNext() As String = CStr(aLines(n)).Split("*"c)
                        If aNext(0) = "A??" AndAlso aNext.Length > 1 AndAlso (aNext(1).ToUpper = "MAP" OrElse aNext(1).ToUpper = "PRT") Then
                            sInstruction = CStr(aLines(n))
                            n += 1
                        End If
                    End If
                    Dim nd As New clsNodeS(sLine, sInstruction)
                    ndDE = Nothing
                    Select Case nd.SnodeType
                        Case SDNode.DE
                            If ndSegment Is Nothing Then Throw New modDef.AppEdiBinIllogicEx("a DE outside a segment")
                            ndSegment.Nodes.Add(nd)
                            If nd.DeDataType = EdiDataType.EdiCompositeDE Then ndDE = nd
                        Case SDNode.Segment, SDNode.System, SDNode.Root
                            If aOpen.Count = 0 Then
                                If ndRoot IsNot Nothing OrElse nd.SnodeType <> SDNode.Root Then
                                    Throw New modDef.AppEdiBinIllogicEx("a line outside the root loop")
                                End If
                                ndRoot = nd
                            Else
                                CType(aOpen.Peek, clsNodeS).Nodes.Add(nd)
                            End If
                            If nd.SnodeType = SDNode.Segment Then
                                ndSegment = nd
                            Else
                                ndSegment = Nothing
                                aOpen.Push(nd)
                                aOpenLine.Push(nLine)
                            End If
                        Case Else
                            Throw New modDef.AppEdiBinIllogicEx("unknown line type")
                    End Select
                End If
            Loop
            If ndRoot Is Nothing OrElse aOpen.Count > 0 Then
                ' The error names the innermost loop that is still open.
                If aOpen.Count > 0 Then nLine = CInt(aOpenLine.Peek)
                sLine = If(nLine > 0, CStr(aLines(nLine - 1)), "")
                Throw New modDef.AppEdiBinIllogicEx("a loop is not closed")
            End If
        Catch ex As Exception
            sErr = sName & " line " & nLine & " (" & sLine & "): " & ex.Message
            Return Nothing
        End Try

        tvS.Nodes.Add(ndRoot)
        Return ndRoot
    End Function

End Class
