Option Strict On
Option Explicit On
Option Infer Off

Imports Calvirix.Edi.BinFile
Imports System.IO

Friend Class CDiskIO

    ''' <summary>
    ''' Overwrites sFile. Failures are not thrown: the message goes to sError, and "" means success.
    ''' The Using block closes the writer even when writing fails.
    ''' </summary>
    Public Shared Sub SaveAs(ByVal sFile As String, ByVal ndRoot As clsNodeD, oEdi As CEdiParam, ByRef sError As String)
        sError = ""
        Try
            Using ots As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(sFile, False)
                WriteTree(ots, ndRoot, oEdi)
            End Using
        Catch ex As Exception
            sError = ex.Message
        End Try

    End Sub

    '
    ' Recursive: 
    '   nd could be tree node with child or branch node with segment node as child
    '   We have to alert if it is a segment node but we do not have a next-level node to walk.
    '   A branch node may or may not have next-level branch node.
    '
    Private Shared Sub WriteTree(ByRef ots As StreamWriter, ndRoot As clsNodeD, oEdi As CEdiParam)
        If ndRoot Is Nothing Then
            Exit Sub
        End If
        ' 12/23/2010.  Actually, it is ok if a branch has no child.  We are allowing this for flexibility.
        If ndRoot.Nodes.Count = 0 Then
            Exit Sub
        End If
        ' All branch nodes have more than 1 child nodes
        Dim child As clsNodeD
        child = CType(ndRoot.FirstNode, clsNodeD)
        Do Until child Is Nothing
            If child.DnodeSchema.SnodeType = Calvirix.Edi.BinFile.SDNode.Segment Then
                ' Segments without DE children are not written. This covers optional segments that
                ' BuildTree left as null nodes.
                If child.Nodes.Count > 0 Then
                    WriteSegment(child, ots, oEdi)
                End If
            Else
                ' Branches recurse depth-first, so segments are written in tree order.
                WriteTree(ots, child, oEdi)
            End If
            child = CType(child.NextNode, clsNodeD)
        Loop
    End Sub

    Private Shared Sub WriteSegment(ByVal ndTree As clsNodeD, ByVal ots As StreamWriter, oEdi As CEdiParam)
        Dim j As Integer = 1
        Dim sDE(0) As String
        Dim child As clsNodeD
        Dim sLine As String

        ' Slot 0 holds the segment tag and elements fill slots 1 onward. For example, "ST", "850"
        ' and "0001" with cDe "*" give "ST*850*0001".
        sDE(0) = ndTree.Text
        child = CType(ndTree.FirstNode, clsNodeD)
        Do While Not child Is Nothing

            If child.DnodeSchema.SnodeType <> Calvirix.Edi.BinFile.SDNode.DE Then ' include components
                MsgBox("Illogic.  Contact CALVIRIX Computing.", MsgBoxStyle.Critical)
            Else

                ReDim Preserve sDE(j)

                sDE(j) = child.Text
                j += 1
            End If
            child = CType(child.NextNode, clsNodeD)
        Loop
        sLine = Join(sDE, CStr(oEdi.cDe))

        ' A zero cSe (the Char default) ends the line with CR LF. Any other terminator is appended
        ' as it stands.
        Select Case oEdi.cSe
            Case ControlChars.Cr
                ots.Write(sLine & ControlChars.Cr)
            Case ControlChars.Lf
                ots.Write(sLine & ControlChars.Lf)
            Case Nothing
                ots.Write(sLine & ControlChars.CrLf)
            Case Else
                ots.Write(sLine & oEdi.cSe)
        End Select
    End Sub

End Class
