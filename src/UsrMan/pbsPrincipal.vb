Namespace UsrMan
    ''' <summary>Sign-in against pbs_USERS (SHA-256 of the password).</summary>
    Public Class pbsPrincipal
        ''' <summary>
        ''' Signs the user in when the password matches; otherwise reason says why
        ''' ("Please enter your user code", "Unknown user", "Wrong password") and nobody is signed in.
        ''' </summary>
        Public Shared Function Login(userCode As String, password As String, Optional ByRef reason As String = "") As Boolean
            ' Any previous user is signed out first, so every failed attempt leaves nobody signed
            ' in.
            Logout()
            reason = ""
            ' A code that is empty or only whitespace is refused without a query.
            If String.IsNullOrWhiteSpace(userCode) Then
                reason = "Please enter your user code"
                Return False
            End If
            ' The code is trimmed for the lookup and wherever it is stored, so " AB01 " signs in
            ' as "AB01".
            Dim t = Helper.ConnectionFactory.GetTable("SELECT password_hash, role_id, never_login FROM pbs_USERS WHERE user_code = @p0", userCode.Trim)
            If t.Rows.Count = 0 Then
                reason = "Unknown user"
            ElseIf CStr(t.Rows(0)("password_hash")) <> HashPassword(password) Then
                reason = "Wrong password"
            Else
                ' The identity name is the trimmed code, and the user's role_id becomes its only
                ' role.
                Csla.ApplicationContext.User = New System.Security.Principal.GenericPrincipal(New System.Security.Principal.GenericIdentity(userCode.Trim, "Phoebus"), {CStr(t.Rows(0)("role_id"))})
                Helper.Context.pbsContext.CurrentUserCode = userCode.Trim
                ' never_login is copied to the context; ChangePassword clears it.
                Helper.Context.pbsContext.IsNeverLogin = CBool(t.Rows(0)("never_login"))
            End If
            ' Success exactly when no branch set a reason.
            Return reason = ""
        End Function

        Public Shared Sub Logout()
            ' An identity with an empty name and no roles.
            Csla.ApplicationContext.User = New System.Security.Principal.GenericPrincipal(New System.Security.Principal.GenericIdentity(""), {})
            Helper.Context.pbsContext.CurrentUserCode = ""
            Helper.Context.pbsContext.IsNeverLogin = False
        End Sub

        Public Shared Function HashPassword(password As String) As String
            Using sha = System.Security.Cryptography.SHA256.Create()
                ' A null password hashes as empty; each of the 32 digest bytes becomes two
                ' lowercase hex digits, e.g. 10 as "0a", giving 64 characters.
                Return String.Concat(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(If(password, ""))).Select(Function(b) b.ToString("x2")))
            End Using
        End Function

        Public Shared Sub ChangePassword(userCode As String, oldPassword As String, newPassword As String)
            ' The old hash is part of the WHERE, so a wrong old password or an unknown user
            ' matches no row and nothing changes; a match also stamps pwd_changed and clears
            ' never_login.
            If Helper.ConnectionFactory.ExecuteNonQuery("UPDATE pbs_USERS SET password_hash = @p2, pwd_changed = now(), never_login = false WHERE user_code = @p0 AND password_hash = @p1",
                    userCode, HashPassword(oldPassword), HashPassword(newPassword)) = 0 Then
                Helper.ExceptionThower.BusinessRuleStop("Wrong password")
            End If
            ' Keeps the signed-in user's context flag in step with the row just updated.
            If userCode = Helper.Context.pbsContext.CurrentUserCode Then Helper.Context.pbsContext.IsNeverLogin = False
        End Sub
    End Class

    Public Class Permission
        ''' <summary>True when the current user's role is an administrator role or holds the key.</summary>
        Public Shared Function isPermited(command As String) As Boolean
            ' With nobody signed in, the answer is False without a query.
            If String.IsNullOrEmpty(Helper.Context.pbsContext.CurrentUserCode) Then Return False
            ' Admin roles pass for any key; a user without a row or a role yields Nothing, which
            ' becomes False, and a null command is looked up as "".
            Return CBool(If(Helper.ConnectionFactory.ExecuteScalar("SELECT r.is_admin OR EXISTS (SELECT 1 FROM pbs_ROLE_PERMS p WHERE p.role_id = r.role_id AND p.perm_key = @p1) " &
                "FROM pbs_USERS u JOIN pbs_ROLES r ON r.role_id = u.role_id WHERE u.user_code = @p0", Helper.Context.pbsContext.CurrentUserCode, If(command, "")), False))
        End Function
    End Class

    ''' <summary>Nothing to register: the user module has no services of its own.</summary>
    Public Class ModuleInitializer
        Public Shared Sub Register()
        End Sub
    End Class

    Public Class PasswordRules
        Public Property ChangePasswordInTheFirstLogin As Boolean
        Public Property MaximumPasswordAge As String

        Public Shared Function GetPasswordRules() As PasswordRules
            ' Setting values with fallbacks "Y" and "0"; only an exact "Y" enables the first-login
            ' rule, so "y" gives False.
            Return New PasswordRules With {
                .ChangePasswordInTheFirstLogin = BO.DBO.InstalValue("PasswordRules.ChangePasswordInTheFirstLogin", "Y") = "Y",
                .MaximumPasswordAge = BO.DBO.InstalValue("PasswordRules.MaximumPasswordAge", "0")}
        End Function
    End Class

    ''' <summary>A user (pbs_USERS).</summary>
    Public Class ODInfo
        Public Property Lang As String = ""
        Public Property EmplCode As String = ""
        Public Property Email As String = ""
        Public Property NeverLogin As Boolean
        Public Property DefaultDashboard As String = ""
        Public Property RoleId As String = ""
    End Class

    Public Class ODInfoList
        ''' <summary>The user of that code; an empty ODInfo when nobody or an unknown user is given.</summary>
        Public Shared Function GetODInfo(userCode As String) As ODInfo
            Dim info As New ODInfo
            ' Nothing or "" returns the empty info without a query.
            If String.IsNullOrEmpty(userCode) Then Return info
            For Each r As DataRow In Helper.ConnectionFactory.GetTable("SELECT lang, empl_code, email, never_login, default_dashboard, role_id FROM pbs_USERS WHERE user_code = @p0", userCode).Rows
                ' A found row replaces the empty info; with no row, the empty one is returned
                ' unchanged.
                info = New ODInfo With {.Lang = CStr(r(0)), .EmplCode = CStr(r(1)), .Email = CStr(r(2)), .NeverLogin = CBool(r(3)), .DefaultDashboard = CStr(r(4)), .RoleId = CStr(r(5))}
            Next
            Return info
        End Function
    End Class

    ''' <summary>A role (pbs_ROLES).</summary>
    Public Class OGInfo
        Public Property DefaultDashboard As String = ""
    End Class

    Public Class OGInfoList
        Public Shared Function GetOGInfo(roleId As String) As OGInfo
            ' A Nothing result becomes "", and a null roleId is looked up as "".
            Return New OGInfo With {.DefaultDashboard = If(CStr(Helper.ConnectionFactory.ExecuteScalar("SELECT default_dashboard FROM pbs_ROLES WHERE role_id = @p0", If(roleId, ""))), "")}
        End Function
    End Class
End Namespace

Namespace UsrMan.Rules
    Public Class AuthorizationRules
        Public Shared Function IsPermited(objectName As String, s As String) As Boolean
            ' Only objectName is used as the permission key.
            Return Permission.isPermited(objectName)
        End Function
    End Class
End Namespace
