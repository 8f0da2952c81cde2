''' <summary>
''' Checks the user-management and business-object layers against a test database. It covers sign-in
''' through pbsPrincipal and the login dialog, first-install creation and later repair of tables,
''' permissions by role, settings saved to and reloaded from the settings file, switching entity and
''' ledger, and password age and rules. xUnit makes a new instance for every Fact, so the
''' constructor resets the database before each test, and several tests then sign in as ADMIN
''' through TestDb.LoginAdmin. Shared static state that a test changes, such as the settings file
''' and the integrity flag, is put back at the end of that test.
''' </summary>
Public Class BoCoreTests

    ''' <summary>
    ''' Runs before every test, so each test starts from the reset database and not from rows or
    ''' sign-ins left by an earlier test.
    ''' </summary>
    Public Sub New()
        TestDb.Reset()
    End Sub

    Private Shared Sub AddUser(code As String, password As String, role As String)
        ' Stores the hash from pbsPrincipal.HashPassword rather than the plain text, as Login and
        ' the first-install check expect.
        TestDb.Exec("INSERT INTO pbs_USERS (user_code, password_hash, role_id) VALUES (@p0, @p1, @p2)", code, UsrMan.pbsPrincipal.HashPassword(password), role)
    End Sub

    <Fact>
    Public Sub LoginGoodWrongAndUnknown()
        AddUser("U1", "pw", "R1")
        Dim reason As String = Nothing
        Assert.True(UsrMan.pbsPrincipal.Login("U1", "pw", reason))
        Assert.Equal("", reason)
        Assert.True(Csla.ApplicationContext.User.Identity.IsAuthenticated)
        Assert.Equal("U1", Csla.ApplicationContext.User.Identity.Name)
        Assert.Equal("U1", pbsContext.CurrentUserCode)

        ' A failed login also signs out the user who was signed in: after U1's good login, a wrong
        ' password leaves an unauthenticated user and an empty CurrentUserCode.
        Assert.False(UsrMan.pbsPrincipal.Login("U1", "bad", reason))
        Assert.Equal("Wrong password", reason)
        Assert.False(Csla.ApplicationContext.User.Identity.IsAuthenticated)
        Assert.Equal("", pbsContext.CurrentUserCode)
        Assert.False(UsrMan.pbsPrincipal.Login("NOBODY", "pw", reason))
        Assert.Equal("Unknown user", reason)
    End Sub

    <Fact>
    Public Sub LoginFormSaysWhyThenSignsIn()
        Dim messages As New List(Of String)
        ' Each round clicks OK once with a wrong password and records the message. An empty code,
        ' an unknown code and a known code give three different messages, in that order.
        For Each typed In {"", "NOBODY", "ADMIN"}
            Using TestDb.AutoClose(DialogResult.Cancel, Sub(f)
                                                            Dim lf = DirectCast(f, UsrMan.LoginForm)
                                                            lf.txtUserCode.Text = typed
                                                            lf.txtPassword.Text = "wrong"
                                                            lf.btnOK.PerformClick()
                                                            messages.Add(lf.lblMessage.Text)
                                                        End Sub)
                Using dlg As New UsrMan.LoginForm
                    ' The failed click does not close the dialog, so it ends with Cancel.
                    Assert.Equal(DialogResult.Cancel, dlg.ShowDialog())
                End Using
            End Using
        Next
        Assert.Equal({"Please enter your user code", "Unknown user", "Wrong password"}, messages)

        Dim result As DialogResult
        Using TestDb.AutoClose(DialogResult.Cancel, Sub(f)
                                                        Dim lf = DirectCast(f, UsrMan.LoginForm)
                                                        ' The password box is left empty, and ADMIN's login
                                                        ' succeeds. The result is read inside the callback,
                                                        ' while the dialog is still shown.
                                                        lf.txtUserCode.Text = "ADMIN"
                                                        lf.btnOK.PerformClick()
                                                        result = lf.DialogResult
                                                    End Sub)
            Using dlg As New UsrMan.LoginForm
                dlg.ShowDialog()
            End Using
        End Using
        Assert.Equal(DialogResult.OK, result)
        Assert.True(Csla.ApplicationContext.User.Identity.IsAuthenticated)
        ' A login alone does not clear ADMIN's never-login flag; PasswordAgeAndRules shows that
        ' ChangePassword does.
        Assert.True(pbsContext.IsNeverLogin)
    End Sub

    <Fact>
    Public Sub FirstInstall_SignInTablesBeforeTheLogin_TheRestOnlyThroughTheFullVerifyOrTheFlag()
        ' Recreating the public schema empties the PostgreSQL database, as on a first install.
        TestDb.Exec("DROP SCHEMA public CASCADE; CREATE SCHEMA public")
        Assert.False(BO.DB.DatabaseHelpers.UserTableExists)
        Dim msg As String = Nothing
        BO.DBO.CheckAndRepairDatabase(msg)
        ' With no user table, only the four sign-in tables and ADMIN are created, and msg reports
        ' both on two lines; pbs_RFMSC is left for later.
        Assert.Equal("Tables created: pbs_USERS, pbs_ROLES, pbs_ALOG, pbs_UTR" & Environment.NewLine & "User ADMIN created with an empty password", msg)
        Assert.False(BO.DB.DatabaseHelpers.TableExists("pbs_RFMSC"))
        Dim users = Helper.ConnectionFactory.GetTable("SELECT u.user_code, u.password_hash, u.never_login, r.is_admin FROM pbs_USERS u JOIN pbs_ROLES r ON r.role_id = u.role_id")
        Assert.Equal(1, users.Rows.Count)
        Assert.Equal("ADMIN", users.Rows(0)(0))
        Assert.Equal(UsrMan.pbsPrincipal.HashPassword(""), users.Rows(0)(1))
        ' ADMIN must both be flagged never_login and belong to a role with is_admin set.
        Assert.True(CBool(users.Rows(0)(2)) AndAlso CBool(users.Rows(0)(3)))

        ' A database with the user table gets nothing before the login, and from the entity check only while the flag is set.
        BO.DBO.CheckAndRepairDatabase(msg)
        Assert.Equal("", msg)
        ' Without the integrity flag, the entity check leaves the missing pbs_RFMSC table alone.
        ' The full verify creates it and lists only the tables it created, so a second run reports
        ' the database up to date and ADMIN is not added twice.
        BO.DBO.VerifyAndRepair_CurrentEntity()
        Assert.False(BO.DB.DatabaseHelpers.TableExists("pbs_RFMSC"))
        msg = BO.DBO.VerifyingAndRepair_All_DBOs()
        Assert.Contains("pbs_RFMSC", msg)
        Assert.DoesNotContain("pbs_USERS", msg)
        Assert.Equal("Database is up to date", BO.DBO.VerifyingAndRepair_All_DBOs())
        Assert.Equal(1L, Helper.ConnectionFactory.ExecuteScalar("SELECT count(*) FROM pbs_USERS"))
        TestDb.Exec("DROP TABLE pbs_RFMSC")
        ' The flag is shared static state, so Finally resets it; otherwise later tests would run
        ' the entity check with repairs switched on.
        BO.SettingsProvider._Check_Integrity_On_Start = True
        Try
            BO.DBO.VerifyAndRepair_CurrentEntity()
        Finally
            BO.SettingsProvider._Check_Integrity_On_Start = False
        End Try
        Assert.True(BO.DB.DatabaseHelpers.TableExists("pbs_RFMSC"))
    End Sub

    <Fact>
    Public Sub PermissionAnswers()
        ' Before anyone signs in, the permission is refused.
        Assert.False(UsrMan.Permission.isPermited("pbs.BO.LA"))

        TestDb.LoginAdmin()
        Assert.True(UsrMan.Permission.isPermited("pbs.BO.LA"))
        Assert.True(UsrMan.Rules.AuthorizationRules.IsPermited("pbs.BO.UploadMyTranslation", ""))

        TestDb.Exec("INSERT INTO pbs_ROLES (role_id) VALUES ('R1')")
        TestDb.Exec("INSERT INTO pbs_ROLE_PERMS (role_id, perm_key) VALUES ('R1', 'pbs.BO.LA')")
        AddUser("U1", "", "R1")
        ' Signing in as U1 replaces ADMIN. R1 grants only pbs.BO.LA, so pbs.BO.FA and the
        ' UploadMyTranslation rule are refused.
        UsrMan.pbsPrincipal.Login("U1", "")
        Assert.True(UsrMan.Permission.isPermited("pbs.BO.LA"))
        Assert.False(UsrMan.Permission.isPermited("pbs.BO.FA"))
        Assert.False(UsrMan.Rules.AuthorizationRules.IsPermited("pbs.BO.UploadMyTranslation", ""))
    End Sub

    <Fact>
    Public Sub SettingsKeptAcrossSaveAndNewRead()
        Dim font As New Font("Arial", 12, FontStyle.Bold)
        Try
            BO.SettingsProvider.CaptionFont = font
            BO.SettingsProvider.XLSX = True
            BO.SettingsProvider._ShowWarning = False
            BO.SettingsProvider._ActionBarSize = 3
            BO.SettingsProvider._Help_Size_Width = "640"
            BO.SettingsProvider.Save_RF_Settings()
            ' Changing the in-memory values after saving means the asserts below prove that
            ' LoadSettings read them back from the file.
            BO.SettingsProvider.XLSX = False
            BO.SettingsProvider.CaptionFont = Nothing

            BO.SettingsProvider.LoadSettings()
            Assert.True(BO.SettingsProvider.XLSX)
            Assert.False(BO.SettingsProvider._ShowWarning)
            Assert.Equal(3, BO.SettingsProvider._ActionBarSize)
            Assert.Equal("640", BO.SettingsProvider._Help_Size_Width)
            Assert.Equal(font.Name, BO.SettingsProvider.CaptionFont.Name)
            Assert.Equal(12.0F, BO.SettingsProvider.CaptionFont.Size)
            Assert.True(BO.SettingsProvider.CaptionFont.Bold)
        Finally
            ' Deleting the file and loading again brings back the defaults (warning on, XLSX off,
            ' language EN) for the tests that follow.
            IO.File.Delete(BO.SettingsProvider.SettingsFile)
            BO.SettingsProvider.LoadSettings()
        End Try
        Assert.True(BO.SettingsProvider._ShowWarning)
        Assert.False(BO.SettingsProvider.XLSX)
        Assert.Equal("EN", BO.SettingsProvider._DefaultLanguage)
    End Sub

    <Fact>
    Public Sub ChangeDBAndTheDefaultEntity()
        TestDb.LoginAdmin()
        TestDb.Exec("INSERT INTO pbs_DB (db_code, descriptn, home_db) VALUES ('E1', 'Entity one', 'HOME1'), ('E2', 'Entity two', '')")
        TestDb.Exec("INSERT INTO pbs_LDG (db_code, ldg_code) VALUES ('E1', 'L2'), ('E1', 'L1'), ('E2', 'L9')")
        ' With no default entity stored yet, the code is empty.
        Assert.Equal("", BO.CD.GetMyDefaultDatabaseCode())

        ' L1 becomes the ledger even though L2 was inserted first, and the entity's HomeDB is read
        ' back from pbs_DB.
        Assert.Contains("Entity one", BO.CD.ChangeDB("E1", True, True))
        Assert.Equal("E1", pbsContext.CurrentBECode)
        Assert.Equal("L1", pbsContext.CurrentLDG)
        Assert.Equal("E1", BO.CD.GetMyDefaultDatabaseCode())
        Assert.Equal("HOME1", BO.PS.DBInfoList.GetDBInfo("E1").HomeDB)

        ' With both flags false, the entity changes but the stored default stays E1.
        BO.CD.ChangeDB("E2", False, False)
        Assert.Equal("E2", pbsContext.CurrentBECode)
        Assert.Equal("E1", BO.CD.GetMyDefaultDatabaseCode())
        ' An unknown entity code throws and leaves the current entity as it was.
        Assert.Throws(Of ApplicationException)(Function() BO.CD.ChangeDB("NOPE", True, True))
        Assert.Equal("E2", pbsContext.CurrentBECode)

        BO.CD.ChangeDB("E1", False, False)
        ' SwitchLedger accepts an "entity-ledger" pair or a bare ledger code of the current
        ' entity. A ledger of another entity is refused in both forms, and the current ledger
        ' stays.
        BO.LA.BD.SwitchLedger("E1-L2")
        Assert.Equal("L2", pbsContext.CurrentLDG)
        BO.LA.BD.SwitchLedger("L1")
        Assert.Equal("L1", pbsContext.CurrentLDG)
        Assert.Throws(Of ApplicationException)(Sub() BO.LA.BD.SwitchLedger("L9"))
        Assert.Throws(Of ApplicationException)(Sub() BO.LA.BD.SwitchLedger("E2-L9"))
        Assert.Equal("L1", pbsContext.CurrentLDG)
    End Sub

    <Fact>
    Public Sub PasswordAgeAndRules()
        TestDb.LoginAdmin()
        ' Moving pwd_changed back 10 days and 1 hour gives an age of 10, so the extra hour does
        ' not count as a day.
        TestDb.Exec("UPDATE pbs_USERS SET pwd_changed = localtimestamp - interval '10 days 1 hour' WHERE user_code = 'ADMIN'")
        Assert.Equal(10, BO.PS.UTR.GetPasswordAge())
        Assert.True(UsrMan.PasswordRules.GetPasswordRules.ChangePasswordInTheFirstLogin)
        Assert.Equal("0", UsrMan.PasswordRules.GetPasswordRules.MaximumPasswordAge)
        ' With no pbs_INSTAL rows, the rules fall back to change-on-first-login and a maximum age
        ' of "0". The inserted rows override both, and GetPasswordRules picks them up at once.
        TestDb.Exec("INSERT INTO pbs_INSTAL VALUES ('PasswordRules.ChangePasswordInTheFirstLogin', 'N'), ('PasswordRules.MaximumPasswordAge', '30')")
        Assert.False(UsrMan.PasswordRules.GetPasswordRules.ChangePasswordInTheFirstLogin)
        Assert.Equal("30", UsrMan.PasswordRules.GetPasswordRules.MaximumPasswordAge)

        ' A wrong old password throws. The right one (empty) sets the new password, resets the age
        ' to 0 and clears the never-login flag.
        Assert.Throws(Of ApplicationException)(Sub() UsrMan.pbsPrincipal.ChangePassword("ADMIN", "bad", "new"))
        UsrMan.pbsPrincipal.ChangePassword("ADMIN", "", "new")
        Assert.Equal(0, BO.PS.UTR.GetPasswordAge())
        Assert.False(pbsContext.IsNeverLogin)
        Assert.True(UsrMan.pbsPrincipal.Login("ADMIN", "new"))
    End Sub
End Class
