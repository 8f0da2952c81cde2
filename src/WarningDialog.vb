' Modal, topmost warning box that the user can turn off. The shared Warn methods show it only
' while SettingsProvider._ShowWarning is on, and the dialog's checkbox writes the user's choice
' back to that flag.
Imports pbs.Helper
Imports pbs.BO

Public Class WarningDialog
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.TopMost = True
        Caption.Text = String.Empty
    End Sub
    Public Shared Sub Warn(format As String, ByVal ParamArray [params]() As Object)
        ' The message is formatted first and then passed to the plain-text overload.
        Call Warn(String.Format(format, [params]))
    End Sub
    Public Shared Sub Warn(msg As String)
        ' When warnings are switched off, Warn returns without creating a dialog.
        If Not SettingsProvider._ShowWarning Then Return
        Using d = New WarningDialog()
            d.Text = SatResourceProxy.ResStr(".:| Warning |:.")
            d.Caption.Text = msg
            d.ShowDialog()
        End Using
    End Sub

    Private Sub WarningDialog_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Any key press closes the dialog.
        Me.Close()
    End Sub
    Private Sub WarningDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Warn shows the dialog only when warnings are on, so the checkbox normally starts
        ' unchecked.
        chkDontShowAgain.Checked = Not SettingsProvider._ShowWarning
    End Sub

    Private Sub chkDontShowAgain_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDontShowAgain.CheckStateChanged
        SettingsProvider._ShowWarning = Not chkDontShowAgain.Checked
    End Sub
End Class
