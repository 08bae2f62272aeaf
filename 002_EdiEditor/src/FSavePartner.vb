''' <summary>
''' A modal dialog collects an output file path with starting control numbers and increments for the
''' interchange, functional group and transaction levels. The shared GetControlNo shows the form.
''' Only when the form closes with OK does it copy the trimmed path and the six parsed fields out
''' through its ByRef arguments. The form is disposed on both outcomes. The save handler checks the
''' inputs in a fixed order and sets OK only when every check passes.
''' </summary>
Public Class FSavePartner
    Private nISA As Long
    Private nGS As Long
    Private nST As Long
    Private nISAi As Integer
    Private nGSi As Integer
    Private nSTi As Integer

    Public Shared Function GetControlNo(ByRef sFile As String, _
                                    ByRef nISA As Long, _
                                    ByRef nISAi As Integer, _
                                    ByRef nGS As Long, _
                                    ByRef nGSi As Integer, _
                                    ByRef nST As Long, _
                                    ByRef nSTi As Integer) As Boolean
        Dim [oF] As New FSavePartner
        If [oF].ShowDialog() = DialogResult.OK Then
            ' The ByRef arguments are written only on this branch, so on Cancel the caller keeps
            ' whatever values it passed in.
            sFile = [oF].txtFile.Text.Trim
            nISA = [oF].nISA
            nGS = [oF].nGS
            nST = [oF].nST
            nISAi = [oF].nISAi
            nGSi = [oF].nGSi
            nSTi = [oF].nSTi
            [oF].Dispose()
            Return True
        Else
            [oF].Dispose()
            Return False
        End If
    End Function

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim s As String = CUtil.gfSaveAsFile
        ' An empty result leaves the current path unchanged.
        If s.Length > 0 Then
            txtFile.Text = s
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The result is reset to None first, so any failed check leaves the dialog open. Each
        ' TryParse writes directly into its field, so values that parsed before a failure stay
        ' set. Only the first failing field gets a message.
        Me.DialogResult = DialogResult.None

        If txtFile.Text.Trim.Length = 0 Then
            CUtil.gfInfo("You did not specify an output file.")
        ElseIf Not Long.TryParse(txtISA.Text, nISA) Then
            CUtil.gfInfo("Invalid Interchange control number.")
        ElseIf Not Long.TryParse(txtGS.Text, nGS) Then
            CUtil.gfInfo("Invalid Functional Group control number.")
        ElseIf Not Long.TryParse(txtST.Text, nST) Then
            CUtil.gfInfo("Invalid Transaction control number.")
        ElseIf Not Integer.TryParse(txtISAinc.Text, nISAi) Then
            CUtil.gfInfo("Invalid Interchange increment.")
        ElseIf Not Integer.TryParse(txtGSinc.Text, nGSi) Then
            CUtil.gfInfo("Invalid Functional Group increment.")
        ElseIf Not Integer.TryParse(txtSTinc.Text, nSTi) Then
            CUtil.gfInfo("Invalid Transaction increment.")
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

End Class
