''' <summary>The shell's jobs, each through the shell's own code.</summary>
Public Class ShellTests

    ''' <summary>Texts of the dialogs the fixture answered (see Answer).</summary>
    Friend Shared Seen As New List(Of String)

    ''' <summary>Calls a non-public instance member by name and argument count.</summary>
    Friend Shared Function Run(target As Object, name As String, ParamArray args() As Object) As Object
        ' Picks the single non-public instance method with this name and parameter count; Single
        ' throws when none or several match, and Invoke returns Nothing for a Sub.
        Return target.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Single(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(target, args)
    End Function

    Friend Shared Function Texts(c As Control) As String
        ' Recursively joins the control's text with the texts of all its descendants, separated by
        ' spaces, so a Seen entry can be searched with Contains for any label or button text in a
        ' dialog.
        Return c.Text & " " & String.Join(" ", c.Controls.Cast(Of Control).Select(Function(x) Texts(x)))
    End Function

    ''' <summary>Notes every dialog's texts; signs the login dialog in as ADMIN with its own button.</summary>
    Friend Shared Sub Answer(f As Form)
        ' Every dialog is recorded before anything else, the login dialog included.
        Seen.Add(Texts(f))
        Dim l = TryCast(f, pbs.UsrMan.LoginForm)
        If l Is Nothing Then Return
        ' Only the user code is typed; the password box is left as the form shows it, and OK is
        ' clicked so the form's own handler does the sign-in.
        l.txtUserCode.Text = "ADMIN"
        l.btnOK.PerformClick()
    End Sub

    Friend Shared Function Answering(Optional result As DialogResult = DialogResult.OK) As IDisposable
        ' Seen is cleared first, so after a Using Answering() block it holds just the dialogs
        ' opened inside that block, in order.
        Seen.Clear()
        ' Disposing the returned object ends the answering, so the Using scope bounds which
        ' dialogs are handled.
        Return TestDb.AutoClose(result, AddressOf Answer)
    End Function

    ''' <summary>Shows a new main window on a fresh database (prepare runs after the reset); dialogs other than the login get result.</summary>
    Friend Shared Function Start(Optional prepare As Action = Nothing, Optional result As DialogResult = DialogResult.OK) As Phoebus
        TestDb.Reset()
        ' prepare runs between the reset and the creation of the window, so the rows or schema
        ' changes it makes are what the start-up sees.
        prepare?.Invoke()
        Dim p = Main()
        Using Answering(result)
            ' Show runs the start-up inside the answering scope, so the login and any other
            ' start-up dialog are answered and recorded.
            p.Show()
            ' DoEvents runs queued window messages, such as the Shown event, while dialogs are
            ' still being answered.
            Application.DoEvents()
        End Using
        ' The window is returned shown, and the caller must dispose it, as each test does in
        ' Finally.
        Return p
    End Function

    ''' <summary>
    ''' A fresh default instance, as in the program: a change of My.Settings restyles the default
    ''' instance (MySettings.vb), and making one signs the user out.
    ''' </summary>
    Friend Shared Function Main() As Phoebus
        ' My.Forms builds a new default instance when the stored one is disposed, so reading the
        ' property after Dispose yields a fresh window.
        pbs.My.MyProject.Forms.Phoebus.Dispose()
        Return pbs.My.MyProject.Forms.Phoebus
    End Function

    ''' <summary>A fresh main window, not shown, with ADMIN signed in.</summary>
    Friend Shared Function Bare() As Phoebus
        TestDb.Reset()
        Dim p = Main()
        ' The sign-in must follow Main, because the sign-out that comes with a new instance would
        ' undo an earlier one.
        TestDb.LoginAdmin()
        Return p
    End Function

    Friend Shared Sub Cmd(p As Phoebus, command As String)
        Using Answering()
            ' LaunchCmd is the public way in; Route below reaches the non-public CommandRouting
            ' with menu item names such as mnuFlagFR or Exiting.
            p.LaunchCmd(command, Nothing)
        End Using
    End Sub

    Friend Shared Sub Route(p As Phoebus, command As String)
        Using Answering()
            Run(p, "CommandRouting", command)
        End Using
    End Sub

    Friend Shared Sub Key(p As Phoebus, k As Keys)
        Using Answering()
            ' The window itself is passed as the sender, as for a KeyDown handler on the form.
            Run(p, "Phoebus_KeyDown", p, New KeyEventArgs(k))
        End Using
    End Sub

    Friend Shared Function Scalar(sql As String) As Long
        ' CLng lets count(*) results be compared with Long literals whatever numeric type the
        ' provider returns.
        Return CLng(pbs.Helper.ConnectionFactory.ExecuteScalar(sql))
    End Function

    Friend Shared Function Part(shortCut As String) As pbs.UI.UIPart
        ' A fresh argument set is passed each time, and the tabs test gets two distinct parts for
        ' CP this way.
        Return Phoebus.FindUIPart(New pbs.Helper.pbsCmdArgs(shortCut))
    End Function

    Friend Shared Function Names(nodes As TreeNodeCollection) As IEnumerable(Of String)
        ' Node names are the keys the tests check, such as CD or PBF_F1, and these stay the same
        ' in any language.
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Name)
    End Function

    ''' <summary>User BOB, empty password, role R1 holding one permission key.</summary>
    Friend Shared Sub AddBob(perm As String)
        ' Both statements go in one Exec with perm as @p0, and pbs_ROLE_PERMS is filled
        ' positionally, role first.
        TestDb.Exec("INSERT INTO pbs_ROLES (role_id) VALUES ('R1'); INSERT INTO pbs_ROLE_PERMS VALUES ('R1', @p0)", perm)
        ' The hash of the empty string is stored, so pbsPrincipal.Login("BOB", "") succeeds later.
        TestDb.Exec("INSERT INTO pbs_USERS (user_code, password_hash, role_id) VALUES ('BOB', @p0, 'R1')", pbs.UsrMan.pbsPrincipal.HashPassword(""))
    End Sub

    <Fact>
    Public Sub Start_ShowsTheMainWindowWithItsServices_AndASecondLaunchIsTold()
        Dim p = Start()
        Try
            Assert.False(p.IsDisposed)
            ' The login dialog has been answered during Start, so ADMIN is the current user.
            Assert.Equal("ADMIN", pbsContext.CurrentUserCode)
            Assert.Contains("working@***-", p.Text)
            Assert.True(p.PhoebusMenu.Items.Count > 0)
            ' The window registers itself in Csla's GlobalContext under _PhoebusMainForm_ and as
            ' the alert service; the services test relies on both.
            Assert.Same(p, Csla.ApplicationContext.GlobalContext("_PhoebusMainForm_"))
            Assert.Same(p, pbs.Helper.UIServices.AlertService.Service)
            Using Answering()
                ' The next-instance handler is invoked directly with Nothing for both arguments,
                ' and it must show exactly one dialog.
                Run(pbs.My.MyProject.Application, "MyApplication_StartupNextInstance", Nothing, Nothing)
            End Using
            Assert.Contains("Another instance of Phoebus is running", Seen.Single())
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DatabaseCheck_ABadConnectionIsToldAndTheWindowCloses()
        TestDb.Reset()
        ' The non-public static _entries list is fetched by reflection and changed in place, so
        ' the BAD entry must be removed in Finally or later tests would still see it.
        Dim list = CType(GetType(pbs.Helper.Connections).GetField("_entries", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), List(Of XElement))
        ' Port 1 on the local address is expected to refuse the connection, and database "none"
        ' must be named in the message.
        Dim bad = <Connection Code="BAD" Server="127.0.0.1" Port="1" Database="none" User="none" Password="none"/>
        list.Add(bad)
        Dim p = Main()
        Try
            ' BAD is forced before Show so that the start-up check uses it.
            pbs.Helper.Connections._forceConnectionCode = "BAD"
            Using Answering()
                p.Show()
                Application.DoEvents()
            End Using
            Assert.Contains("But connection to Database none failed", Seen.Single())
            ' The window disposes itself after telling of the failure, and the second Dispose in
            ' Finally then has no effect on the disposed form.
            Assert.True(p.IsDisposed)
        Finally
            list.Remove(bad)
            pbs.Helper.Connections._forceConnectionCode = "TEST"
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Install_CancelInstallsNothing_OKAndANewDatabaseInstallAfterTheLogin_RepairdbVerifiesAgain()
        ' Declined, with a default entity so that its check runs too: nothing is installed through the whole start.
        Dim p = Start(Sub()
                          ' B1 is made ADMIN's default entity so that its check also runs during
                          ' this declined start.
                          TestDb.Exec("DROP TABLE pbs_RFMSC; INSERT INTO pbs_DB (db_code) VALUES ('B1'); UPDATE pbs_USERS SET default_db = 'B1'")
                      End Sub, DialogResult.Cancel)
        Try
            ' The install prompt is the first dialog recorded, ahead of the login dialog.
            Assert.Contains("first time you launch Phoebus in this Database", Seen(0))
            Assert.Equal("ADMIN", pbsContext.CurrentUserCode)
            ' Even when installation is declined, ADMIN is signed in and B1 is restored as the
            ' current entity.
            Assert.Equal("B1", pbsContext.CurrentBECode)
            ' The integrity-check flag stays off and the dropped table stays missing.
            Assert.False(SettingsProvider._Check_Integrity_On_Start)
            Assert.False(DB.DatabaseHelpers.TableExists("pbs_RFMSC"))
            p.Dispose()
            ' A second start, answered with OK, installs: the table exists again, empty, and the
            ' integrity check is switched on.
            p = Start(Sub() TestDb.Exec("DROP TABLE pbs_RFMSC"))
            Assert.Contains("first time you launch Phoebus in this Database", Seen(0))
            Assert.True(SettingsProvider._Check_Integrity_On_Start)
            Assert.Equal(0L, Scalar("SELECT count(*) FROM pbs_RFMSC"))
            p.Dispose()
            ' The flag is cleared so that the previous install's setting does not carry into the
            ' next start.
            SettingsProvider._Check_Integrity_On_Start = False
            ' Dropping the whole public schema gives an empty database, yet the login must still
            ' succeed, so installation has to come after it.
            p = Start(Sub() TestDb.Exec("DROP SCHEMA public CASCADE; CREATE SCHEMA public"))
            Assert.Equal("ADMIN", pbsContext.CurrentUserCode)
            p.txtStatus.Text = ""
            ' repairdb verifies the schema the install just built and reports it up to date in the
            ' status bar.
            Cmd(p, "repairdb")
            Assert.Equal("Database is up to date", p.txtStatus.Text)
        Finally
            SettingsProvider._Check_Integrity_On_Start = False
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Login_ASuccessIsRecordedAndAFirstLoginAsksForCP_CancelAndAWrongPasswordRefuse()
        Dim p = Start()
        Try
            ' ADMIN's first login prompts for a password change, which is answered like any other
            ' dialog.
            Assert.Contains(Seen, Function(t) t.Contains("Please change your password"))
            ' Exactly one LOGIN event for ADMIN is stored in pbs_UTR.
            Assert.Equal(1L, Scalar("SELECT count(*) FROM pbs_UTR WHERE event = 'LOGIN' AND user_code = 'ADMIN'"))
            ' Cancelling the login dialog makes DoLogin return False.
            Using TestDb.AutoClose(DialogResult.Cancel)
                Assert.False(p.DoLogin())
            End Using
            ' This handler replaces Answer so that a wrong password can be typed.
            Using TestDb.AutoClose(DialogResult.OK, Sub(f)
                                                        Dim l = DirectCast(f, pbs.UsrMan.LoginForm)
                                                        l.txtUserCode.Text = "ADMIN"
                                                        l.txtPassword.Text = "wrong"
                                                        l.btnOK.PerformClick()
                                                    End Sub)
                Assert.False(p.DoLogin())
            End Using
            ' After the failed attempts nobody is signed in.
            Assert.Equal("", pbsContext.CurrentUserCode)
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Language_TheFlagMenusSwitchCultureAndRelabelThroughTheVocabulary()
        Dim p = Start()
        Try
            ' French texts are keyed by the English format string, so the title template itself is
            ' translated, with its placeholders kept.
            TestDb.Exec("INSERT INTO pbs_VOCA (voca_key, lang, voca_text) VALUES ('Phoebus {2}: working@{0}-{1}', 'fr', 'Phoebus {2} : au travail@{0}-{1}'), ('Exiting', 'fr', 'Quitter')")
            Route(p, "mnuFlagFR")
            Assert.Equal("fr", pbsContext.CurrentLanguage)
            ' Switching to French sets the UI culture to fr-CA, not to the neutral fr.
            Assert.Equal("fr-CA", Threading.Thread.CurrentThread.CurrentUICulture.Name)
            Assert.Contains(" : au travail@***-", p.Text)
            ' The Exiting menu item is relabelled through the vocabulary too.
            Assert.Equal("Quitter", p.Exiting.Text)
            Route(p, "mnuFlagEN")
            Assert.Equal("en", pbsContext.CurrentLanguage)
            ' Back in English, the title and the menu text return to their keys.
            Assert.Contains(": working@***-", p.Text)
            Assert.Equal("Exiting", p.Exiting.Text)
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DefaultEntityAndLedgerAreRestored_CDIsRefusedWhileATabIsOpen()
        Dim p = Start(Sub()
                          ' B1 gets two ledgers, L1 and L2.
                          TestDb.Exec("INSERT INTO pbs_DB (db_code) VALUES ('B1'); INSERT INTO pbs_LDG (db_code, ldg_code) VALUES ('B1', 'L1'), ('B1', 'L2')")
                          TestDb.Exec("UPDATE pbs_USERS SET default_db = 'B1'")
                          ' The pbs_INSTAL row keyed DefaultLDG:ADMIN selects ledger L2 for ADMIN,
                          ' so the title must show B1-L2.
                          TestDb.Exec("INSERT INTO pbs_INSTAL (inst_key, inst_value) VALUES ('DefaultLDG:ADMIN', 'B1-L2')")
                      End Sub)
        Try
            Assert.Contains("working@B1-L2", p.Text)
            Assert.Equal("B1", p.btsBE.Text)
            Using Answering()
                ' An open CP tab must block the CD command that follows.
                Run(p, "DisplayUIPart", Part("CP"))
            End Using
            Cmd(p, "CD")
            Assert.Equal("You need to close all working tab before switching to the new database", p.txtStatus.Text)
            ' The current entity is unchanged after the refusal.
            Assert.Equal("B1", pbsContext.CurrentBECode)
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Licence_NoPagesNoParts_AboutSaysUnregistered()
        Dim p = Start()
        Try
            ' Without a licence no module page is added and the navigator is hidden.
            Assert.Equal(0, p.Navigator.Pages.Count)
            Assert.False(p.Navigator.Visible)
            ' VOCA is guarded by the PS module, so it is refused in the status bar and opens no
            ' tab.
            Cmd(p, "VOCA")
            Assert.Equal("Module PS is not licensed", p.txtStatus.Text)
            Assert.Equal(0, p.WorkSpaceNavigator.Pages.Count)
            Dim about As String = Nothing
            ' The about dialog opened by F9 is read for its SerialMsg.
            Using TestDb.AutoClose(DialogResult.OK, Sub(f) about = DirectCast(f, pbs.UI.infoDialog).SerialMsg)
                Run(p, "Phoebus_KeyDown", p, New KeyEventArgs(Keys.F9))
            End Using
            Assert.Equal("Unregistered", about)
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Trees_BehindTheLicence_BuiltAuthorisedFilledAndClicked()
        Dim p = Bare()
        Try
            TestDb.Exec("INSERT INTO pbs_LOOKUP (category, code, descriptn) VALUES ('WF_TAGS', 'T1', 'Tag one'), ('WF_TAGS', 'T2', 'Gone')")
            ' T2 is suspended, so only T1 may appear as a task-queue node below.
            TestDb.Exec("UPDATE pbs_LOOKUP SET suspense = 'Y' WHERE code = 'T2'")
            TestDb.Exec("INSERT INTO pbs_PBF (pbf_code, pbf_text) VALUES ('F1', 'Form one')")
            TestDb.Exec("INSERT INTO pbs_DBL (dbl_id, dbl_text, link_text) VALUES ('D1', 'Board one', 'D1')")
            ' BOB may use only the CD key, which later trims the PS tree to Database/CD.
            AddBob("pbs.BO.PS.CD")
            Using Answering()
                p.txtStatus.Text = ""
                ' With ADMIN signed in, LaunchCmd("PS") reports nothing even before the page
                ' exists.
                p.LaunchCmd("PS", Nothing)
                Assert.Equal("", p.txtStatus.Text)
                ' Start-up adds no pages without a licence, as the licence test shows, so the
                ' pages are added here by reflection.
                Run(p, "AddNewNavigatorModule", "PS")
                Run(p, "AddNewNavigatorModule", "WF")
                Dim ps = p.Navigator.Pages.First(Function(x) x.Name = "modPS")
                Dim wf = p.Navigator.Pages.First(Function(x) x.Name = "modWF")
                ' LoadFunctionTree fills the TreeView that is the page's first control.
                Run(p, "LoadFunctionTree", ps, "PS")
                Dim tree = DirectCast(ps.Controls(0), TreeView)
                Assert.Equal({"Database", "User", "Tools"}, Names(tree.Nodes))
                ' ADMIN sees all 15 leaf nodes under the three groups.
                Assert.Equal(15, tree.Nodes.Cast(Of TreeNode).Sum(Function(n) n.Nodes.Count))
                pbs.UsrMan.pbsPrincipal.Login("BOB", "")
                Run(p, "LoadFunctionTree", ps, "PS")
                ' For BOB only the authorised node and its group remain, and groups left empty are
                ' dropped.
                Assert.Equal("Database/CD", tree.Nodes.Cast(Of TreeNode).Single().Name & "/" & tree.Nodes(0).Nodes.Cast(Of TreeNode).Single().Name)
                TestDb.LoginAdmin()
                Run(p, "LoadFunctionTree", wf, "WF")
                ' These calls fill the WF tree's forms, dashboard and task-queue groups from the
                ' rows inserted above.
                p.Update_User_Defined_Forms()
                p.Update_DDB_TreeNode()
                p.Update_WF_Nodes()
                Dim wfTree = DirectCast(wf.Controls(0), TreeView)
                Assert.Equal({"Business Documents", "WFTQ", "Dashboard"}, Names(wfTree.Nodes))
                Assert.Equal("PBF_F1", wfTree.Nodes(0).Nodes(0).Name)
                Assert.Equal("DBL_D1", wfTree.Nodes(2).Nodes(0).Name)
                ' A task node is named "WFTQ." plus the lookup code, and it sits between the fixed
                ' pending, done and all nodes.
                Assert.Equal({"WFPENDING", "WFDONE", "WFTQ.T1", "WFALL"}, Names(wfTree.Nodes(1).Nodes))

                ' Hovering over a node shows its command in the status bar.
                Run(p, "TreeView_NodeMouseHover", tree, New TreeNodeMouseHoverEventArgs(tree.Nodes(0).Nodes(0)))
                Assert.Equal("Short Command: CD", p.txtStatus.Text)
                ' A left-button event with a click count of 2 runs the node's command.
                Dim click = Sub(n As TreeNode) Run(p, "TreeNodeClickHandler", wfTree, New TreeNodeMouseClickEventArgs(n, MouseButtons.Left, 2, 0, 0))
                click(wfTree.Nodes(1).Nodes(2))
                Assert.Equal("Module WF is not licensed", p.txtStatus.Text)
                ' A node whose name is not a known command is reported as not accessible.
                click(New TreeNode("x") With {.Name = "NOPE"})
                Assert.Equal("Command NOPE is not accessible", p.txtStatus.Text)
                p.LaunchCmd("WF", Nothing)
                ' LaunchCmd("WF") is expected to be refused with PS named in the message.
                Assert.Equal("Module PS is not licensed", p.txtStatus.Text)
                p.Navigator.SelectedPage = wf
                p.txtStatus.Text = ""
                p.LaunchCmd("PS", Nothing)
                ' With the WF page selected, PS switches to the existing modPS page and reports
                ' nothing.
                Assert.Equal("modPS", p.Navigator.SelectedPage.Name)
                Assert.Equal("", p.txtStatus.Text)
            End Using
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub NavigatorToggle_F3AndTheCloseButtonSwitchFullAndMini_AndRememberIt()
        Dim p = Start()
        Try
            ' The starting mode comes from the saved settings, so the test works from whatever it
            ' is.
            Dim m0 = p.Navigator.NavigatorMode
            Key(p, Keys.F3)
            Dim m1 = p.Navigator.NavigatorMode
            Assert.NotEqual(m0, m1)
            ' F3 flips the mode and stores NavigatorFull as whether the new mode is OutlookFull.
            Assert.Equal(m1 = KN.NavigatorMode.OutlookFull, pbs.My.MySettings.Default.NavigatorFull)
            ' The navigator's close button flips it back and stores the setting again.
            Run(p, "Navigator_CloseAction", Nothing, Nothing)
            Assert.Equal(m0, p.Navigator.NavigatorMode)
            Assert.Equal(m0 = KN.NavigatorMode.OutlookFull, pbs.My.MySettings.Default.NavigatorFull)
            ' The full width set before a trip to mini and back is the one restored and kept.
            If m0 <> KN.NavigatorMode.OutlookFull Then Key(p, Keys.F3)
            ' The width is set while full; F3 twice goes to mini and back, after which the
            ' splitter is back at 300 and saved as NavigatorSize.Width.
            p.PhoebusGround.SplitterDistance = 300
            Key(p, Keys.F3)
            Key(p, Keys.F3)
            Assert.Equal(300, p.PhoebusGround.SplitterDistance)
            Assert.Equal(300, pbs.My.MySettings.Default.NavigatorSize.Width)
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Tabs_BehindTheLicence_OnePerIdMovedToAWindowAndClosedOnAPermissionChange()
        Dim p = Bare()
        Try
            Using Answering()
                Dim a = Part("CP")
                Dim b = Part("CP")
                ' Both parts share one id, so displaying b replaces a and disposes it, leaving one
                ' tab.
                Run(p, "DisplayUIPart", a)
                Run(p, "DisplayUIPart", b)
                Assert.Equal(1, p.WorkSpaceNavigator.Pages.Count)
                Assert.True(a.IsDisposed)
                Assert.Same(b, p.WorkSpaceNavigator.SelectedPage.Controls(0))
                ' ChangePartHosting moves the part out of its tab into a PartHostingForm window.
                Run(p, "ChangePartHosting", b)
                Assert.Equal(0, p.WorkSpaceNavigator.Pages.Count)
                Dim host = b.FindForm()
                Assert.IsType(Of pbs.UI.PartHostingForm)(host)
                host.Close()
                ' VOCA is opened, then BOB, whose only permission is "none", signs in, so the
                ' recheck closes every tab after one notice.
                Run(p, "DisplayUIPart", Part("VOCA"))
                AddBob("none")
                pbs.UsrMan.pbsPrincipal.Login("BOB", "")
                ' Seen is cleared so that the single notice can be asserted.
                Seen.Clear()
                Run(p, "RecheckPermissionOfAllParts")
            End Using
            Assert.Contains("Functions to be closed due to changing of permission", Seen.Single())
            Assert.Equal(0, p.WorkSpaceNavigator.Pages.Count)
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CommandPrompt_ATypedCommandRunsAndAnUnknownOneIsNotAccessible()
        Dim p = Start()
        Dim layout0 = pbsContext.IsServerLayoutMode
        Try
            ' The surrounding spaces are trimmed before the command runs.
            For Each typed In {" NOPE ", " Layout "}
                Using TestDb.AutoClose(DialogResult.OK, Sub(f)
                                                            ' Only the input dialog gets the text, and other
                                                            ' dialogs are closed with OK.
                                                            If TypeOf f Is pbs.UI.InputDialog Then DirectCast(f, pbs.UI.InputDialog).txtInput.Text = typed
                                                        End Sub)
                    p.miniCmd.PerformClick()
                End Using
                ' NOPE is refused, while Layout toggles server layout mode, which is restored in
                ' Finally.
                If typed = " NOPE " Then Assert.Equal("Command NOPE is not accessible", p.txtStatus.Text)
            Next
            Assert.NotEqual(layout0, pbsContext.IsServerLayoutMode)
        Finally
            pbsContext.IsServerLayoutMode = layout0
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PartCommands_ReachTheLicenceGuard_DashboardNeedsAnEntity()
        Dim p = Start()
        Try
            ' Each of these part commands must reach the licence guard and be refused.
            For Each c In {"CD_EXE", "CB", "CP", "VOCA", "WFTQ", "DDB", "FORM"}
                p.txtStatus.Text = ""
                Cmd(p, c)
                Assert.EndsWith("is not licensed", p.txtStatus.Text)
            Next
            p.txtStatus.Text = ""
            ' Inbox, routed as a menu item, is guarded by the WF module.
            Route(p, "Inbox")
            Assert.Equal("Module WF is not licensed", p.txtStatus.Text)
            ' F12 must ask for an entity chosen with CD first and open no tab.
            Key(p, Keys.F12)
            Assert.Equal("Please select an entity first with command CD", p.txtStatus.Text)
            Assert.Equal(0, p.WorkSpaceNavigator.Pages.Count)
        Finally
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShellCommands_DebugTranslateStylesBatchNumbersRefreshAndPin()
        Dim p = Bare()
        Dim bat As String = Nothing, lnk As String = Nothing
        Try
            ' debugmode switches debug mode on, and the Translate menu item switches it off again;
            ' both changes are reported in the status bar.
            Cmd(p, "debugmode")
            Assert.True(pbsContext.DebugMode)
            Assert.Equal("Debug Mode is on", p.txtStatus.Text)
            p.TranslateToolStripMenuItem.PerformClick()
            Assert.False(pbsContext.DebugMode)
            Assert.Equal("Debug Mode is off", p.txtStatus.Text)

            Dim st As Integer = pbs.My.MySettings.Default.NavigatorStyle
            ' Five steps cycle NavigatorStyle through 0 to 4 back to its start; styles 3 and 4 map
            ' to workspace modes 1 and 2, and the others map to 0. For example, from 2 the steps
            ' give 3, 4, 0, 1, 2 and modes 1, 2, 0, 0, 0.
            For i = 1 To 5
                Cmd(p, "ChangeNavigatorStyle")
                Dim now As Integer = pbs.My.MySettings.Default.NavigatorStyle
                Assert.Equal((st + i) Mod 5, now)
                Assert.Equal(If(now = 4, 2, If(now = 3, 1, 0)), CInt(p.WorkSpaceNavigator.NavigatorMode))
            Next

            pbsContext.CurrentBECode = "B1"
            ' B1's counter X starts at 7, and ResetBatchNo must bring it to 0.
            TestDb.Exec("INSERT INTO pbs_BATCHNO (db_code, batch_key, last_no) VALUES ('B1', 'X', 7)")
            Cmd(p, "ResetBatchNo")
            Assert.Equal(0L, Scalar("SELECT last_no FROM pbs_BATCHNO"))
            Cmd(p, "REFRESH")
            ' REFRESH rewrites the user info text, which starts with ADMIN@.
            Assert.Contains("ADMIN@", p.txtUserInfo.Text)

            Dim dir = pbs.My.MyProject.Application.Info.DirectoryPath
            bat = IO.Path.Combine(dir, "Phoebus35_TEST.bat")
            ' WScript.Shell's SpecialFolders gives the desktop path, and the old shortcut is
            ' deleted first so the existence check proves that PIN made it.
            lnk = IO.Path.Combine(CreateObject("WScript.Shell").SpecialFolders("Desktop"), "Phoebus35_TEST.lnk")
            IO.File.Delete(lnk)
            ' The PIN dialog's single list box is set to TEST.
            Using TestDb.AutoClose(DialogResult.OK, Sub(f) f.Controls.OfType(Of ListBox).Single().SelectedItem = "TEST")
                p.LaunchCmd("PIN", Nothing)
            End Using
            ' The START line splits into START, the program file and the connection code, so
            ' started(1) must exist in the program folder and started(2) must be TEST.
            Dim started = IO.File.ReadAllLines(bat).Single(Function(l) l.StartsWith("START ")).Split(" "c)
            Assert.Equal("TEST", started(2))
            Assert.True(IO.File.Exists(IO.Path.Combine(dir, started(1))), started(1))
            Assert.True(IO.File.Exists(lnk))
        Finally
            If bat IsNot Nothing Then IO.File.Delete(bat)
            If lnk IsNot Nothing Then IO.File.Delete(lnk)
            pbsContext.DebugMode = False
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Skins_BuiltInEmbeddedImportedCustomAndABadFile()
        Dim p = Bare()
        Dim mode0 = SettingsProvider._Current_Skin_Mode, file0 = SettingsProvider._Current_Skin_File
        Dim good = IO.Path.GetTempFileName(), bad = IO.Path.GetTempFileName()
        Try
            ' The menu items and the palette modes are paired by index.
            Dim builtIn = {p.MnuSkinSystem, p.MnuSkinOffice2003, p.MnuSkinVistaBlack, p.MnuSkinVistaBlue, p.MnuSkinVistaGray, p.mnuSkinSparkleBlue, p.mnuSkinSparkleOrange, p.mnuSkinSparklePurple}
            Dim modes = {KT.PaletteMode.ProfessionalSystem, KT.PaletteMode.ProfessionalOffice2003, KT.PaletteMode.Office2007Black, KT.PaletteMode.Office2007Blue,
                         KT.PaletteMode.Office2007Silver, KT.PaletteMode.SparkleBlue, KT.PaletteMode.SparkleOrange, KT.PaletteMode.SparklePurple}
            For i = 0 To 7
                ' Routing each item's name selects that built-in palette, stores the item name as
                ' the skin mode and checks the item.
                Route(p, builtIn(i).Name)
                Assert.Equal(modes(i), p.KryptonPalette1.BasePaletteMode)
                Assert.Equal(builtIn(i).Name, SettingsProvider._Current_Skin_Mode)
                Assert.True(builtIn(i).Checked)
            Next
            ' The embedded skin shows exactly one dialog.
            Route(p, "mnuEmbededSkin")
            Assert.Single(Seen)
            Assert.True(p.mnuEmbededSkin.Checked)

            ' A minimal palette file with only a base mode, and a file whose root is not a
            ' palette.
            IO.File.WriteAllText(good, "<KryptonPalette><Properties><BasePaletteMode>SparkleOrange</BasePaletteMode></Properties></KryptonPalette>")
            IO.File.WriteAllText(bad, "<Skin/>")
            Dim orange = Color.FromArgb(255, 196, 122).ToArgb()
            Using Answering()
                Run(p, "Import_Skin", good)
            End Using
            Assert.Equal(KT.PaletteMode.Custom, p.KryptonPalette1.BasePaletteMode)
            ' The back colour of one fixed back style is read, and after importing it must equal
            ' the orange value.
            Assert.Equal(orange, p.KryptonPalette1.GetBackColor1(CType(57, KT.PaletteBackStyle), KT.PaletteState.Normal).ToArgb())
            Assert.Equal(good, SettingsProvider._Current_Skin_File)
            Assert.True(p.MnuSkinCustom.Checked)
            Using Answering()
                ' The bad file is refused with one message and leaves the stored skin file as it
                ' was.
                Run(p, "Import_Skin", bad)
            End Using
            Assert.Contains("Not a palette file", Seen.Single())
            Assert.Equal(good, SettingsProvider._Current_Skin_File)
            Route(p, "MnuSkinSystem")
            Route(p, "MnuSkinCustom")
            ' Switching to System and back to Custom reloads the stored file, giving the same
            ' colour again.
            Assert.Equal(orange, p.KryptonPalette1.GetBackColor1(CType(57, KT.PaletteBackStyle), KT.PaletteState.Normal).ToArgb())
        Finally
            IO.File.Delete(good)
            IO.File.Delete(bad)
            SettingsProvider._Current_Skin_Mode = mode0
            SettingsProvider._Current_Skin_File = file0
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Exit_AsksFirst_LogsOutClosesThePartsAndRemembersTheDashboard()
        Dim p = Start()
        Dim dash0 = pbs.My.MySettings.Default.LoadDashBoard
        Try
            Using Answering()
                Run(p, "DisplayUIPart", Part("DDB"))
            End Using
            ' A page that holds no part stays open, and keeps the program running (no Application.Exit here).
            Dim keep As New KN.KryptonPage With {.Name = "keep"}
            keep.Controls.Add(New Label)
            p.WorkSpaceNavigator.Pages.Add(keep)
            ' Cancelling the exit question leaves both tabs open.
            Using TestDb.AutoClose(DialogResult.Cancel)
                Run(p, "CommandRouting", "Exiting")
            End Using
            Assert.Equal(2, p.WorkSpaceNavigator.Pages.Count)
            ' LoadDashBoard is cleared so that the test can see exit set it again from the open
            ' dashboard.
            pbs.My.MySettings.Default.LoadDashBoard = False
            Route(p, "Exiting")
            Assert.Contains("Exiting Phoebus ?", Seen(0))
            ' Once exit is confirmed, only the page without a part remains, the logout is logged
            ' once, and the window stays undisposed.
            Assert.Equal("keep", p.WorkSpaceNavigator.Pages.Single().Name)
            Assert.True(pbs.My.MySettings.Default.LoadDashBoard)
            Assert.Equal(1L, Scalar("SELECT count(*) FROM pbs_ALOG WHERE activity = 'Logout'"))
            Assert.False(p.IsDisposed)
        Finally
            pbs.My.MySettings.Default.LoadDashBoard = dash0
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OpenFolders_TheLogAndTemplateFoldersGoToTheOpener()
        Dim p = Bare()
        Dim bin = IO.Path.Combine(IO.Path.GetTempPath(), "pbs-opener-" & Guid.NewGuid().ToString("N"))
        Dim path0 = Environment.GetEnvironmentVariable("PATH")
        Try
            ' A script named xdg-open is placed first on PATH and appends each argument to a
            ' record file, so the folders the menu items open can be read back.
            Dim opener = IO.Path.Combine(IO.Directory.CreateDirectory(bin).FullName, "xdg-open"), rec = IO.Path.Combine(bin, "opened")
            IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & rec & "'" & vbLf)
            ' chmod makes the script executable so it can be found and run.
            Diagnostics.Process.Start("chmod", "+x " & opener).WaitForExit()
            Environment.SetEnvironmentVariable("PATH", bin & IO.Path.PathSeparator & path0)
            p.OpenLogFolderToolStripMenuItem.PerformClick()
            p.OpenLocalReportFolderToolStripMenuItem.PerformClick()
            Dim opened As String() = {}
            ' The opener runs in separate processes, so the record is polled for up to 50 × 100 ms
            ' = 5 s until both lines arrive.
            For i = 1 To 50
                If IO.File.Exists(rec) Then opened = IO.File.ReadAllLines(rec)
                If opened.Length = 2 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' Both sides are sorted, since the two openers may finish in either order.
            Assert.Equal({pbs.Helper.FileRepository.GetLogFolder, FlexcelRepository.GetTemplateFolder}.OrderBy(Function(x) x), opened.OrderBy(Function(x) x))
        Finally
            Environment.SetEnvironmentVariable("PATH", path0)
            If IO.Directory.Exists(bin) Then IO.Directory.Delete(bin, True)
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Settings_AChangeIsStoredAndShownAgain_AMissingFolderIsRefused()
        TestDb.Reset()
        Dim xlsx0 = SettingsProvider.XLSX, folder0 = FolderProvider.DefaultFolder
        Dim err As String = Nothing, shown As Boolean, dir As String = Nothing
        Try
            ' The handler flips XLSX and enters a missing folder, then runs the validation by
            ' reflection and reads the resulting error.
            Using TestDb.AutoClose(DialogResult.OK, Sub(f)
                                                        Dim d = DirectCast(f, SettingDialog)
                                                        d.chkXLSX.Checked = Not xlsx0
                                                        d.txtApplicationDirectory.Text = "/no/such/folder"
                                                        Run(d, "txtApplicationDirectory_Validated", d, EventArgs.Empty)
                                                        err = d.ErrorProvider1.GetError(d.txtApplicationDirectory)
                                                    End Sub)
                Using d As New SettingDialog
                    d.ShowDialog()
                End Using
            End Using
            Assert.Equal("/no/such/folder does not exists", err)
            ' The missing folder is rejected, so DefaultFolder is unchanged.
            Assert.Equal(folder0, FolderProvider.DefaultFolder)
            SettingsProvider.XLSX = xlsx0
            ' XLSX is put back in memory and then reloaded, so the flipped value must have been
            ' stored when the dialog closed with OK.
            SettingsProvider.LoadSettings()
            Assert.Equal(Not xlsx0, SettingsProvider.XLSX)
            Using TestDb.AutoClose(DialogResult.OK, Sub(f)
                                                        Dim d = DirectCast(f, SettingDialog)
                                                        shown = d.chkXLSX.Checked
                                                        dir = d.txtApplicationDirectory.Text
                                                        Run(d, "SettingDialog_KeyDown", d, New KeyEventArgs(Keys.F7))
                                                    End Sub)
                Using d As New SettingDialog
                    d.ShowDialog()
                End Using
            End Using
            ' The reopened dialog shows the stored XLSX value and the unchanged folder.
            Assert.Equal(Not xlsx0, shown)
            Assert.Equal(folder0, dir)
        Finally
            SettingsProvider.XLSX = xlsx0
            ' The original value is stored back so that the settings file is left as it was.
            SettingsProvider.StoreSettings()
        End Try
    End Sub

    <Fact>
    Public Sub Folders_CreatedWrittenAtExitAndReadAtFirstUse()
        Dim p = Bare()
        Dim d0 = FolderProvider.DefaultFolder, u0 = FolderProvider.UserFolder
        Dim a = IO.Path.Combine(IO.Path.GetTempPath(), "pbs-folders-" & Guid.NewGuid().ToString("N"))
        Dim file = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Folders.PhoebusConfig")
        Try
            ' Setting DefaultFolder moves FileRepository.RootFolder with it, and setting
            ' UserFolder creates the folder.
            FolderProvider.DefaultFolder = a
            FolderProvider.UserFolder = IO.Path.Combine(a, "me")
            Assert.True(IO.Directory.Exists(IO.Path.Combine(a, "me")))
            Assert.Equal(a, pbs.Helper.FileRepository.RootFolder)
            ' Saving before exit writes Folders.PhoebusConfig next to the executable.
            Run(p, "SaveSettingsBeforeExit")
            Assert.Equal(a, XElement.Load(file).<DefaultFolder>.Value)
            IO.File.WriteAllText(file, <Folders><DefaultFolder><%= a & "b" %></DefaultFolder><UserFolder><%= a & "b/u" %></UserFolder></Folders>.ToString())
            ' Rerunning the static constructor by reflection reads the file again, as a first use
            ' would.
            GetType(FolderProvider).TypeInitializer.Invoke(Nothing, Nothing)
            Assert.Equal(a & "b", FolderProvider.DefaultFolder)
            Assert.True(IO.Directory.Exists(a & "b/u"))
        Finally
            FolderProvider.DefaultFolder = d0
            FolderProvider.UserFolder = u0
            ' The original folders are stored back so that the config file holds them again.
            FolderProvider.StoreSettings()
            For Each d In {a, a & "b"}
                If IO.Directory.Exists(d) Then IO.Directory.Delete(d, True)
            Next
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Warning_ShownInTheStatusAndTheDialogUntilDontShowAgain()
        Dim p = Bare()
        Dim shown As New List(Of String)
        Try
            SettingsProvider._ShowWarning = True
            Using TestDb.AutoClose(DialogResult.OK, Sub(f)
                                                        Dim w = DirectCast(f, WarningDialog)
                                                        shown.Add(w.Caption.Text)
                                                        w.chkDontShowAgain.Checked = True
                                                    End Sub)
                ' Format arguments are applied before display, so "Low stock: {0}" with 5 shows
                ' "Low stock: 5".
                p.DisplayWarning("Low stock: {0}", 5)
                ' Ticking the box in the dialog turns warnings off.
                Assert.False(SettingsProvider._ShowWarning)
                ' With warnings off, the text goes only to the status bar and no dialog opens.
                p.DisplayWarning("Again")
            End Using
            Assert.Equal({"Low stock: 5"}, shown)
            Assert.Equal("Again", p.txtStatus.Text)
        Finally
            SettingsProvider._ShowWarning = True
            p.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Services_AlertWaitingRunUrlLogInboxUnhandledAndRestyle()
        Dim p = Bare()
        Try
            pbs.Helper.UIServices.AlertService.RegisterUIService(p)
            Using Answering()
                ' ShowError puts the message in the status bar and shows a dialog that names the
                ' exception type.
                pbs.Helper.UIServices.AlertService.ShowError(New ApplicationException("Boom"))
                Assert.Equal("Boom", p.txtStatus.Text)
                SettingsProvider.PopupStatus = True
                ' With PopupStatus on, Alert also shows the formatted text in a dialog, while the
                ' status bar keeps just the first line.
                pbs.Helper.UIServices.AlertService.Service.Alert("Two{0}lines", vbLf)
                ' Clicking the status bar shows its details in a third dialog.
                Run(p, "txtStatus_Click", Nothing, EventArgs.Empty)
                SettingsProvider.PopupStatus = False
            End Using
            Assert.Equal("Two", p.txtStatus.Text)
            Assert.Contains("ApplicationException", Seen(0))
            Assert.Contains("Two" & vbLf & "lines", Seen(1))
            Assert.Matches("Status details\s+Two\s+lines", Seen(2))

            Dim w As New WaitingPanelService
            ' WaitMore shows task and detail joined by a colon and sets the wait cursor, and Done
            ' restores the arrow.
            w.WaitMore("Import", "row 5")
            Assert.Equal("Import:row 5", p.txtStatus.Text)
            Assert.Equal(Cursors.WaitCursor, p.Cursor)
            w.Done()
            Assert.Equal(".:| Done |:.", p.txtStatus.Text)
            Assert.Equal(Cursors.Arrow, p.Cursor)

            ' The main window is set in GlobalContext before RunURLService runs.
            Csla.ApplicationContext.GlobalContext("_PhoebusMainForm_") = p
            ' A shortcut starting with debugmode must switch debug mode on.
            Call New RunURLService().Run(New pbs.Helper.pbsCmdArgs("debugmode/x"))
            Assert.True(pbsContext.DebugMode)

            ' The entry is written in the background, so the row is polled for up to 5 s.
            Call New AsyncLogService().LogAsync("T", "K", "async entry", "ACT")
            Dim n As Long = 0
            For i = 1 To 50
                n = Scalar("SELECT count(*) FROM pbs_ALOG WHERE msg = 'async entry' AND user_code = 'ADMIN'")
                If n > 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal(1L, n)

            ' ADMIN has two PEN tasks, and neither the DONE row nor BOB's row may be counted.
            TestDb.Exec("INSERT INTO pbs_WFT (user_code, status) VALUES ('ADMIN', 'PEN'), ('ADMIN', 'PEN'), ('ADMIN', 'DONE'), ('BOB', 'PEN')")
            Run(p, "InitiateInboxCheckingTimer")
            Assert.Equal("Inbox (2)", p.Inbox.Text)
            Assert.Equal("You have 2 pending task(s)", p.txtStatus.Text)

            ' ExitApplication starts True, and the handler must clear it and show one dialog with
            ' the message.
            Dim e As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, New Exception("Late"))
            Using Answering()
                Run(pbs.My.MyProject.Application, "MyApplication_UnhandledException", Nothing, e)
            End Using
            Assert.False(e.ExitApplication)
            Assert.Contains("Late", Seen.Single())

            SettingsProvider.StatusText = New Font(FontFamily.GenericSerif, 13)
            ' Assigning LoadDashBoard to itself raises a settings change, which restyles the
            ' window with the new status font.
            pbs.My.MySettings.Default.LoadDashBoard = pbs.My.MySettings.Default.LoadDashBoard
            Assert.Equal(13.0F, p.txtStatus.Font.Size)
        Finally
            ' The shared flags are reset so that later tests start from their defaults.
            pbsContext.DebugMode = False
            SettingsProvider.PopupStatus = False
            SettingsProvider.StatusText = Nothing
            p.Dispose()
        End Try
    End Sub

End Class
