Namespace BO
    ''' <summary>
    ''' Installs and repairs the program's tables: every CREATE TABLE of the embedded Schema.sql whose
    ''' table is missing is run. A new user table gets the ADMIN user (empty password) and role.
    ''' </summary>
    Public Class DBO
        ''' <summary>Before the login: a database without the user table gets what signing in needs; any other gets nothing.</summary>
        Public Shared Sub CheckAndRepairDatabase(ByRef msg As String)
            msg = If(DB.DatabaseHelpers.UserTableExists, "", RepairTables(False, "pbs_USERS", "pbs_ROLES", "pbs_UTR", "pbs_ALOG"))
        End Sub

        Public Shared Function VerifyingAndRepair_All_DBOs() As String
            Dim msg = RepairTables(False)
            Return If(msg = "", "Database is up to date", msg)
        End Function

        ''' <summary>Creates the missing tables only while SettingsProvider._Check_Integrity_On_Start is set; else logs them.</summary>
        Public Shared Sub VerifyAndRepair_CurrentEntity()
            Dim msg = RepairTables(Not SettingsProvider._Check_Integrity_On_Start)
            If msg <> "" Then Helper.TextLogger.Log(msg)
        End Sub

        ''' <summary>Creates the missing tables (only those named, when any are), or with listOnly just names them.</summary>
        Private Shared Function RepairTables(listOnly As Boolean, ParamArray only() As String) As String
            Dim sql As String
            Using s = GetType(DBO).Assembly.GetManifestResourceStream("pbs.BO.Schema.sql"), r As New IO.StreamReader(s)
                sql = r.ReadToEnd
            End Using
            Dim created As New List(Of String)
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(sql, "^\s*CREATE TABLE\s+(\w+)[\s\S]*?;\s*$", Text.RegularExpressions.RegexOptions.Multiline)
                Dim table = m.Groups(1).Value
                If (only.Length = 0 OrElse only.Contains(table)) AndAlso Not DB.DatabaseHelpers.TableExists(table) Then
                    If Not listOnly Then Helper.ConnectionFactory.ExecuteNonQuery(m.Value.Trim)
                    created.Add(table)
                End If
            Next
            If listOnly Then Return If(created.Count = 0, "", "Tables missing: " & String.Join(", ", created))
            If created.Contains("pbs_USERS") Then
                Helper.ConnectionFactory.ExecuteNonQuery("INSERT INTO pbs_ROLES (role_id, is_admin) VALUES (@p0, true) ON CONFLICT (role_id) DO NOTHING", "ADMIN")
                Helper.ConnectionFactory.ExecuteNonQuery("INSERT INTO pbs_USERS (user_code, password_hash, role_id, never_login) VALUES (@p0, @p1, @p0, true)", "ADMIN", UsrMan.pbsPrincipal.HashPassword(""))
            End If
            If created.Count = 0 Then Return ""
            Return "Tables created: " & String.Join(", ", created) & If(created.Contains("pbs_USERS"), Environment.NewLine & "User ADMIN created with an empty password", "")
        End Function

        ''' <summary>A value of pbs_INSTAL, or def when the key is missing or empty.</summary>
        Friend Shared Function InstalValue(key As String, def As String) As String
            Dim v As String = New Helper.ConfigService.INSTALRepository().LoadFromRepository(key, False)
            Return If(v = String.Empty, def, v)
        End Function
    End Class

    ''' <summary>The action log (pbs_ALOG).</summary>
    Public Class ALOG
        Public Shared Sub Log(LogType As String, logKey As String, Msg As String, pActivity As String)
            Write(LogType, logKey, Msg, pActivity, "")
        End Sub

        Public Shared Sub Log(source As Object, pActivity As String, DTB As String, extra As Object)
            Write(If(source Is Nothing, "", Left(source.GetType.Name, 30)), "", If(source Is Nothing, "", source.ToString), pActivity, DTB)
        End Sub

        Private Shared Sub Write(logType As String, logKey As String, msg As String, activity As String, dtb As String)
            If String.IsNullOrEmpty(dtb) Then dtb = Helper.Context.pbsContext.CurrentBECode
            Helper.ConnectionFactory.ExecuteNonQuery("INSERT INTO pbs_ALOG (user_code, log_type, log_key, msg, activity, dtb) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                Helper.Context.pbsContext.CurrentUserCode, If(logType, ""), If(logKey, ""), If(msg, ""), If(activity, ""), If(dtb, ""))
        End Sub
    End Class
End Namespace

Namespace BO.DB
    Public Class DatabaseHelpers
        Public Shared ReadOnly Property UserTableExists As Boolean
            Get
                Return TableExists("pbs_USERS")
            End Get
        End Property

        Public Shared Function TableExists(tableName As String) As Boolean
            Return CBool(Helper.ConnectionFactory.ExecuteScalar("SELECT to_regclass(@p0) IS NOT NULL", tableName))
        End Function
    End Class

    Public Class Database
        ''' <summary>The SQL database of the current connection.</summary>
        Public Shared ReadOnly Property DefaultDB As String
            Get
                Return Helper.Context.pbsContext.SQLDatabase
            End Get
        End Property
    End Class

    ''' <summary>The connection service registered at start; connections come from Helper.ConnectionFactory.</summary>
    Public Class DBConnectionStringService
        Implements Helper.DataServices.IDBConnectionService
    End Class
End Namespace
