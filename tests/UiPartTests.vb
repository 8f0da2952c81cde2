''' <summary>The UI parts, their factories and hosting window (called behind the licence guard).</summary>
Public Class UiPartTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test here starts on a freshly reset
    ''' database with ADMIN signed in under an empty password.
    ''' </summary>
    Public Sub New()
        TestDb.Reset()
        TestDb.LoginAdmin()
    End Sub

    ''' <summary>
    ''' Records the shortcut of each run request instead of opening anything, so a test can see what
    ''' a part asked to run.
    ''' </summary>
    Private Class RunProbe
        Implements Helper.UIServices.IRunURLService
        Public ReadOnly Runs As New List(Of String)
        Public Sub Run(args As Helper.pbsCmdArgs) Implements Helper.UIServices.IRunURLService.Run
            Runs.Add(args.ShortCut)
        End Sub
    End Class

    ''' <summary>
    ''' Counts the rows bound to the part's first grid. It throws if the part has no DataGridView or
    ''' if the grid's source is not a DataTable.
    ''' </summary>
    Private Shared Function Rows(part As UI.UIPart) As Integer
        Return DirectCast(part.Controls.OfType(Of DataGridView).First.DataSource, DataTable).Rows.Count
    End Function

    ' --- factories ---
    <Fact>
    Public Sub Factory_GivesANewPartForEachShortcut()
        ' Each part reports its shortcut as its id, with two exceptions: DDB reports DDBUI, and
        ' every shortcut starting with WF reports WFTQ. For example, "WFTQ.URGENT" gives WFTQ.
        For Each sc In {"CD_EXE", "CB", "CP", "VOCA", "DDB", "FORM", "WFTQ", "WFPENDING", "WFDONE", "WFALL", "WFTQ.URGENT"}
            Dim p = UI.UIPartFactory.GetPart(sc, New Helper.pbsCmdArgs(sc))
            Dim expected As String = If(sc = "DDB", "DDBUI", If(sc.StartsWith("WF"), "WFTQ", sc))
            Assert.Equal(expected, p.GetIdValue())
            ' A second request returns a different instance, so the factory does not cache parts.
            Assert.NotSame(p, UI.UIPartFactory.GetPart(sc, New Helper.pbsCmdArgs(sc)))
        Next
        ' Nothing is accepted for the arguments.
        Assert.IsType(Of UI.Gadget.DDBUI)(UI.UIPartFactory.GetPart("DDB", Nothing))
        Assert.IsType(Of UI.WFTQUI)(UI.UIPartFactory.GetPart("WFDONE", Nothing))
    End Sub

    <Fact>
    Public Sub Factory_GivesNothingForAnUnknownShortcut()
        ' An unknown shortcut gives Nothing rather than an exception. The RE, FA and HR factories
        ' also give Nothing for CD_EXE, which only the main factory builds.
        Assert.Null(UI.UIPartFactory.GetPart("NOPE", New Helper.pbsCmdArgs("NOPE")))
        Assert.Null(UI.REUIPartFactory.GetPart("CD_EXE", Nothing))
        Assert.Null(UI.FAUIPartFactory.GetPart("CD_EXE", Nothing))
        Assert.Null(UI.HRUIPartFactory.GetPart("CD_EXE", Nothing))
    End Sub

    ' --- hosting window ---
    <Fact>
    Public Sub PartHostingForm_HostsThePartAndClosesWithIt()
        Dim part = UI.UIPartFactory.GetPart("VOCA", Nothing)
        Dim closing As Integer = 0
        ' When shown without a modal wait, the window is visible on return. Closing the part
        ' raises the window's FormClosing handler exactly once and disposes the window.
        UI.PartHostingForm.ShowPartForm(part, False, "", New FormClosingEventHandler(Sub(s, e) closing += 1), Nothing)
        Dim f As Form = part.FindForm()
        Assert.IsType(Of UI.PartHostingForm)(f)
        Assert.True(f.Visible)
        part.Close()
        Assert.Equal(1, closing)
        Assert.True(f.IsDisposed)
    End Sub

    ' --- CD_EXE ---
    <Fact>
    Public Sub CdExe_SwitchesTheEntityAsksReloadAndCloses()
        ' Of the two entities, only BE2 has a ledger, so selecting it should also set the current
        ' ledger to L1.
        TestDb.Exec("INSERT INTO pbs_DB (db_code, descriptn) VALUES ('BE1', 'One'), ('BE2', 'Two')")
        TestDb.Exec("INSERT INTO pbs_LDG (db_code, ldg_code) VALUES ('BE2', 'L1')")
        ' The registered service is saved and restored in Finally, so the probe does not stay
        ' registered for later tests.
        Dim before = Helper.UIServices.RunURLService.Service
        Dim probe As New RunProbe
        Helper.UIServices.RunURLService.RegisterUIService(probe)
        Try
            Dim part As UI.CDUI = UI.UIPartFactory.GetPart("CD_EXE", Nothing)
            Assert.Equal(2, Rows(part))
            UI.PartHostingForm.ShowPartForm(part, False, "", Nothing, Nothing)
            Dim f = part.FindForm()
            ' Selecting an entity switches both context values, sends exactly one "Reload" request
            ' to the run service and disposes the hosting window.
            part.SelectEntity("BE2")
            Assert.Equal("BE2", Helper.Context.pbsContext.CurrentBECode)
            Assert.Equal("L1", Helper.Context.pbsContext.CurrentLDG)
            Assert.Equal({"Reload"}, probe.Runs)
            Assert.True(f.IsDisposed)
        Finally
            Helper.UIServices.RunURLService.RegisterUIService(before)
        End Try
    End Sub

    ' --- CP ---
    <Fact>
    Public Sub Cp_ChecksTheOldPasswordAndTheNewOneTypedTwice()
        ' After Reset, ADMIN's password is empty, so "" is the correct old password. A wrong old
        ' password, two different new ones, or an empty new one are each rejected with
        ' ApplicationException.
        Dim cp As UI.CPUI = UI.UIPartFactory.GetPart("CP", Nothing)
        Assert.Throws(Of ApplicationException)(Sub() cp.ChangePassword("wrong", "n1", "n1"))
        Assert.Throws(Of ApplicationException)(Sub() cp.ChangePassword("", "n1", "n2"))
        Assert.Throws(Of ApplicationException)(Sub() cp.ChangePassword("", "", ""))
        cp.ChangePassword("", "n1", "n1")
        ' The new password works for login, and the context no longer reports that the user has
        ' never logged in.
        Assert.True(UsrMan.pbsPrincipal.Login("ADMIN", "n1"))
        Assert.False(Helper.Context.pbsContext.IsNeverLogin)
    End Sub

    ' --- WFTQ ---
    <Fact>
    Public Sub Wftq_FiltersPendingDoneAllAndTag()
        ' ADMIN has two pending tasks, one done task and two tasks tagged urgent. BOB's row shows
        ' that the results are limited to the given user.
        TestDb.Exec("INSERT INTO pbs_WFT (user_code, tag, status, descriptn) VALUES ('ADMIN', 'urgent', 'PEN', 'a'), " &
                    "('ADMIN', 'urgent', 'DONE', 'b'), ('ADMIN', '', 'PEN', 'c'), ('BOB', 'urgent', 'PEN', 'd')")
        Assert.Equal(2, UI.WFTQUI.GetTasks("ADMIN", "PEN").Rows.Count)
        Assert.Equal(1, UI.WFTQUI.GetTasks("ADMIN", "DONE").Rows.Count)
        Assert.Equal(3, UI.WFTQUI.GetTasks("ADMIN", "ALL").Rows.Count)
        ' A filter that is not a status is matched against the tag without regard to case, across
        ' all statuses: tasks a and b.
        Assert.Equal(2, UI.WFTQUI.GetTasks("ADMIN", "URGENT").Rows.Count)
        Assert.Equal(2, Rows(UI.UIPartFactory.GetPart("WFTQ", New Helper.pbsCmdArgs("WFTQ", "PEN"))))
        ' Without a second argument, WFTQ shows pending tasks. WFPENDING, WFDONE and WFALL map to
        ' the statuses, and in WFTQ.URGENT the text after the dot is used as a tag.
        Assert.Equal(2, Rows(UI.UIPartFactory.GetPart("WFTQ", New Helper.pbsCmdArgs("WFTQ"))))
        Assert.Equal(2, Rows(UI.UIPartFactory.GetPart("WFPENDING", Nothing)))
        Assert.Equal(1, Rows(UI.UIPartFactory.GetPart("WFDONE", Nothing)))
        Assert.Equal(3, Rows(UI.UIPartFactory.GetPart("WFALL", Nothing)))
        Assert.Equal(2, Rows(UI.UIPartFactory.GetPart("WFTQ.URGENT", Nothing)))
    End Sub

    ' --- DDB ---
    <Fact>
    Public Sub Ddbui_RunUrlCommandShowsADashboardAndGoHomeReturns()
        ' D1 is the home board. Both of its children link to SALES and differ only by entity, BE1
        ' or BE2.
        TestDb.Exec("INSERT INTO pbs_DBL (dbl_id, dbl_text, link_text, descriptn, entity, parent_dbl) VALUES " &
                    "('D1', 'Home board', 'HOME', 'home desc', '', ''), ('D2', 'Sales', 'SALES', 's', 'BE1', 'D1'), ('D3', 'Sales two', 'SALES', 's2', 'BE2', 'D1')")
        Dim d As UI.Gadget.DDBUI = UI.UIPartFactory.GetPart("DDB", New Helper.pbsCmdArgs("DDB"))
        Assert.Equal("Home board", d.Controls("lblText").Text)
        Assert.Equal("home desc", d.Controls("lblDescriptn").Text)
        ' Opening with no id shows D1, with one link control per child board.
        Assert.Equal(2, d.Controls("pnlLinks").Controls.Count)
        ' The query form uses db=BE2 to choose D3. The bare "SALES" resolves to D2 here.
        d.RunURLCommand("DDB", "id=SALES&db=BE2", "", Nothing)
        Assert.Equal("Sales two", d.Controls("lblText").Text)
        d.RunURLCommand("DDB", "SALES", "", Nothing)
        Assert.Equal("Sales", d.Controls("lblText").Text)
        d.GoHome()
        Assert.Equal("Home board", d.Controls("lblText").Text)

        ' A part opened on D3 treats D3 as its home. After following HOME, GoHome returns to
        ' "Sales two", not to the Home board.
        Dim opened As UI.Gadget.DDBUI = UI.UIPartFactory.GetPart("DDB", New Helper.pbsCmdArgs("DDB", "D3"))
        opened.RunURLCommand("DDB", "HOME", "", Nothing)
        opened.GoHome()
        Assert.Equal("Sales two", opened.Controls("lblText").Text)
    End Sub

End Class
