' Lets the user pick one document template and returns its name. gfOpen shows the form modally and
' returns the chosen name, or an empty string if the dialog is not closed with OK. On load, the
' TXT templates from CMain.goSchema are listed. Each entry's text before the first "*" is kept
' only if it ends in ".TXT". The extension is dropped, the name is filtered through
' TemplateEnabled, and the list is sorted. OK and double-click both store the selected item's text
' in sSchemaFile.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Friend Class FFileSchema
    Inherits System.Windows.Forms.Form

    Public sSchemaFile As String

    Public Shared Function gfOpen() As String
        gfOpen = ""

        Dim frm As New EdiEditor.FFileSchema
        If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The selected name is read before Dispose, since the form is released right
            ' afterwards.
            gfOpen = frm.sSchemaFile
        End If
        frm.Dispose()
    End Function

    Private Sub FFileSchema_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sDocs() As String
        Dim sDoc() As String
        Dim I As Short
        Dim sDocCode As String


        ' Init.
        ReDim sDocs(-1)
        sSchemaFile = ""

        ' Format.
        lvc.View = View.LargeIcon
        lvc.LabelEdit = False

        ' Fill data.
        If CMain.goSchema.GetTemplatesWithDescription("TXT", sDocs) = 0 Then
            CUtil.gfError("No EDI Definition file is found.")
            cmdOk.Enabled = False
            Exit Sub
        End If

        ' Insert some labels.
        For I = 0 To UBound(sDocs)
            ' For example, "ORDERS.TXT*desc" gives "ORDERS.TXT" here, which becomes "ORDERS"
            ' below.
            sDoc = Split(sDocs(I), "*")
            sDocCode = sDoc(0).Trim()

            ' If you need a DOC, change to "DOC".
            ' If you need a CSV, change to "TXT".
            If sDocCode.Substring(sDocCode.Length - 4, 4).ToUpper() = ".TXT" Then
                sDocCode = sDocCode.Substring(0, sDocCode.Length - 4)
                If TemplateEnabled(sDocCode) Then
                    lvc.Items.Add(sDocCode, "doc")
                End If
            End If
        Next I

        ' Sort the items.
        lvc.Sorting = Windows.Forms.SortOrder.Ascending
        lvc.Sort()

    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' Leaving DialogResult as None keeps the dialog open so the user can still choose.
        If lvc.SelectedItems.Count = 0 Then
            CUtil.gfInfo("You did not select a document type.")
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            sSchemaFile = Trim(lvc.SelectedItems(0).Text)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub lvc_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvc.DoubleClick
        ' Double-clicking runs the same checks as OK, so the two paths cannot drift apart.
        cmdOk_Click(cmdOk, New System.EventArgs)
    End Sub

    Private Function TemplateEnabled(ByVal sDoc As String) As Boolean
        ' Trial version only.
        If CMain.gbTrial = True And _
            CMain.goTemplates.Count = 0 Then
            ' In trial mode with an empty template list, every template is shown.
            Return True
        End If

        ' Formal version.
        sDoc = sDoc.Trim().ToUpper()

        ' Otherwise a name is shown only if it matches an entry in goTemplates without regard to
        ' case. The entries are uppercased but not trimmed.
        For Each s As String In CMain.goTemplates
            If s.ToUpper() = sDoc Then
                Return True
            End If
        Next

        Return False
    End Function
End Class
