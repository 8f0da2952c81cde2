<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test fixture: the TEST connection with a freshly installed schema, and a timer that answers the
''' dialogs the code under test shows.
''' </summary>
Public Module TestDb

    ''' <summary>
    ''' Empties the test database, installs the program's tables through DBO (which adds ADMIN) and
    ''' forgets the signed-in user, the entity and the caches.
    ''' </summary>
    Public Sub Reset()
        If String.IsNullOrEmpty(Environment.GetEnvironmentVariable("XDG_DATA_HOME")) Then
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", IO.Path.Combine(IO.Path.GetTempPath(), "pbs-tests"))
        End If
        pbs.Helper.Connections._forceConnectionCode = "TEST"
        Exec("DROP SCHEMA public CASCADE; CREATE SCHEMA public")
        pbs.BO.DBO.VerifyingAndRepair_All_DBOs()
        pbs.UsrMan.pbsPrincipal.Logout()
        pbs.Helper.Context.pbsContext.CurrentUserCode = String.Empty
        pbs.Helper.Context.pbsContext.CurrentBECode = "***"
        pbs.Helper.Context.pbsContext.CurrentLDG = String.Empty
        pbs.Helper.Context.pbsContext.CurrentLanguage = "en"
        pbs.BO.PS.VOCAs.InvalidateCache()
        pbs.BO.PBFInfoList.InvalidateCache()
        pbs.BO.Gadget.DBLInfoList.InvalidateCache()
    End Sub

    Public Function LoginAdmin() As Boolean
        Return pbs.UsrMan.pbsPrincipal.Login("ADMIN", String.Empty)
    End Function

    Public Function Exec(sql As String, ParamArray values() As Object) As Integer
        Return pbs.Helper.ConnectionFactory.ExecuteNonQuery(sql, values)
    End Function

    ''' <summary>
    ''' While the result is not disposed, every modal form that opens is passed to fill (if any) and
    ''' then, unless fill gave it a result, closed with the given one.
    ''' </summary>
    Public Function AutoClose(result As DialogResult, Optional fill As Action(Of Form) = Nothing) As IDisposable
        Return New DialogCloser(result, fill)
    End Function

    Private Class DialogCloser
        Implements IDisposable

        Private ReadOnly _timer As New Timer With {.Interval = 50}

        Public Sub New(result As DialogResult, fill As Action(Of Form))
            AddHandler _timer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f.Modal AndAlso f.Visible Then
                            fill?.Invoke(f)
                            If Not f.IsDisposed AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then f.DialogResult = result
                        End If
                    Next
                End Sub
            _timer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Stop()
            _timer.Dispose()
        End Sub
    End Class

End Module
