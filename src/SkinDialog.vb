' Dialog for picking a skin from a list box. It sets its icon from the resource proxy when it
' loads and handles selection changes in the list.
Imports ComponentFactory.Krypton.Toolkit
Imports pbs.Helper

Public Class SkinDialog

    Private Sub SkinDialog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = SatResourceProxy.ResIco("Format")
    End Sub

    Private Sub ListBox_SelectChanged(sender As Object, e As EventArgs) Handles KryptonListBox1.SelectedIndexChanged
        Dim item = DirectCast(KryptonListBox1.SelectedItem, KryptonListItem)
        ' The handler returns early when nothing is selected.
        If item Is Nothing Then Return

    End Sub
End Class
