' Exports the node tree in ndRoot to a delimited text file, with ndRoot set by the caller before
' OK is pressed. Browse fills the path box from a save-as prompt. OK deletes any existing file at
' that path. It then calls CDiskIO.SaveAs with a parameter object whose cDe is a tab or a comma,
' depending on the radio button.
Imports System.IO
Imports Microsoft.VisualBasic
Imports Calvirix.Edi.BinFile
Imports Calvirix.Util.LicFile

Public Class FExportDelimitedTextFile
    Public ndRoot As clsNodeD


    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim sFileName As String = CUtil.gfSaveAsFile()

        If sFileName.Length > 0 Then
            txtFile.Text = sFileName
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Starting from None keeps the dialog open when the method exits early on an empty path.
        ' The result becomes OK only at the end, even when the save reports an error.
        Me.DialogResult = Windows.Forms.DialogResult.None

        Dim sError As String
        Dim sFileName As String = txtFile.Text.Trim()

        If sFileName.Length = 0 Then
            CUtil.gfInfo("You must specify an output file.")
            Exit Sub
        End If

        ' Previous file deleted.
        If File.Exists(sFileName) Then
            File.Delete(sFileName)
        End If

        ' Save file.
        Dim oParam As New CEdiParam
        ' Starts empty so that any non-empty text after SaveAs is read as a failure message.
        sError = ""
        oParam.cSe = ControlChars.NullChar
        If Me.rbTab.Checked Then
            oParam.cDe = ControlChars.Tab
        Else
            ' Chr(44) is the comma, used whenever the tab option is not checked.
            oParam.cDe = Chr(44)
        End If
        CDiskIO.SaveAs(sFileName, ndRoot, oParam, sError)

        If sError.Length > 0 Then
            CUtil.gfInfo("Could not export file:" & sError)
        Else
            CUtil.gfInfo("File: " & sFileName & "is created.")
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
