Partial Public Class Phoebus

    ' Tree expand/collapse replay flags (see TreeView_BeforeExpand) and the closing handler
    ' passed to a command launched from PhoebusSystem.
    Private expandFlag As Boolean
    Private expandManualFlag As Boolean
    Private _exitCalledBack As FormClosingEventHandler

    Private WithEvents _inboxTimer As System.Windows.Forms.Timer
    Private _inboxCount As Integer

#Region " Status "
    ''' <summary>
    ''' The status shows the first line; the whole text is kept in the Tag for txtStatus_Click.
    ''' </summary>
    Private Sub SetStatus(text As String, Optional details As String = Nothing)
        If text Is Nothing Then text = String.Empty
        txtStatus.Text = text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault
        txtStatus.Tag = If(details, text)
    End Sub

    Private Shared Function FormatMsg(pFormatString As String, params() As Object) As String
        If params Is Nothing OrElse params.Length = 0 Then Return pFormatString
        Return String.Format(pFormatString, params)
    End Function

    Public Sub DisplayMsg(pFormatString As String, ParamArray params() As Object)
        Dim msg As String = FormatMsg(pFormatString, params)
        SetStatus(msg)
        If BO.SettingsProvider.PopupStatus Then UI.ConfirmDialog.Confirm(msg)
    End Sub

    Public Sub DisplayWarning(pFormatString As String, ParamArray params() As Object)
        Dim msg As String = FormatMsg(pFormatString, params)
        SetStatus(msg)
        WarningDialog.Warn(msg)
    End Sub

    ''' <summary>
    ''' AlertService.ShowError ends here (Phoebus.ShowError), so this must not call the alert service.
    ''' </summary>
    Public Sub DisplayException(ex As Exception)
        Helper.TextLogger.Log(ex)
        Dim details As String = String.Empty
        Helper.Extensions.Exceptions.Dump(ex, details)
        SetStatus(ex.Message, details)
        UI.ConfirmDialog.ShowError(ex)
    End Sub
#End Region

#Region " Inbox "
    ''' <summary>
    ''' MakeUpPhoebus runs again on Reload and language changes: the timer is made only once, but
    ''' the count is taken each time so the relabelled Inbox item shows it at once.
    ''' </summary>
    Private Sub InitiateInboxCheckingTimer()
        If _inboxTimer Is Nothing Then
            _inboxTimer = New System.Windows.Forms.Timer(components) With {.Interval = 60000}
            _inboxTimer.Start()
        End If
        CheckInbox()
    End Sub

    Private Sub _inboxTimer_Tick(sender As Object, e As EventArgs) Handles _inboxTimer.Tick
        CheckInbox()
    End Sub

    ''' <summary>
    ''' The status is written only when there are pending tasks and their count changed, so it does
    ''' not hide other messages (such as the start's) every minute. Errors are only logged.
    ''' </summary>
    Private Sub CheckInbox()
        Try
            Dim n As Integer = UI.WFTQUI.GetTasks(Helper.Context.pbsContext.CurrentUserCode, "PEN").Rows.Count
            Inbox.Text = String.Format("{0} ({1})", Helper.SatResourceProxy.ResStr("Inbox"), n)
            If n <> _inboxCount AndAlso n > 0 Then
                SetStatus(String.Format(Helper.SatResourceProxy.ResStr("You have {0} pending task(s)"), n))
            End If
            _inboxCount = n
        Catch ex As Exception
            Helper.TextLogger.Log(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Switches label translation on the current part, as the debugmode command does.
    ''' </summary>
    Private Sub TranslateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TranslateToolStripMenuItem.Click
        LaunchCmd("debugmode", Nothing, Nothing)
    End Sub

End Class
