' Reapplies the main Phoebus form's visual-style settings whenever any setting changes.
Namespace My

    Partial Friend NotInheritable Class MySettings

        Private Sub MySettings_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged
            My.Forms.Phoebus.LoadVisualStyleSettings()
        End Sub

    End Class

End Namespace
