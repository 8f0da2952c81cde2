''' <summary>The UI dialogs and helpers.</summary>
Public Class UiDialogTests

    <Fact>
    Public Sub Tree_LoadTreeXMLText_BuildsNestedNodesAndReplacesOldOnes()
        Dim tv As New TreeView
        ' The extra node is added first, so finding exactly two top-level nodes after loading
        ' shows that the old nodes are replaced, not appended to.
        tv.Nodes.Add("old")
        ' Setup has an empty Name and one child. HOME has no Tag or ToolTipText attribute, and the
        ' assertions below expect it to come out with an empty Tag and no children.
        Tree.LoadTreeXMLText(tv, "<Tree><Node Name="""" Text=""Setup"" Tag=""Heading"">" &
                                 "<Node Name=""CD"" Text=""Change Database"" Tag=""pbs.BO.PS.CD"" ToolTipText=""CD""/></Node>" &
                                 "<Node Name=""HOME"" Text=""Home""/></Tree>")
        Assert.Equal(2, tv.Nodes.Count)
        Assert.Equal("Setup", tv.Nodes(0).Text)
        Assert.Equal("Heading", tv.Nodes(0).Tag)
        Dim cd As TreeNode = tv.Nodes(0).Nodes(0)
        Assert.Equal({"CD", "Change Database", "pbs.BO.PS.CD", "CD"}, {cd.Name, cd.Text, CStr(cd.Tag), cd.ToolTipText})
        ' A node with no Tag attribute gets an empty string as its Tag, not Nothing.
        Assert.Equal("", tv.Nodes(1).Tag)
        Assert.Equal(0, tv.Nodes(1).Nodes.Count)

        ' Passing Nothing as the XML still clears the view and leaves it empty, rather than
        ' failing.
        Tree.LoadTreeXMLText(tv, Nothing)
        Assert.Equal(0, tv.Nodes.Count)
    End Sub

    ''' <summary>
    ''' The fill action types into the InputDialog's text box before the closer sets the button
    ''' result. The text is therefore in place when the dialog returns.
    ''' </summary>
    Private Shared Function Ask(result As DialogResult, typed As String, pattern As String) As String
        Using TestDb.AutoClose(result, Sub(f) DirectCast(f, InputDialog).txtInput.Text = typed)
            Return GetStringMatchRegexCaseInsensitive(pattern, "default", "Prompt", "")
        End Using
    End Function

    ''' <summary>
    ''' Taken together, these cases show that the answer must match the whole pattern, ignoring
    ''' case. A mismatch or a cancel gives an empty string, never the "default" value passed in.
    ''' </summary>
    <Fact>
    Public Sub Input_GivesTheAnswerOnlyWhenItMatchesThePatternWhole()
        Assert.Equal("ABC", Ask(DialogResult.OK, "ABC", "[a-c]+"))      ' case-insensitive
        Assert.Equal("", Ask(DialogResult.OK, "abcd", "[a-c]+"))        ' the whole answer must match
        Assert.Equal("", Ask(DialogResult.OK, "", "\d+"))               ' empty answer, pattern needs text
        Assert.Equal("", Ask(DialogResult.OK, "", ".*"))                ' empty answer accepted as ""
        Assert.Equal("", Ask(DialogResult.Cancel, "abc", ".*"))         ' cancelled
    End Sub

    <Fact>
    Public Sub Localization_RelabelsThroughTheVocabularyAndBackToEnglish()
        TestDb.Reset()
        ' Only a French entry for "Exit" exists. "File" has no entry, so it is expected to keep
        ' its text.
        TestDb.Exec("INSERT INTO pbs_VOCA (voca_key, lang, voca_text) VALUES (@p0, @p1, @p2)", "Exit", "fr", "Quitter")
        Dim menu As New MenuStrip
        Dim top As New ToolStripMenuItem("File")
        Dim sub1 As New ToolStripMenuItem("Exit")
        top.DropDownItems.Add(sub1)
        menu.Items.Add(top)
        Dim panel As New Panel
        Dim lbl As New Label With {.Text = "Exit"}
        ' The text box also holds "Exit", but Localize is expected to relabel only the label and
        ' leave the text box's content alone.
        Dim box As New TextBox With {.Text = "Exit"}
        panel.Controls.AddRange({lbl, box})
        Try
            pbs.Helper.Context.pbsContext.CurrentLanguage = "fr"
            Localization.LocalizeMenuStrip(menu)
            Localization.Localize(panel)
            Assert.Equal({"File", "Quitter", "Quitter", "Exit"}, {top.Text, sub1.Text, lbl.Text, box.Text})

            ' Going back to English must restore "Exit" from the text "Quitter", so the original
            ' key is not lost when the text is replaced. The third pass checks that it still maps
            ' to French.
            pbs.Helper.Context.pbsContext.CurrentLanguage = "en"
            Localization.LocalizeMenuStrip(menu)
            Assert.Equal("Exit", sub1.Text)

            pbs.Helper.Context.pbsContext.CurrentLanguage = "fr"
            Localization.LocalizeMenuStrip(menu)
            Assert.Equal("Quitter", sub1.Text)
        Finally
            ' The language lives in shared context, so it is reset even when an assertion fails.
            pbs.Helper.Context.pbsContext.CurrentLanguage = "en"
        End Try
    End Sub

    <Fact>
    Public Sub ConfirmDialog_FormatsTheMessageAndGivesTheFormsAnswer()
        ' Placeholders are filled like String.Format. With no arguments, braces that are not
        ' placeholders pass through unchanged instead of raising a format error.
        Assert.Equal("Folder C:\x is not accessible (2)", ConfirmDialog.FormatMessage("Folder {0} is not accessible ({1})", "C:\x", 2))
        Assert.Equal("Error {not a placeholder}", ConfirmDialog.FormatMessage("Error {not a placeholder}"))
        ' The closer cancels the dialog, so Confirm must return the form's own result.
        Using TestDb.AutoClose(DialogResult.Cancel)
            Assert.Equal(DialogResult.Cancel, ConfirmDialog.Confirm("Exit {0}?", "Phoebus"))
        End Using
    End Sub

End Class
