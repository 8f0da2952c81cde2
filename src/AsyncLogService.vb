' Writes log entries through pbs.BO.ALOG.Log, either on the caller's thread or on a new thread for
' each call. The asynchronous overloads pack their arguments into an anonymous object. LogObj or
' LogMsg then read those members back by late binding on the new thread.
Imports pbs.Helper.DataServices
Imports pbs.Helper.Params
Imports pbs.BO.ALOG

Public Class AsyncLogService
    Implements ILogService

    Public Sub LogAsync(source As Object, pActivity As String, Optional DTB As String = "") Implements ILogService.LogAsync
        Dim starter As New System.Threading.ParameterizedThreadStart(AddressOf LogObj)
        ' Member names here must match those read in LogObj. A mismatch fails only at run time and
        ' is swallowed there, so the entry is silently lost.
        Dim runner = New With {.obj = source, .activity = pActivity, .dtb = DTB}

        ' Threads are foreground by default, so unfinished writes keep the process alive, and
        ' entries from separate calls have no set order.
        Dim thr As New Threading.Thread(starter)
        thr.Start(runner)
    End Sub

    Public Sub LogAsync(LogType As String, logKey As String, Msg As String, pActivity As String) Implements ILogService.LogAsync
        Dim starter As New System.Threading.ParameterizedThreadStart(AddressOf LogMsg)
        Dim runner = New With {.logtype = LogType, .logkey = logKey, .msg = Msg, .activity = pActivity}

        Dim thr As New Threading.Thread(starter)
        thr.Start(runner)
    End Sub
    Sub LogObj(bag As Object)
        ' Errors are discarded because an exception escaping a worker thread would end the
        ' process.
        Try
            Dim obj = bag.obj
            Dim activity As String = bag.activity
            Dim dtb As String = bag.dtb
            pbs.BO.ALOG.Log(obj, activity, dtb, Nothing)
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Sub LogMsg(bag As Object)
        Try
            Dim logtype As String = bag.logtype
            Dim logkey As String = bag.logkey
            Dim msg As String = bag.msg
            Dim activity As String = bag.activity
            pbs.BO.ALOG.Log(logtype, logkey, msg, activity)
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    Public Sub Log(source As Object, pActivity As String, Optional DTB As String = "") Implements ILogService.Log
        pbs.BO.ALOG.Log(source, pActivity, DTB, Nothing)
    End Sub

    Public Sub Log(LogType As String, logKey As String, Msg As String, pActivity As String) Implements ILogService.Log
        pbs.BO.ALOG.Log(LogType, logKey, Msg, pActivity)
    End Sub
End Class
