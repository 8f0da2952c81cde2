Namespace UsrMan
    ''' <summary>The sign-in dialog: OK signs in through pbsPrincipal.Login or shows why not; Cancel gives DialogResult.Cancel.</summary>
    Public Class LoginForm
        Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

        ''' <summary>
        ''' The controls are public fields at fixed positions; TabIndex runs user code, password,
        ''' OK, Cancel.
        ''' </summary>
        Public lblUserCode As New ComponentFactory.Krypton.Toolkit.KryptonLabel With {.Location = New Point(12, 15), .Size = New Size(90, 20)}
        Public txtUserCode As New ComponentFactory.Krypton.Toolkit.KryptonTextBox With {.Location = New Point(110, 12), .Size = New Size(190, 22), .TabIndex = 0}
        Public lblPassword As New ComponentFactory.Krypton.Toolkit.KryptonLabel With {.Location = New Point(12, 45), .Size = New Size(90, 20)}
        Public txtPassword As New ComponentFactory.Krypton.Toolkit.KryptonTextBox With {.Location = New Point(110, 42), .Size = New Size(190, 22), .TabIndex = 1}
        ''' <summary>
        ''' Shows the translated reason for a failed sign-in; it is empty at start.
        ''' </summary>
        Public lblMessage As New ComponentFactory.Krypton.Toolkit.KryptonLabel With {.Location = New Point(12, 75), .Size = New Size(288, 20)}
        Public WithEvents btnOK As New ComponentFactory.Krypton.Toolkit.KryptonButton With {.Location = New Point(130, 105), .Size = New Size(80, 28), .TabIndex = 2}
        Public WithEvents btnCancel As New ComponentFactory.Krypton.Toolkit.KryptonButton With {.Location = New Point(220, 105), .Size = New Size(80, 28), .TabIndex = 3}

        Public Sub New()
            Text = Helper.SatResourceProxy.ResStr("Login")
            lblUserCode.Text = Helper.SatResourceProxy.ResStr("User code")
            lblPassword.Text = Helper.SatResourceProxy.ResStr("Password")
            btnOK.Text = Helper.SatResourceProxy.ResStr("OK")
            btnCancel.Text = Helper.SatResourceProxy.ResStr("Cancel")
            lblMessage.Text = ""
            ' Masks the typed password.
            txtPassword.PasswordChar = "*"c
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            MaximizeBox = False
            MinimizeBox = False
            ' Enter presses OK and Escape presses Cancel.
            AcceptButton = btnOK
            CancelButton = btnCancel
            ClientSize = New Size(315, 145)
            Controls.AddRange(New Control() {lblUserCode, txtUserCode, lblPassword, txtPassword, lblMessage, btnOK, btnCancel})
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            Dim reason As String = ""
            ' Login fills reason when it fails; on success, setting DialogResult closes a dialog
            ' opened with ShowDialog.
            If pbsPrincipal.Login(txtUserCode.Text, txtPassword.Text, reason) Then
                DialogResult = DialogResult.OK
            Else
                ' The reason is an English text used as a ResStr key, so it appears in the current
                ' language; the form stays open for another try.
                lblMessage.Text = Helper.SatResourceProxy.ResStr(reason)
            End If
        End Sub

        Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
            ' Closes a dialog opened with ShowDialog, and the caller sees Cancel.
            DialogResult = DialogResult.Cancel
        End Sub
    End Class
End Namespace
