''' <summary>
''' Shared helpers wrap the Windows Forms file dialogs and message boxes, so a caller gets a chosen
''' path or shows a notice in one call. Both dialog functions build the same filter from the
''' EdiFileExt setting and show the dialog modally. Each returns the chosen path, or an empty string
''' when the user does not confirm. The message routines differ only in caption and icon, and
''' gfSystemError also appends a support note. No state is kept between calls.
''' </summary>
Public Class CUtil

    ' 開檔對話盒 ========================
    ' 回空字串表示無檔案被選
    Public Shared Function gfOpenFile() As String
        Dim sEXT As String
        Dim sFilename As String = ""
        Dim oDiag As New OpenFileDialog
        With oDiag
            sEXT = My.Settings.EdiFileExt

            .Title = "Open EDI Document"
            ' The dialog itself refuses a name that does not exist, so a returned path named an
            ' existing file when it was picked.
            .CheckFileExists = True
            .CheckPathExists = True
            .ShowHelp = True
            .FileName = ""
            ' The settings value is the extension without a dot, since "*." is put in front of it
            ' here and in the save dialog.
            .Filter = "EDI Files (*." & sEXT & ")|*." & sEXT & _
            "|All Files (*.*)|*.*"

            ' Cancel or closing the dialog leaves sFilename as the empty string.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                sFilename = .FileName
            End If
        End With

        Return sFilename
    End Function

    ' 開檔對話盒SaveAs ========================
    Public Shared Function gfSaveAsFile() As String
        Dim sEXT As String
        Dim sFilename As String = ""
        Dim oDiag As New SaveFileDialog
        With oDiag
            sEXT = My.Settings.EdiFileExt

            .Title = "Save EDI Document File"
            .ShowHelp = True
            ' The dialog only asks before reusing an existing name and writes nothing itself; the
            ' caller does the saving.
            .OverwritePrompt = True
            .CheckPathExists = True
            .FileName = ""
            .Filter = "EDI Files (*." & sEXT & ")|*." & sEXT & _
            "|All Files (*.*)|*.*"

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                sFilename = .FileName
            End If
        End With

        Return sFilename
    End Function

    ''' <summary>
    ''' Appends a fixed support note after a blank line and shows it with the Hand icon.
    ''' </summary>
    Public Shared Sub gfSystemError(ByVal sMsg As String)
        MessageBox.Show(sMsg & ControlChars.CrLf & ControlChars.CrLf & _
        "Please contact support@edi-tools.example.", "System Error", _
        MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' Like the other notices, this blocks until the user dismisses its single OK button.
    ''' </summary>
    Public Shared Sub gfInfo(ByVal sMsg As String)
        MessageBox.Show(sMsg, "Information", MessageBoxButtons.OK, _
        MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

    Public Shared Sub gfWarning(ByVal sMsg As String)
        MessageBox.Show(sMsg, "Warning", MessageBoxButtons.OK, _
        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
    End Sub

    Public Shared Sub gfError(ByVal sMsg As String)
        MessageBox.Show(sMsg, "Error", MessageBoxButtons.OK, _
        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
    End Sub
End Class
