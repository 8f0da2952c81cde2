' Main window that turns command shortcuts into actions and hosts UI parts either as navigator
' tabs or in separate forms. LaunchCmd is the entry point. It handles fixed commands inline, and
' any other shortcut goes through FindPart and FindUIPart to a part factory, then through
' DisplayUIPart and AddUIPart into a KryptonPage. Each page's Name is the part's ID string, and
' AddUIPart, PartClose, GetExistingPartById and ChangePartHosting all find pages by that name. The
' cached _CurrentPart is reset whenever a page is removed, and the cached trees are cleared when
' reference data is refreshed or the database is switched.
Imports System.Windows.Forms
Imports System.IO
Imports System.Text
Imports SPC.Helper
Imports SPC.Helper.Generic
Imports pbs.UI
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports pbs.Helper
Imports SPC.Localizator
Imports pbs.Helper.Context

Partial Public Class Phoebus
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>
    ''' Cached navigation trees. LaunchCmd sets all four back to Nothing when reference data is
    ''' refreshed or before switching database, so none of them outlives a data change.
    ''' </summary>
    Private _WF_UserForms_Tree As TreeView
    Private _WF_DDB_Tree As TreeView
    Private _WF_Tree As TreeNode
    Private _WF_Setup As TreeNode

    ''' <summary>
    ''' When True, LaunchCmd refuses every command and only shows the expiry message.
    ''' </summary>
    Private _isExpired As Boolean

    ''' <summary>
    ''' Backing cache for CurrentPart, filled lazily from the selected page. PartClose and
    ''' ChangePartHosting set it to Nothing before removing a page, so it never points at a disposed
    ''' part.
    ''' </summary>
    Private _CurrentPart As UIPart

#Region " Launch Part "
    ''' <summary>
    ''' Single dispatcher for shortcuts. Fixed command names run inline, and any other name is
    ''' treated as a UI part to open. FormClosingHandler only reaches parts shown in a separate
    ''' form. Every path ends by restoring the arrow cursor, including after an exception.
    ''' </summary>
    Public Sub LaunchCmd(ByVal cmdShortCut As String, ByVal cmdArgs As pbsCmdArgs, Optional ByVal FormClosingHandler As FormClosingEventHandler = Nothing)
        Try
            If _isExpired Then
                ConfirmDialog.Confirm(SatResourceProxy.ResStr("Your Serial Number has been expired. Please contact Your software provider for a new one."))
                Exit Sub
            End If

            Select Case cmdShortCut
                Case "ResetBatchNo"
                    BO.PI.ResetBatchNo.DoReset()
                Case "PIN", "pin", "Pin"
                    CreateShortCut()
                Case "imagelist", "IMAGELIST", "ImageList"
                    Dim imageList = SPC.Localizator.ResourcesProxy.GetImageList
                    Using lister As New ListSelector With {._theList = imageList}
                        lister.ShowDialog()
                    End Using

                Case "textlist", "TEXTLIST", "TextList"
                    ' With an English culture the file is "TextList_en.xml" in the report folder.
                    ' It is overwritten, not appended, and then opened with the associated
                    ' program.
                    Dim fn As String = String.Format("TextList_{0}.xml", My.Application.Culture.TwoLetterISOLanguageName)
                    fn = My.Computer.FileSystem.CombinePath(BO.FlexcelRepository.GetReportFolder, fn)
                    My.Computer.FileSystem.WriteAllText(fn, SPC.Localizator.ResourcesProxy.GetTextList, False)
                    UI.Process_Launcher.Process_Start(fn)

                Case "repairdb", "REPAIRDB", "RepairDb"
                    Dim msg As String = BO.DBO.VerifyingAndRepair_All_DBOs()
                    DisplayMsg(msg)

                Case "debugmode", "DEBUGMODE", "DebugMode"
                    ' Toggling debug mode also wires or unwires label localization on the part
                    ' currently shown, so the open tab reflects the new mode at once.
                    pbsContext.DebugMode = Not pbsContext.DebugMode
                    If pbsContext.DebugMode Then
                        DisplayMsg(SatResourceProxy.ResStr("Debug Mode is on"))
                        If Me.CurrentPart IsNot Nothing Then Me.CurrentPart.WireLabelLocalizator()
                    Else
                        DisplayMsg(SatResourceProxy.ResStr("Debug Mode is off"))
                        If Me.CurrentPart IsNot Nothing Then Me.CurrentPart.UnWireLabelLocalizator()
                    End If
                Case "Layout", "LAY", "lay"
                    ' Toggles whether layout settings are stored on the server or the workstation,
                    ' and warns which target is now active.
                    pbsContext.IsServerLayoutMode = Not pbsContext.IsServerLayoutMode
                    If pbsContext.IsServerLayoutMode Then
                        DisplayWarning(SatResourceProxy.ResStr("All layout setting will be save to the server"))
                    Else
                        DisplayWarning(SatResourceProxy.ResStr("All layout setting will be save to the workstation"))
                    End If
                Case "ChangePartHosting"
                    ChangePartHosting(cmdArgs.BO)
                Case "Help"
                    Me.Cursor = Cursors.WaitCursor
                    UI.HelpViewer.ShowTopic(cmdArgs.ID)
                Case "HelpWriter"
                    Me.Cursor = Cursors.WaitCursor
                    If UI.HelpWriter.isPermited Then
                        UI.HelpWriter.ShowTopic(cmdArgs.ID)
                    Else
                        DisplayWarning(SatResourceProxy.ResStr("You don't have permission to edit help"))
                        UI.HelpViewer.ShowTopic(cmdArgs.ID)
                    End If
                Case "ChangeNavigatorStyle"
                    KryptonNavigatorProxy.SetNextWorkSpaceStyle(WorkSpaceNavigator)
                Case "LA", "SO", "PO", "IC", "FA", "RE", "CM", "WF", "HR", "CS", "AM"
                    ' Module shortcuts need a selected business entity. While the code is "***",
                    ' the call is redirected to "CD" so the database is chosen first.
                    If pbsContext.CurrentBECode = "***" Then
                        LaunchCmd("CD", Nothing, Nothing)
                    Else
                        SwitchNavigatorToModule(cmdShortCut)
                    End If
                Case "PS"
                    SwitchNavigatorToModule(cmdShortCut)
                Case "Reload", "RELOAD"
                    MakeUpPhoebus()
                Case "ReloadUDF"
                    Update_User_Defined_Forms()
                Case "ReloadWFT"
                    Update_WF_Nodes()
                Case "ReloadDBL"
                    Update_DDB_TreeNode()
                Case "CloseUIPart", "CLOSEUI", "CLOSEPART"
                    CloseUIPart(cmdArgs.ID)
                Case "REFRESH", "Refresh", "Reset"
                    Me.Cursor = Cursors.WaitCursor
                    MakeUpWorkSpaceNavigator()
                    MakeUpStatusBar()

                ' Matches the refresh menu item's Name, so that menu item doubles as a shortcut.
                ' It invalidates the code and grid-layout caches and drops the cached trees.
                Case mnuRefreshRefData.Name
                    BO.CD.InvalidateCache()
                    BO.GridInitialLayout.InvalidateCached()
                    _WF_Tree = Nothing
                    _WF_UserForms_Tree = Nothing
                    _WF_DDB_Tree = Nothing
                    _WF_Setup = Nothing

                Case "Redownload"
                    ' Synchronises server templates into the local template locations. A template
                    ' missing locally or newer on the server is copied. An older server copy is
                    ' copied only after confirmation, and the local file is backed up first. Equal
                    ' timestamps leave the local file untouched.
                    If Not String.IsNullOrEmpty(BO.FlexelReporter._ServerReportTemplatesFolder) Then
                        Dim serverdir As String = BO.FlexelReporter._ServerReportTemplatesFolder
                        If Not My.Computer.FileSystem.DirectoryExists(serverdir) Then
                            UI.ConfirmDialog.Confirm(SatResourceProxy.ResStr("Folder {0} is not accessible"), serverdir)
                            ' Exit Select abandons the whole command when the shared folder cannot
                            ' be reached.
                            Exit Select
                        End If

                        For Each tpl As String In My.Computer.FileSystem.GetFiles(serverdir)
                            Dim fi As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(tpl)
                            ' Strips the server folder and its backslash, e.g.
                            ' "\\srv\tpl\Sales.xls" becomes "Sales.xls". The result then passes
                            ' through Family to build the local template path.
                            Dim tplName As String = tpl.Replace(serverdir & "\", String.Empty)
                            Dim templateFile As String = BO.FlexcelRepository.GetTemplateName(tplName.Family)

                            Dim localFile As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(templateFile)
                            If Not localFile.Exists Then
                                My.Computer.FileSystem.CopyFile(tpl, templateFile, True)
                            Else
                                If fi.LastWriteTime > localFile.LastWriteTime Then
                                    My.Computer.FileSystem.CopyFile(tpl, templateFile, True)
                                ElseIf fi.LastWriteTime < localFile.LastWriteTime Then
                                    If UI.ConfirmDialog.Confirm(SatResourceProxy.ResStr("Template {0} on server is older than the one on your local PC. Download it anyway?"), tpl) = DialogResult.OK Then
                                        ' The local copy is kept by renaming it with the current
                                        ' date-time string and ".bak" appended before the server
                                        ' copy overwrites it.
                                        My.Computer.FileSystem.RenameFile(templateFile, StrUtilities.FileName(templateFile) & Now.ToDateTimeString & ".bak")
                                        My.Computer.FileSystem.CopyFile(tpl, templateFile, True)
                                    End If
                                End If
                            End If
                        Next tpl
                    Else
                        DisplayWarning(SatResourceProxy.ResStr("You don't have shared template folder"))
                    End If
                Case "CD"
                    ' Switching database is refused while any working tab is open. Otherwise
                    ' "CD_EXE" goes back through LaunchCmd, where it falls into Case Else and is
                    ' opened as a part.
                    If MyWorkingParts.Count > 0 Then
                        Dim msg As String = SatResourceProxy.ResStr("You need to close all working tab before switching to the new database")
                        ConfirmDialog.Confirm(msg)
                        DisplayMsg(msg)
                    Else
                        LaunchCmd("CD_EXE", Nothing, Nothing)

                        _WF_Tree = Nothing
                        _WF_UserForms_Tree = Nothing
                        _WF_DDB_Tree = Nothing
                        _WF_Setup = Nothing
                    End If
                Case Else
                    Me.Cursor = Cursors.WaitCursor
                    ' Generic path: look up a part, check permission, apply the license guard, log
                    ' the activity, then choose where to host it.
                    Dim uiPart As UIPart = FindPart(cmdShortCut, cmdArgs)
                    If uiPart Is Nothing Then
                        DisplayWarning(SatResourceProxy.ResStr("Command {0} is not accessible"), cmdShortCut)
                    Else
                        If Not uiPart.isPermited Then
                            DisplayWarning(SatResourceProxy.ResStr("Function : {0} is not accessible."), uiPart.PartTitle)
                        Else
                            BO.PS.Permission.LicenseGuard(uiPart.SecurityKey)
                            BO.PS.UTR.WriteActivityEvent(pbsContext.CurrentUserCode, uiPart.PartTitle, "", "")
                            ' Analyser parts are never put in a tab. They open in a separate form,
                            ' passing True only when _window is exactly "2".
                            If TypeOf uiPart Is AnalyserUI Then
                                If cmdArgs IsNot Nothing AndAlso cmdArgs._window = "2" Then
                                    PartHostingForm.ShowPartForm(uiPart, True, "", FormClosingHandler, Nothing)
                                Else
                                    PartHostingForm.ShowPartForm(uiPart, False, "", FormClosingHandler, Nothing)
                                End If
                            ElseIf cmdArgs Is Nothing OrElse cmdArgs._RelatedData Is Nothing OrElse Not TypeOf cmdArgs._RelatedData Is Dictionary(Of String, String) Then
                                If cmdArgs Is Nothing Then
                                    DisplayUIPart(uiPart)
                                Else
                                    ' The patterns are unanchored, so any value containing
                                    ' "dialog" or "2" selects the True form mode. That test runs
                                    ' before the "popup|1" test. Anything else falls back to a
                                    ' tab.
                                    If cmdArgs._window.MatchesRegExp("dialog|2", True) Then
                                        PartHostingForm.ShowPartForm(uiPart, True, "", FormClosingHandler, Nothing)
                                    ElseIf cmdArgs._window.MatchesRegExp("popup|1", True) Then
                                        PartHostingForm.ShowPartForm(uiPart, False, "", FormClosingHandler, Nothing)
                                    Else
                                        DisplayUIPart(uiPart)
                                    End If
                                End If
                            Else
                                ' With a dictionary, an optional trimmed "action" entry is carried
                                ' along. A separate form receives it directly. A tab runs it
                                ' through LaunchPartCommand only after the part is displayed and
                                ' wired.
                                Dim relatedData As Dictionary(Of String, String) = cmdArgs._RelatedData
                                Dim action As String = String.Empty
                                If relatedData.ContainsKey("action") Then
                                    action = relatedData("action").Trim
                                End If
                                If cmdArgs.ShowInSeperateWindow Then
                                    ' Either the args' _window or an exact "dialog" or "2" in the
                                    ' dictionary's "window" entry selects True. The dictionary
                                    ' check is anchored, unlike the _window check.
                                    If cmdArgs._window.MatchesRegExp("dialog|2", True) OrElse (relatedData.ContainsKey("window") AndAlso relatedData("window").MatchesRegExp("^dialog$|^2$", True)) Then
                                        PartHostingForm.ShowPartForm(uiPart, True, action, FormClosingHandler, Nothing)
                                    Else
                                        PartHostingForm.ShowPartForm(uiPart, False, action, FormClosingHandler, Nothing)
                                    End If
                                Else
                                    DisplayUIPart(uiPart)
                                    If Not String.IsNullOrEmpty(action) Then
                                        uiPart.LaunchPartCommand(action)
                                    End If
                                End If
                            End If

                            Me.Cursor = Cursors.Arrow
                        End If
                    End If
            End Select

        Catch ex As Exception
            DisplayException(ex)
            Me.Cursor = Cursors.Arrow
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

#End Region 'Launch Part

#Region "   UIPart Method "

    ''' <summary>
    ''' Finds the first UIPart control on the selected page and caches it. It returns Nothing when
    ''' no page is selected or the page holds no UIPart.
    ''' </summary>
    Private ReadOnly Property CurrentPart As UIPart
        Get
            If _CurrentPart Is Nothing Then
                If WorkSpaceNavigator.SelectedPage IsNot Nothing Then
                    For Each ctl As Control In WorkSpaceNavigator.SelectedPage.Controls
                        If TypeOf ctl Is UIPart Then
                            _CurrentPart = ctl
                            Exit For
                        End If
                    Next ctl
                End If
            End If
            Return _CurrentPart
        End Get
    End Property

    ''' <summary>
    ''' Order matters here. The close is logged and module usage unregistered while the part is
    ''' still usable, then the part is unwired and its page found by ID name before the part is
    ''' disposed. Errors while removing or disposing the page are swallowed, so the close always
    ''' completes. Setting part to Nothing affects only this ByVal parameter.
    ''' </summary>
    Public Sub PartClose(ByVal part As UIPart) Implements IPartHost.PartClose
        If part Is Nothing Then Exit Sub
        BO.ALOG.Log("User", part.GetIdValue, String.Format("User closes function {0}", part.PartTitle), "Close")
        BO.PS.UMR.UnRegModuleUsage(part.SecurityKey)
        part.UnWire()
        Dim myPage As ComponentFactory.Krypton.Navigator.KryptonPage = Nothing
        For Each aPage As ComponentFactory.Krypton.Navigator.KryptonPage In Me.WorkSpaceNavigator.Pages
            If aPage.Name.Equals(part.GetIdValue.ToString) Then
                myPage = aPage
                Exit For
            End If
        Next
        _CurrentPart = Nothing
        part.Dispose()
        part = Nothing
        Try
            If myPage IsNot Nothing Then
                Me.WorkSpaceNavigator.Pages.Remove(myPage)
                myPage.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Substitutes fresh args when none are given and stores the upper-cased name in them, e.g.
    ''' "so" becomes "SO". A caller's args object is modified in place.
    ''' </summary>
    Public Function FindPart(ByVal FunctionName As String, ByVal CmdArgs As pbsCmdArgs) As UIPart
        If CmdArgs Is Nothing Then CmdArgs = New pbsCmdArgs
        CmdArgs._shortCut = FunctionName.ToUpper
        Return FindUIPart(CmdArgs)
    End Function

    ''' <summary>
    ''' Factories are asked in a fixed order: RE, FA, HR, then the general factory. The first
    ''' non-Nothing part wins, so an earlier factory shadows a later one that knows the same
    ''' shortcut. The args are attached to the part as _callingArg.
    ''' </summary>
    Public Shared Function FindUIPart(ByVal CmdArgs As pbsCmdArgs) As UIPart
        Dim FunctionName As String = CmdArgs.ShortCut
        Dim res As UIPart = REUIPartFactory.GetPart(FunctionName, CmdArgs)
        If res Is Nothing Then res = FAUIPartFactory.GetPart(FunctionName, CmdArgs)
        If res Is Nothing Then res = HRUIPartFactory.GetPart(FunctionName, CmdArgs)
        If res Is Nothing Then res = UIPartFactory.GetPart(FunctionName, CmdArgs)
        If res IsNot Nothing Then
            If CmdArgs Is Nothing Then CmdArgs = New pbsCmdArgs
            res._callingArg = CmdArgs
        End If
        Return res
    End Function

    ''' <summary>
    ''' A part whose ID is already open replaces the old tab: the old part is closed before the new
    ''' one is added. If adding fails, the new part is closed so no half-built tab remains.
    ''' </summary>
    Private Sub DisplayUIPart(ByVal part As UIPart)
        Try
            Dim existpart As UIPart = Nothing
            For Each item As UIPart In Me.MyParts
                If item.GetIdValue = part.GetIdValue Then
                    existpart = item
                    Exit For
                End If
            Next item

            If existpart IsNot Nothing Then PartClose(existpart)
            AddUIPart(part)
            DisplayMsg(SatResourceProxy.ResStr("READY"))
        Catch ex As Exception
            DisplayException(ex)
            If part IsNot Nothing Then PartClose(part)
        End Try
    End Sub

    ''' <summary>
    ''' Wires the part to this host and wraps it in a fill-docked page. The page is named by the
    ''' part's ID string, and its title and small image come from the part. Layout is suspended
    ''' while the page is built.
    ''' </summary>
    Private Sub AddUIPart(ByVal part As UIPart)
        If part Is Nothing Then Exit Sub
        BO.ALOG.Log("User", part.GetIdValue, String.Format("User opens function {0}", part.PartTitle), "Open")
        part.WireUpTo(Me)
        Me.SuspendLayout()

        Dim aPage As New ComponentFactory.Krypton.Navigator.KryptonPage()
        aPage.BackColor = KryptonManager1.GlobalPalette.GetBackColor1(CType(57, PaletteBackStyle), PaletteState.Normal)
        aPage.Width = Me.WorkSpaceNavigator.Width
        aPage.Height = Me.WorkSpaceNavigator.Height
        aPage.Controls.Add(part)
        aPage.Name = part.GetIdValue.ToString
        aPage.TextTitle = part.PartTitle
        aPage.Text = aPage.TextTitle
        aPage.ImageSmall = part.Image
        part.Dock = DockStyle.Fill
        Me.WorkSpaceNavigator.Pages.Add(aPage)
        ' When the new page is the only one, the selection-changed handler is called directly.
        ' Otherwise the new page is selected explicitly.
        If Me.WorkSpaceNavigator.Pages.Count = 1 Then
            WorkSpaceNavigator_SelectedPageChanged(Nothing, Nothing)
        Else
            WorkSpaceNavigator.SelectedPage = aPage
        End If
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Closing an ID that has no open tab does nothing.
    ''' </summary>
    Private Sub CloseUIPart(ByVal UIPartID As String)
        Dim part As pbs.UI.UIPart = GetExistingPartById(UIPartID)
        If part IsNot Nothing Then PartClose(part)
    End Sub

    Private Function GetExistingPartById(ByVal UIPartID As String) As pbs.UI.UIPart
        Dim existingPart As pbs.UI.UIPart = Nothing
        For Each ctlNavigatorPage As KryptonPage In Me.WorkSpaceNavigator.Pages
            ' A page counts only if its name equals the ID and its first control is a UIPart.
            If ctlNavigatorPage.Name = UIPartID AndAlso ctlNavigatorPage.Controls.Count > 0 AndAlso TypeOf (ctlNavigatorPage.Controls(0)) Is pbs.UI.UIPart Then
                existingPart = ctlNavigatorPage.Controls(0)
                Exit For
            End If
        Next
        Return existingPart
    End Function

    ''' <summary>
    ''' Moves a part that is open in a tab into a non-modal separate form. Nothing happens if the
    ''' part is not currently in a tab.
    ''' </summary>
    Private Sub ChangePartHosting(ByVal part As UIPart)
        If part Is Nothing Then Exit Sub
        Dim partId As Object = part.GetIdValue
        Dim existingPart As pbs.UI.UIPart = GetExistingPartById(partId)
        If existingPart IsNot Nothing Then
            existingPart.UnWire()
            Dim myPage As KryptonPage = Nothing
            For Each aPage As KryptonPage In Me.WorkSpaceNavigator.Pages
                If aPage.Name.Equals(partId) Then
                    myPage = aPage
                    Exit For
                End If
            Next
            If myPage IsNot Nothing Then
                _CurrentPart = Nothing
                ' Controls.Clear detaches the part without disposing it, so disposing the page
                ' afterwards leaves the part alive for the new form.
                myPage.Controls.Clear()
                Me.WorkSpaceNavigator.Pages.Remove(myPage)
                myPage.Dispose()
            End If
            PartHostingForm.ShowPartForm(existingPart, False, "", Nothing, Nothing)
        End If
    End Sub
#End Region '     UIPart Method 

#Region "   sub "

    ''' <summary>
    ''' Writes a batch file that starts Phoebus.exe with the given connection argument and then
    ''' exits. Any existing file is deleted first. With SelectConnection "Main", the text is a blank
    ''' line, "START Phoebus.exe Main", then "EXIT".
    ''' </summary>
    Private Sub CreateBat(ByRef batFileName As String, ByVal SelectConnection As String)
        If My.Computer.FileSystem.FileExists(batFileName) Then My.Computer.FileSystem.DeleteFile(batFileName)
        Dim strLine As New StringBuilder()
        strLine.AppendLine()
        strLine.AppendFormat("START Phoebus.exe {0}", SelectConnection)
        strLine.AppendLine()
        strLine.Append("EXIT")
        My.Computer.FileSystem.WriteAllText(batFileName, strLine.ToString, False)
    End Sub

#End Region

End Class
