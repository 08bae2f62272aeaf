' Fills the About box on load with the application version and the license details that
' CLicCodec.ReadLicense reads from License.lic in the executable's directory. A non-empty date
' marks an evaluation copy, and "Evaluation Software" replaces the license text. Label backgrounds
' are set to the form's color.
Imports Calvirix.Util.LicFile

Public Class FAbout
    Private Sub FAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblVersion.Text = "Version: " & My.Application.Info.Version.ToString()
        Dim sName As String = ""
        Dim sLic As String = ""
        Dim sDate As String = ""
        Dim sFile As String = My.Application.Info.DirectoryPath & "\License.lic"
        CLicCodec.ReadLicense(sFile, sName, sLic, sDate)
        If sDate.Length > 0 Then
            lblLicense.Text = "Evaluation Software"
        Else
            lblLicense.Text = sLic
        End If
        lblTitle.Text = sName

        lblCompany.BackColor = Me.BackColor
        lblLicense.BackColor = Me.BackColor
        lblLicLabel.BackColor = Me.BackColor
        lblTitle.BackColor = Me.BackColor
        lblVersion.BackColor = Me.BackColor
    End Sub

    Private Sub llWeb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llWeb.LinkClicked
        ' Process.Start is given the link label's own text, so that label must hold something the
        ' shell can open.
        Process.Start(llWeb.Text)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
