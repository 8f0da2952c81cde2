Namespace BO.PS
    ''' <summary>User session records (pbs_UTR): LOGIN, ACTIVITY and LOGOUT events.</summary>
    Public Class UTR
        Public Shared Sub WriteLoginEvent(userName As String)
            ' The name given is stored as the user_code of the LOGIN row.
            Write(userName, "LOGIN", "")
        End Sub

        Public Shared Sub WriteActivityEvent(userCode As String, activity As String, s1 As String, s2 As String)
            ' Only activity is stored, as the detail; s1 and s2 are not written.
            Write(userCode, "ACTIVITY", activity)
        End Sub

        Public Shared Sub WriteLogOutEvent()
            ' Reads the user from the session, so it must run before the session's user code is
            ' cleared.
            Write(Helper.Context.pbsContext.CurrentUserCode, "LOGOUT", "")
        End Sub

        Private Shared Sub Write(userCode As String, ev As String, detail As String)
            ' Null user or detail is stored as an empty string, and host records the workstation's
            ' machine name.
            Helper.ConnectionFactory.ExecuteNonQuery("INSERT INTO pbs_UTR (user_code, event, detail, host) VALUES (@p0, @p1, @p2, @p3)",
                If(userCode, ""), ev, If(detail, ""), Environment.MachineName)
        End Sub

        ''' <summary>Whole days since the current user's password was last set.</summary>
        Public Shared Function GetPasswordAge() As Integer
            ' The database computes the age: seconds between localtimestamp and pwd_changed,
            ' divided by 86400 and floored. For example, 36 hours gives 129600 / 86400 = 1.5, so
            ' 1.
            Dim v = Helper.ConnectionFactory.ExecuteScalar("SELECT CAST(floor(EXTRACT(EPOCH FROM localtimestamp - pwd_changed) / 86400) AS integer) FROM pbs_USERS WHERE user_code = @p0", Helper.Context.pbsContext.CurrentUserCode)
            ' When no user row is found the result is Nothing, which gives 0.
            Return If(v Is Nothing, 0, CInt(v))
        End Function
    End Class

    ''' <summary>Module usage of the users (pbs_UMR).</summary>
    Public Class UMR
        Public Shared Sub RegModuleUsage(key As String)
            ' The upsert keeps one row per user and key; registering again only refreshes
            ' reg_time.
            Helper.ConnectionFactory.ExecuteNonQuery("INSERT INTO pbs_UMR (user_code, module_key) VALUES (@p0, @p1) ON CONFLICT (user_code, module_key) DO UPDATE SET reg_time = now()",
                Helper.Context.pbsContext.CurrentUserCode, If(key, ""))
        End Sub

        Public Shared Sub UnRegModuleUsage(key As String)
            Helper.ConnectionFactory.ExecuteNonQuery("DELETE FROM pbs_UMR WHERE user_code = @p0 AND module_key = @p1", Helper.Context.pbsContext.CurrentUserCode, If(key, ""))
        End Sub

        Public Shared Sub ClearMyModuleUsage()
            ' Removes every module row of the current user, unlike UnRegModuleUsage, which removes
            ' a single key.
            Helper.ConnectionFactory.ExecuteNonQuery("DELETE FROM pbs_UMR WHERE user_code = @p0", Helper.Context.pbsContext.CurrentUserCode)
        End Sub
    End Class

    ''' <summary>The vocabulary (pbs_VOCA): texts by key and language, cached per language.</summary>
    Public Class VOCAs
        ''' <summary>
        ''' Outer key is the language; each inner dictionary maps voca_key to text and is loaded
        ''' whole on the first request for that language.
        ''' </summary>
        Private Shared ReadOnly _cache As New Dictionary(Of String, Dictionary(Of String, String))

        Public Shared Function GetText(key As String, lang As String) As String
            Dim texts As Dictionary(Of String, String) = Nothing
            ' The load runs inside the lock, so two threads cannot both load the same language.
            SyncLock _cache
                If Not _cache.TryGetValue(lang, texts) Then
                    texts = New Dictionary(Of String, String)
                    For Each r As DataRow In Helper.ConnectionFactory.GetTable("SELECT voca_key, voca_text FROM pbs_VOCA WHERE lang = @p0", lang).Rows
                        texts(CStr(r(0))) = CStr(r(1))
                    Next
                    _cache(lang) = texts
                End If
            End SyncLock
            Dim text As String = Nothing
            texts.TryGetValue(key, text)
            ' A key missing for that language gives Nothing, not an empty string.
            Return text
        End Function

        Public Shared Sub SetText(key As String, lang As String, text As String)
            ' The database is written first; the cache is patched only for a language already
            ' loaded, since an unloaded one reads the new text on its first load.
            Helper.ConnectionFactory.ExecuteNonQuery("INSERT INTO pbs_VOCA (voca_key, lang, voca_text) VALUES (@p0, @p1, @p2) ON CONFLICT (voca_key, lang) DO UPDATE SET voca_text = @p2", key, lang, text)
            SyncLock _cache
                If _cache.ContainsKey(lang) Then _cache(lang)(key) = text
            End SyncLock
        End Sub

        Public Shared Sub InvalidateCache()
            SyncLock _cache
                _cache.Clear()
            End SyncLock
        End Sub
    End Class

    ''' <summary>A business entity (pbs_DB).</summary>
    Public Class DBInfo
        Public Property HomeDB As String = ""

        ''' <summary>Sets the thread cultures and the vocabulary language; empty strings give en-US / "en".</summary>
        Public Sub ChangeUILanguageCulture(culture As String, uiLanguage As String)
            ' An unknown culture name makes the CultureInfo constructor throw
            ' CultureNotFoundException before anything is changed.
            Dim ci As New Globalization.CultureInfo(If(String.IsNullOrEmpty(culture), "en-US", culture))
            Threading.Thread.CurrentThread.CurrentUICulture = ci
            Threading.Thread.CurrentThread.CurrentCulture = ci
            Helper.Context.pbsContext.CurrentLanguage = If(String.IsNullOrEmpty(uiLanguage), "en", uiLanguage)
        End Sub
    End Class

    Public Class DBInfoList
        ''' <summary>The entity of that code; an empty DBInfo for "***", "" or an unknown code.</summary>
        Public Shared Function GetDBInfo(beCode As String) As DBInfo
            Dim info As New DBInfo
            ' "***" is the value pbsContext.CurrentBECode starts with, so no query is made while
            ' no entity is current.
            If String.IsNullOrEmpty(beCode) OrElse beCode = "***" Then Return info
            ' An unknown code gives no row, and HomeDB stays "".
            info.HomeDB = If(CStr(Helper.ConnectionFactory.ExecuteScalar("SELECT home_db FROM pbs_DB WHERE db_code = @p0", beCode)), "")
            Return info
        End Function
    End Class

    Public Class SystemSettings
        Public Property AlwaysCheckNewTemplate As Boolean

        Public Shared Function GetSystemSettings() As SystemSettings
            ' Only an exact "Y" turns this on; a missing key falls back to "N", and "y" gives
            ' False.
            Return New SystemSettings With {.AlwaysCheckNewTemplate = DBO.InstalValue("SystemSettings.AlwaysCheckNewTemplate", "N") = "Y"}
        End Function
    End Class
End Namespace
