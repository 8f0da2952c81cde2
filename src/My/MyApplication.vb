' Handles application-wide events. A second launch only shows a notice in the running instance,
' and unhandled exceptions are logged, shown and kept from closing the app.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            pbs.UI.ConfirmDialog.Confirm("Another instance of Phoebus is running")
        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' Logging failures are ignored so that the error dialog still appears.
            Try
                pbs.Helper.TextLogger.Log(e.Exception)
                pbs.Helper.TextLogger.Flush()
            Catch ex As Exception
            End Try
            pbs.UI.ConfirmDialog.ShowError(e.Exception)
            ' Keeps the application running after the error is shown.
            e.ExitApplication = False
        End Sub

    End Class

End Namespace
