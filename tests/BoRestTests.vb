''' <summary>
''' Exercises business-object helpers against a test database that the constructor resets before
''' each test. The tests cover licence refusal for serial uploads and module guards, and the cached
''' parent/child lists of function forms and dashboard links. They also cover module link lookup and
''' the template and report folder paths. File tests run inside InTempRoot, which points
''' FileRepository.RootFolder at a throwaway folder and restores it afterwards, so the folder
''' helpers resolve paths under that root. Scalar reads single database values to check what the
''' code under test wrote or left alone.
''' </summary>
Public Class BoRestTests

    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so this reset runs before every
        ' test and no test sees rows left by another.
        TestDb.Reset()
    End Sub

    Private Shared Function Scalar(sql As String) As Object
        ' The licence test expects Nothing here when no row matches, so an absent key and a stored
        ' empty value must not be confused.
        Return Helper.ConnectionFactory.ExecuteScalar(sql)
    End Function

    ' Runs the action with FileRepository.RootFolder on a fresh temporary folder, then puts it back.
    Private Shared Sub InTempRoot(action As Action(Of String))
        ' The previous root is captured first so the Finally block can restore it even if the
        ' action throws, keeping later tests on the original folder.
        Dim before = Helper.FileRepository.RootFolder
        ' A GUID in "N" format is 32 hex digits without dashes, which makes the folder name unique
        ' per call so repeated runs do not share a root.
        Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "pbs-bo-" & Guid.NewGuid().ToString("N"))
        Helper.FileRepository.RootFolder = root
        Try
            ' The action receives the root so it can build expected paths such as root/Templates
            ' itself.
            action(root)
        Finally
            Helper.FileRepository.RootFolder = before
            ' The recursive delete removes everything the helpers created under the root, so the
            ' action must cause the root to exist; Directory.Delete throws for a missing folder.
            IO.Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub TheLicenceRefuses()
        ' The upload is attempted with ADMIN signed in, and the assertions below expect it to be
        ' refused all the same, with nothing stored.
        TestDb.LoginAdmin()
        Dim file = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "SERIAL CONTENT")

        ' UploadSerial must throw ApplicationException with "refused" in its message and leave no
        ' SERIAL row in pbs_INSTAL.
        Dim ex = Assert.Throws(Of ApplicationException)(Sub() BO.Serialisation.UploadSerial(file))
        Assert.Contains("refused", ex.Message)
        Assert.Null(Scalar("SELECT inst_value FROM pbs_INSTAL WHERE inst_key = 'SERIAL'"))

        ' Even a serial put in the table by hand gives nothing, so every module is refused, the common ones too.
        TestDb.Exec("INSERT INTO pbs_INSTAL (inst_key, inst_value) VALUES ('SERIAL', @p0)", "SERIAL CONTENT")
        Assert.Null(BO.PhoebusSerialInfo.FetchSerialInfo())
        ' The three keys span modules LA, PS and WF, and each must be refused with a "not
        ' licensed" message.
        For Each key In {"pbs.BO.LA.GL", "pbs.BO.PS.CD", "pbs.BO.WF"}
            ex = Assert.Throws(Of ApplicationException)(Sub() BO.PS.Permission.LicenseGuard(key))
            Assert.Contains("not licensed", ex.Message)
        Next
        ' The message must also name the module, so for pbs.BO.LA.GL it contains LA.
        Assert.Contains("LA", Assert.Throws(Of ApplicationException)(Sub() BO.PS.Permission.LicenseGuard("pbs.BO.LA.GL")).Message)
        ' No row may appear in pbs_UMR after these refusals.
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM pbs_UMR")))
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub TreeListsHangChildrenUnderTheirParents()
        ' A and B have empty parent codes and so are roots, and A1 hangs under A; B has
        ' function_tree false yet is still listed.
        TestDb.Exec("INSERT INTO pbs_PBF (pbf_code, pbf_text, parent_code, function_tree) VALUES ('A', 'Sales', '', true), ('A1', 'Orders', 'A', true), ('B', 'Off', '', false)")
        Dim forms = BO.PBFInfoList.GetFunctionTreeForms()
        ' The roots must come back in insertion order, A then B, since Assert.Equal compares the
        ' sequences element by element.
        Assert.Equal({"A", "B"}, forms.Where(Function(f) f.IsRoot).Select(Function(f) f.PbfCode))
        Dim a = forms.Single(Function(f) f.PbfCode = "A")
        Assert.True(a.HasChildren)
        Assert.Equal("A1", a.MyChildren.Single().PbfCode)
        ' A leaf reports HasChildren False, so the tree here has exactly two levels.
        Assert.False(a.MyChildren(0).HasChildren)
        Assert.False(forms.Single(Function(f) f.PbfCode = "B").FunctionTree)

        ' The list is cached until InvalidateCache.
        TestDb.Exec("INSERT INTO pbs_PBF (pbf_code, parent_code) VALUES ('A2', 'A')")
        ' A2 is already in the table, but the cached list still shows only A1 under A.
        Assert.Single(BO.PBFInfoList.GetFunctionTreeForms().Single(Function(f) f.PbfCode = "A").MyChildren)
        BO.PBFInfoList.InvalidateCache()
        ' After invalidation the list is rebuilt from the table, so A now has two children, A1 and
        ' A2.
        Assert.Equal(2, BO.PBFInfoList.GetFunctionTreeForms().Single(Function(f) f.PbfCode = "A").MyChildren.Count)

        ' D is a root and D1 hangs under it with hide set; the assertions show a hidden link is
        ' still listed and attached as a child.
        TestDb.Exec("INSERT INTO pbs_DBL (dbl_id, dbl_text, link_text, parent_dbl, hide) VALUES ('D', 'Top', 'LA', '', false), ('D1', 'Hidden', 'FA', 'D', true)")
        Dim links = BO.Gadget.DBLInfoList.GetDBLInfoList()
        Dim d = links.Single(Function(l) l.DblId = "D")
        ' An empty parent_dbl comes back as String.Empty, not Nothing.
        Assert.Equal(String.Empty, d.ParentDbl)
        Assert.True(d.HasChildren)
        Dim d1 = d.MyChildren.Single()
        Assert.Equal("D1", d1.DblId)
        Assert.True(d1.Hide)
        Assert.False(d1.HasChildren)
    End Sub

    <Fact>
    Public Sub HavingLinkFindsTheVisibleLinkOfAModule()
        ' D has link_text "la" in lower case and is visible, while E has FA but is hidden.
        TestDb.Exec("INSERT INTO pbs_DBL (dbl_id, link_text, entity, hide) VALUES ('D', 'la', 'BE1', false), ('E', 'FA', '', true)")
        Dim info As BO.Gadget.DBLInfo = Nothing
        ' LA matches "la" regardless of case, and the row comes back through the info argument.
        Assert.True(BO.Gadget.DBLInfoList.HavingLink("LA", info))
        Assert.Equal("BE1", info.Entity)
        ' A hidden link does not count, and info is reset to Nothing on failure even though it
        ' still held D's row from the previous call.
        Assert.False(BO.Gadget.DBLInfoList.HavingLink("FA", info))
        Assert.Null(info)
        ' A module with no link row at all also gives False.
        Assert.False(BO.Gadget.DBLInfoList.HavingLink("HR", info))
    End Sub

    <Fact>
    Public Sub TemplateNameIsTheFileRedownloadCopiesTo()
        InTempRoot(Sub(root)
                       ' Redownload copies the server's Sales.xls to GetTemplateName("Sales.xls".Family).
                       Dim name = BO.FlexcelRepository.GetTemplateName(Helper.StringExtensions.Family("Sales.xls"))
                       ' The template path is RootFolder/Templates followed by the file name.
                       Assert.Equal(IO.Path.Combine(root, "Templates", "Sales.xls"), name)
                       ' The folder exists once these helpers have run, which also gives
                       ' InTempRoot a root to delete afterwards.
                       Assert.True(IO.Directory.Exists(BO.FlexcelRepository.GetTemplateFolder()))
                   End Sub)
    End Sub

    <Fact>
    Public Sub RemoveOldReportDeletesOnlyOutdatedReports()
        InTempRoot(Sub(root)
                       ' GetReportFolder resolves to RootFolder/Reports and must create it,
                       ' because files are written into it right away.
                       Dim folder = BO.FlexcelRepository.GetReportFolder()
                       Assert.Equal(IO.Path.Combine(root, "Reports"), folder)
                       Dim old = IO.Path.Combine(folder, "old.xls"), fresh = IO.Path.Combine(folder, "fresh.xls")
                       IO.File.WriteAllText(old, "")
                       ' Backdating by two days puts old.xls past the cutoff, while fresh.xls
                       ' keeps the current time; the test shows only that two days is old enough
                       ' and a just-written file is not.
                       IO.File.SetLastWriteTime(old, Now.AddDays(-2))
                       IO.File.WriteAllText(fresh, "")
                       BO.FlexcelRepository.RemoveOldReport()
                       Assert.False(IO.File.Exists(old))
                       Assert.True(IO.File.Exists(fresh))
                   End Sub)
    End Sub

End Class
