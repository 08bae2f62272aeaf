''' <summary>
''' Lets the user pick one row of a list, such as a child type or a parent HL. The caller fills the
''' list with AddItem and may set Text and lblTitle; on OK, nSelected holds the chosen row's index.
''' </summary>
Public Class FSelectChild
    Public nSelected As Integer = -1

    Public Sub AddItem(ByVal sItem As String)
        lst.Items.Add(sItem)
    End Sub

    Private Sub FSelectChild_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If lst.Items.Count > 0 Then lst.SelectedIndex = 0
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        nSelected = lst.SelectedIndex
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        cmdOK.PerformClick()
    End Sub
End Class
