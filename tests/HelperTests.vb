''' <summary>
''' Checks small helpers of the Helper layer. These are command-argument parsing into shortcut
''' segments, ID, window mode and calling-module flag, and the MatchesRegExp and ToInteger
''' extensions with their Nothing and non-numeric cases. The tests also cover the choice of
''' connection by code and ResStr translation with fallback to the key.
''' </summary>
Public Class HelperTests

    <Fact>
    Public Sub CommandArgumentsAreParsed()
        ' The shortcut is split on "/" into segments, and the second constructor argument becomes
        ' the ID.
        Dim a As New pbsCmdArgs("DDB/HOME", "7")
        Assert.Equal("DDB/HOME", a.ShortCut)
        Assert.Equal("7", a.ID)
        Assert.Equal("DDB", a.GetShortCutSegment(0))
        Assert.Equal("HOME", a.GetShortCutSegment(1))
        ' DDB/HOME is not a calling module, and with no window text ShowInSeperateWindow is False.
        Assert.False(a.IsCallingModule)
        Assert.False(a.ShowInSeperateWindow)

        Dim part As New Object
        ' The fields are set directly to reach a state the constructors do not offer: a bare
        ' module code with an object attached as BO.
        Dim b As New pbsCmdArgs With {._shortCut = "LA", ._ID = "X", ._window = "Dialog", ._BO = part}
        ' LA alone counts as a calling module while LAX at the end does not, so the check is not a
        ' plain prefix test.
        Assert.True(b.IsCallingModule)
        Assert.Equal("X", b.ID)
        Assert.Same(part, b.BO)
        ' Window text "Dialog" and "1" both mean a separate window, and "tab" does not.
        Assert.True(b.ShowInSeperateWindow)
        b._window = "1"
        Assert.True(b.ShowInSeperateWindow)
        b._window = "tab"
        Assert.False(b.ShowInSeperateWindow)
        Assert.False(New pbsCmdArgs("LAX").IsCallingModule)
    End Sub

    <Fact>
    Public Sub MatchesRegExpAndToInteger()
        Dim nothingText As String = Nothing
        ' A Nothing string never matches; the second argument makes matching case-insensitive, so
        ' "Popup" matches "popup|1" only when it is True.
        Assert.False(nothingText.MatchesRegExp("dialog|2", True))
        Assert.True("Popup".MatchesRegExp("popup|1", True))
        Assert.False("Popup".MatchesRegExp("popup|1", False))
        Assert.Equal(42, "42".ToInteger)
        ' Non-numeric text and Nothing both convert to 0 instead of throwing.
        Assert.Equal(0, "abc".ToInteger)
        Assert.Equal(0, nothingText.ToInteger)
    End Sub

    <Fact>
    Public Sub TheConnectionIsChosenByCode()
        Try
            ' The configured codes are LOCAL and TEST, in that order.
            Assert.Equal("LOCAL,TEST", String.Join(",", Connections.GetConnectionList()))
            ' _forceConnectionCode overrides which entry the context reads its database and server
            ' from.
            Connections._forceConnectionCode = "TEST"
            Assert.Equal("phoebus_test", Context.pbsContext.SQLDatabase)
            Assert.Equal("127.0.0.1", Context.pbsContext.ServerName)
            Connections._forceConnectionCode = "LOCAL"
            Assert.Equal("phoebus", Context.pbsContext.SQLDatabase)
            ' An unknown code gives the same database as LOCAL.
            Connections._forceConnectionCode = "UNKNOWN"
            Assert.Equal("phoebus", Context.pbsContext.SQLDatabase)
            ' Lower-case "test" still selects TEST's database, so codes are compared without
            ' regard to case, and the connection string is built from that entry too.
            Connections._forceConnectionCode = "test"
            Using cn = ConnectionFactory.GetDBConnection(False)
                Assert.Contains("Database=phoebus_test", cn.ConnectionString)
            End Using
        Finally
            ' TEST is the code the other tests in this document restore to, so it is put back even
            ' if an assertion fails.
            Connections._forceConnectionCode = "TEST"
        End Try
    End Sub

    <Fact>
    Public Sub ResStrFallsBackToTheKey()
        ' This class has no constructor reset, so the test resets the database itself before
        ' adding the French entry.
        TestDb.Reset()
        TestDb.Exec("INSERT INTO pbs_VOCA (voca_key, lang, voca_text) VALUES (@p0, @p1, @p2)", "Exit", "fr", "Quitter")
        ' In English the key comes back unchanged even though a French text exists.
        Assert.Equal("Exit", ResStr("Exit"))
        Context.pbsContext.CurrentLanguage = "fr"
        Try
            Assert.Equal("Quitter", ResStr("Exit"))
            ' A key with no vocabulary row falls back to the key itself.
            Assert.Equal("No such text", ResStr("No such text"))
        Finally
            ' English is restored in Finally so that later tests are not translated.
            Context.pbsContext.CurrentLanguage = "en"
        End Try
    End Sub

End Class
