' Holds the Phoebus main form's command handling: window size buttons, switching the navigator
' between full and mini width, choosing or importing skins, launching commands from the navigator
' tree, and routing menu commands by item name. Tree, menu and command-box clicks end either in
' LaunchCmd with a command code or in CommandRouting, which compares the command string with menu
' item names and a few literal strings. The handlers share form state: the saved full navigator
' width in _width, the tree expand flags, the _isCalledFromPhoebusSystem switch that skips saving
' settings and changes how exit works, the My.Settings navigator and dashboard values, and the
' skin mode and file kept in SettingsProvider.
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Toolkit
Imports pbs.Helper
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Workspace
Imports System.Drawing
Imports pbs.Helper.Context
Imports SPC.Helper
Imports SPC.Helper.FunctionCustomException
Imports pbs.Helper.UIServices
Imports pbs.UI
Imports pbs.BO
Imports pbs.UsrMan

Partial Public Class Phoebus
    Inherits KryptonForm
    Implements IPartHost, IAlertService

#Region "Screen Normal - Screen Full"

    ''' <summary>
    ''' Any state other than maximized, minimized included, goes to maximized; only a maximized
    ''' window goes back to normal.
    ''' </summary>
    Private Sub btnFormMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFormMax.Click
        If WindowState = FormWindowState.Maximized Then
            WindowState = FormWindowState.Normal
        Else
            WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub btnFormMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFormMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

#End Region

#Region "Navigator, WorkSpace..."

    Private Sub NavigatorMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_NavigatorMode.Click
        ' Passes a KryptonNavigatorProxy wrapping WorkSpaceNavigator to PropertiesDialog, rather
        ' than the navigator itself.
        PropertiesDialog.ShowPropertiesOf(New KryptonNavigatorProxy(WorkSpaceNavigator))
    End Sub

#End Region


    ''' <summary>
    ''' Sets the UI culture from the current user's language code, using the default language
    ''' through Nz, for the current entity's DBInfo.
    ''' </summary>
    Private Shared Sub DetectCulture()
        Dim dl As String = pbs.UsrMan.ODInfoList.GetODInfo(pbs.Helper.Context.pbsContext.CurrentUserCode()).Lang
        dl = pbs.Helper.StrUtilities.Nz(dl, pbs.BO.SettingsProvider._DefaultLanguage.ToString)
        Dim di As pbs.BO.PS.DBInfo = pbs.BO.PS.DBInfoList.GetDBInfo(pbs.Helper.Context.pbsContext.CurrentBECode())
        ' The match is case-sensitive and takes only all-upper or all-lower codes: "ru" and "RU"
        ' give ru-RU, but "Ru" falls to Case Else and gives en-US. Any unknown code also gives
        ' en-US.
        Select Case dl
            Case "RU", "ru"
                di.ChangeUILanguageCulture("ru-RU", "ru")
            Case "VI", "vi"
                di.ChangeUILanguageCulture("vi-VN", "vi")
            Case "FR", "fr"
                di.ChangeUILanguageCulture("fr-CA", "fr")
            Case Else
                di.ChangeUILanguageCulture("en-US", "en")
        End Select

    End Sub


#Region "Toolstrip/navigator Toggle"
    ''' <summary>
    ''' Never narrower than 220: a saved _width of 150 returns 220, while 300 returns 300.
    ''' </summary>
    Public Function NavigatorDefaultWidth() As Integer
        Return System.Math.Max(220, _width)
    End Function

    ''' <summary>
    ''' The getter reads the saved NavigatorFull flag. The setter treats OutlookMini as mini and
    ''' every other mode as full.
    ''' </summary>
    Public Property NavigatorDefaultMode() As NavigatorMode
        Get
            Return If(My.Settings.NavigatorFull, NavigatorMode.OutlookFull, NavigatorMode.OutlookMini)
        End Get
        Set(ByVal Value As NavigatorMode)
            ' When the form runs inside the Phoebus system, the chosen mode is not written to
            ' settings.
            If _isCalledFromPhoebusSystem Then Return
            If Value = NavigatorMode.OutlookMini Then
                My.Settings.NavigatorFull = False
            Else
                My.Settings.NavigatorFull = True
            End If

        End Set
    End Property

    Private Sub PhoebusGround_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles PhoebusGround.SplitterMoved
        ' The mini width that ToggleNavigator sets is not kept: only a full width is saved. Only the
        ' width is updated. The stored height stays as it was.
        If _isCalledFromPhoebusSystem OrElse Navigator.NavigatorMode = NavigatorMode.OutlookMini Then Return
        My.Settings.NavigatorSize = New System.Drawing.Size(PhoebusGround.SplitterDistance, My.Settings.NavigatorSize.Height)
        ' _width keeps the last full-mode width so ToggleNavigator can restore it when leaving
        ' mini mode.
        _width = PhoebusGround.SplitterDistance
    End Sub

    ''' <summary>
    ''' Switches the navigator between OutlookFull and OutlookMini. Layout is suspended on both
    ''' controls while the splitter and the navigator change together.
    ''' </summary>
    Private Sub ToggleNavigator()
        Try
            PhoebusGround.SuspendLayout()
            Navigator.SuspendLayout()
            If Navigator.NavigatorMode = NavigatorMode.OutlookFull Then
                'we are in max mode and we clck on icon to switch to mini
                PhoebusGround.FixedPanel = FixedPanel.Panel1
                PhoebusGround.IsSplitterFixed = True
                ' The full width must be saved before SplitterDistance is changed below, or the
                ' narrow mini width would be lost in its place.
                _width = PhoebusGround.SplitterDistance
                ' The mode is changed before SplitterDistance, so the SplitterMoved handler sees
                ' OutlookMini and does not save the mini width.
                Navigator.NavigatorMode = NavigatorMode.OutlookMini
                Dim width As Integer = Navigator.PreferredSize.Width
                ' Min size and splitter distance both equal the navigator's preferred mini width,
                ' so with the splitter fixed the panel stays at exactly that width.
                PhoebusGround.Panel1MinSize = width
                PhoebusGround.SplitterDistance = width
            Else
                'we are in mini mode and we click on icon to switch to max
                Navigator.NavigatorMode = NavigatorMode.OutlookFull
                ' Here the mode is already OutlookFull, so moving the splitter back to _width lets
                ' SplitterMoved record that width again.
                PhoebusGround.FixedPanel = FixedPanel.None
                PhoebusGround.IsSplitterFixed = False
                PhoebusGround.Panel1MinSize = 100
                PhoebusGround.SplitterDistance = _width
            End If
            ' Saved through the property, so its _isCalledFromPhoebusSystem guard applies.
            NavigatorDefaultMode = Navigator.NavigatorMode
            SetMinimumSize()
            Navigator.ResumeLayout()
            PhoebusGround.ResumeLayout()
        Catch ex As Exception
            DisplayException(ex)
        End Try
    End Sub

#End Region

#Region "SkinManagemement"
    ''' <summary>
    ''' mode is the name of a skin menu item. Each built-in skin resets the palette before choosing
    ''' its base mode. The custom skin only switches to PaletteMode.Custom without a reset, so
    ''' values loaded by Import_Skin stay. A name that matches no case leaves the palette alone but
    ''' still gets the fonts and is stored as the mode.
    ''' </summary>
    Private Sub Set_Current_Skin(ByVal mode As String)
        If String.IsNullOrEmpty(mode) Then Return
        PhoebusGround.SuspendLayout()
        Select Case mode
            Case MnuSkinSystem.Name
                KryptonPalette1.ResetToDefaults(True)
                KryptonPalette1.BasePaletteMode = PaletteMode.ProfessionalSystem
            Case MnuSkinOffice2003.Name
                KryptonPalette1.ResetToDefaults(True)
                KryptonPalette1.BasePaletteMode = PaletteMode.ProfessionalOffice2003
            Case MnuSkinVistaBlack.Name
                KryptonPalette1.ResetToDefaults(True)
                KryptonPalette1.BasePaletteMode = PaletteMode.Office2007Black
            Case MnuSkinVistaBlue.Name
                KryptonPalette1.ResetToDefaults(True)
                KryptonPalette1.BasePaletteMode = PaletteMode.Office2007Blue
            Case MnuSkinVistaGray.Name
                KryptonPalette1.ResetToDefaults(True)
                KryptonPalette1.BasePaletteMode = PaletteMode.Office2007Silver
            Case mnuSkinSparkleBlue.Name
                KryptonPalette1.ResetToDefaults(True)
                KryptonPalette1.BasePaletteMode = PaletteMode.SparkleBlue
            Case mnuSkinSparkleOrange.Name
                KryptonPalette1.ResetToDefaults(True)
                KryptonPalette1.BasePaletteMode = PaletteMode.SparkleOrange
            Case mnuSkinSparklePurple.Name
                KryptonPalette1.ResetToDefaults(True)
                KryptonPalette1.BasePaletteMode = PaletteMode.SparklePurple
            Case MnuSkinCustom.Name
                KryptonPalette1.BasePaletteMode = PaletteMode.Custom
        End Select
        ' Fonts are set again after every switch because ResetToDefaults above would otherwise
        ' leave the palette's default fonts.
        KryptonPalette1.LabelStyles.LabelNormalControl.StateCommon.ShortText.Font = SettingsProvider.CaptionFont
        KryptonPalette1.LabelStyles.LabelNormalPanel.StateCommon.ShortText.Font = SettingsProvider.CaptionFont
        KryptonPalette1.HeaderStyles.HeaderPrimary.StateCommon.Content.ShortText.Font = SettingsProvider.HeaderFont
        PhoebusGround.ResumeLayout()
        ' The stored mode drives the menu checkmarks and Import_Skin's decision after a failed
        ' import.
        SettingsProvider._Current_Skin_Mode = mode
        Reset_Skin_Menu()
    End Sub

    ''' <summary>
    ''' Checks the item whose name equals the stored mode and unchecks every other menu item.
    ''' Separators and other non-menu items are skipped by the TypeOf test.
    ''' </summary>
    Private Sub Reset_Skin_Menu()
        Dim mnuItem As ToolStripItem
        For Each mnuItem In mnuSkins.DropDownItems
            If mnuItem.Name = SettingsProvider._Current_Skin_Mode Then
                CType(mnuItem, ToolStripMenuItem).Checked = True
            Else
                If TypeOf mnuItem Is ToolStripMenuItem Then CType(mnuItem, ToolStripMenuItem).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Order matters: the palette is reset and filled from the file first, then Set_Current_Skin
    ''' with the custom name keeps those values because the custom case does no reset.
    ''' </summary>
    Private Sub Import_Skin(ByVal IFileName As String)
        Try
            KryptonPalette1.ResetToDefaults(True)
            KryptonPalette1.Import(IFileName)
            SettingsProvider._Current_Skin_File = IFileName
            Set_Current_Skin(MnuSkinCustom.Name)
        Catch ex As Exception
            DisplayException(ex)
            ' A failed import puts back the skin in use, unless that is this very custom file.
            If SettingsProvider._Current_Skin_Mode <> MnuSkinCustom.Name OrElse IFileName <> SettingsProvider._Current_Skin_File Then LoadDefaultSkin()
        End Try
    End Sub

    Private Sub Import_Skin()
        ' An empty name means the dialog was cancelled, so nothing is imported.
        Dim iFileName As String = FileServices.AskImportFileName("Phoebus Skin File", "*.skin;*.XML")
        If Not String.IsNullOrEmpty(iFileName) Then
            Import_Skin(iFileName)
        End If
    End Sub

#End Region

#Region "Menu command behaviors"
#Region "Tree view"
    ''' <summary>
    ''' Unless a collapse was started by TreeView_NodeMouseClick (expandManualFlag), the built-in
    ''' collapse is cancelled and expandFlag asks the coming click handler to do it. While the tree
    ''' loads, nothing is blocked.
    ''' </summary>
    Private Sub TreeView_BeforeCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
        If treeloadingFlag Then Return
        If Not expandManualFlag Then
            e.Cancel = True
            expandFlag = True
        End If
        expandManualFlag = False
    End Sub

    ''' <summary>
    ''' Same pattern as BeforeCollapse. A click on a closed node first cancels here and sets
    ''' expandFlag. TreeView_NodeMouseClick then sets expandManualFlag and calls Expand. That
    ''' re-enters this handler, which lets the expand through and clears the flag.
    ''' </summary>
    Private Sub TreeView_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
        If treeloadingFlag Then Return
        If Not expandManualFlag Then
            e.Cancel = True
            expandFlag = True
        End If
        expandManualFlag = False
    End Sub

    Private Sub TreeView_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        ' Acts only when a before-event cancelled a toggle; clicks that cancelled nothing leave
        ' the node as it is.
        If expandFlag Then
            expandFlag = False
            expandManualFlag = True
            If e.Node.IsExpanded = True Then
                e.Node.Collapse()
            Else
                e.Node.Expand()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the command from the node name. "PBF_" opens a form: "PBF_ABC" launches FORM with ID
    ''' "ABC". "DBL_" sends the rest of the name to an open DDBUI part if there is one, else
    ''' launches DDB with it. Any other name is itself the command code. Both expand flags are
    ''' cleared first so an earlier cancelled toggle is not carried over.
    ''' </summary>
    Private Sub TreeNodeClickHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        expandFlag = False
        expandManualFlag = False
        Select Case True
            Case e.Node.Name.StartsWith("PBF_", StringComparison.OrdinalIgnoreCase)
                LaunchCmd("FORM", New pbsCmdArgs("FORM") With {._ID = e.Node.Name.Substring(4)}, Nothing)
            Case e.Node.Name.StartsWith("DBL_", StringComparison.OrdinalIgnoreCase)
                Dim p As UIPart = GetExistingPartById("DDBUI")
                If p IsNot Nothing AndAlso TypeOf (p) Is Gadget.DDBUI Then
                    VisibilizePart(p)
                    DirectCast(p, Gadget.DDBUI).RunURLCommand("DDB", e.Node.Name.Substring(4), "", Nothing)
                Else
                    LaunchCmd("DDB", New pbsCmdArgs("DDB") With {._ID = e.Node.Name.Substring(4)}, Nothing)
                End If
            Case Else
                LaunchCmd(e.Node.Name, Nothing, Nothing)
        End Select
    End Sub

    Private Sub TreeView_NodeMouseHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseHoverEventArgs)
        Dim t As TreeView = TryCast(sender, TreeView)
        If t Is Nothing Then Return
        t.SelectedNode = e.Node
        ' Hovering also moves the selection, so Enter in TreeView_KeyDown acts on the node under
        ' the mouse.
        DisplayMsg(ResStr("Short Command: {0}"), t.SelectedNode.ToolTipText)
    End Sub

    Private Sub TreeView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim t As TreeView = TryCast(sender, TreeView)
        If t Is Nothing Then Return
        If e.KeyCode = Keys.Enter And Not t.SelectedNode Is Nothing Then
            ' The full node name is passed as is; the "PBF_" and "DBL_" prefixes that
            ' TreeNodeClickHandler splits off are not split off here.
            LaunchCmd(t.SelectedNode.Name, Nothing, Nothing)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' cmd is compared with menu item names and with the literal strings "FormClose", "Info" and
    ''' "ToggleNavigator". An unmatched cmd does nothing, and any exception not caught inside a
    ''' branch is shown through ShowError.
    ''' </summary>
    Private Sub CommandRouting(ByVal cmd As String)
        Try
            Select Case cmd
                Case mnuSerialization.Name
                    Dim fileName As String = FileServices.AskImportFileName("Phoebus Serialization", "*.dat", ResStr("Select serialization file"))
                    ' The upload runs only when a name was chosen and that file exists.
                    If (Not String.IsNullOrEmpty(fileName)) AndAlso My.Computer.FileSystem.FileExists(fileName) Then
                        Serialisation.UploadSerial(fileName)
                        DisplayMsg(ResStr("Serialization updated"))
                    End If
                Case Inbox.Name
                    CheckSerialization()
                    LaunchCmd("WFTQ", New pbsCmdArgs("WFTQ", "PEN"), Nothing)
                Case Exiting.Name, "FormClose" 'from window Close Function call
                    Try
                        ' Inside the Phoebus system, exit only clears module usage and closes this
                        ' form, with no confirmation, settings save or application exit.
                        If _isCalledFromPhoebusSystem Then
                            pbs.BO.PS.UMR.ClearMyModuleUsage()
                            Me.Close()
                        Else
                            If (Not WorkSpaceNavigator Is Nothing) Then
                                If WorkSpaceNavigator.Pages.Count > 0 Then
                                    ' Confirmation is asked only when workspace pages are open;
                                    ' with none, exit goes ahead at once.
                                    If ConfirmDialog.Confirm(ResStr("Exiting") & " Phoebus ?") <> DialogResult.OK Then
                                        Return
                                    End If
                                End If
                            End If
                            pbs.BO.FlexcelRepository.RemoveOldReport()
                            BO.ALOG.Log("User", "Phoebus", "User logout from Phoebus", "Logout")
                            ' Parts are gathered before any is closed, so the Pages collection is
                            ' not changed while it is being enumerated.
                            Dim dashboardList As New List(Of UIPart)
                            If (Not WorkSpaceNavigator Is Nothing) Then
                                If WorkSpaceNavigator.Pages.Count > 0 Then
                                    For Each p As KryptonPage In WorkSpaceNavigator.Pages
                                        For Each c In p.Controls
                                            If TypeOf c Is UIPart Then
                                                dashboardList.Add(CType(c, UIPart))
                                            End If
                                        Next
                                    Next
                                End If
                            End If
                            ' Cleared first, then set back to True if any closed part is a DDBUI,
                            ' so the saved flag records whether a dashboard was open at exit.
                            My.Settings.LoadDashBoard = False
                            If dashboardList.Count > 0 Then
                                For Each part As UIPart In dashboardList
                                    If TypeOf (part) Is Gadget.DDBUI Then My.Settings.LoadDashBoard = True
                                    part.Close()
                                Next
                            End If

                            ' If any page is still open after the parts were closed, the method
                            ' stops here without saving settings, logging out or exiting.
                            If (Not WorkSpaceNavigator Is Nothing) AndAlso WorkSpaceNavigator.Pages.Count = 0 Then
                                SaveSettingsBeforeExit()
                                BO.PS.UTR.WriteLogOutEvent()
                                BO.PS.UMR.ClearMyModuleUsage()
                                Application.Exit()
                            End If
                        End If
                    Catch ex As Exception
                        DisplayException(ex)
                        ' On any failure during exit, module usage is still cleared and the form
                        ' or application still closes, but settings are not saved.
                        If _isCalledFromPhoebusSystem Then
                            pbs.BO.PS.UMR.ClearMyModuleUsage()
                            Me.Close()
                        Else
                            pbs.BO.PS.UMR.ClearMyModuleUsage()
                            Application.Exit()
                        End If
                    End Try
                Case mnuFlagEN.Name
                    Dim BE As BO.PS.DBInfo = BO.PS.DBInfoList.GetDBInfo(pbsContext.CurrentBECode())
                    ' English passes empty culture strings, unlike DetectCulture's "en-US". Each
                    ' language branch invalidates the VOCAs cache before MakeUpPhoebus, so the
                    ' rebuild does not use entries cached under the old language.
                    BE.ChangeUILanguageCulture("", "")
                    BO.PS.VOCAs.InvalidateCache()
                    MakeUpPhoebus()
                Case mnuFlagFR.Name
                    Dim BE As BO.PS.DBInfo = BO.PS.DBInfoList.GetDBInfo(pbsContext.CurrentBECode())
                    BE.ChangeUILanguageCulture("fr-CA", "fr")
                    BO.PS.VOCAs.InvalidateCache()
                    MakeUpPhoebus()
                Case mnuFlagRU.Name
                    Dim BE As BO.PS.DBInfo = BO.PS.DBInfoList.GetDBInfo(pbsContext.CurrentBECode())
                    BE.ChangeUILanguageCulture("ru-RU", "ru")
                    BO.PS.VOCAs.InvalidateCache()
                    MakeUpPhoebus()
                Case mnuFlagVI.Name
                    Dim BE As BO.PS.DBInfo = BO.PS.DBInfoList.GetDBInfo(pbsContext.CurrentBECode())
                    BE.ChangeUILanguageCulture("vi-VN", "vi")
                    BO.PS.VOCAs.InvalidateCache()
                    MakeUpPhoebus()
                Case mnuVocabulary.Name
                    LaunchCmd("VOCA", Nothing, Nothing)
                Case "Info", mnuAbout.Name
                    Dim info As New infoDialog
                    Try
                        ' A failure to read serial info does not stop the dialog; it shows the
                        ' "Unregistered" text instead.
                        info.SerialMsg = PhoebusSerialInfo.FetchSerialInfo.GetSerializationContent
                    Catch ex As Exception
                        info.SerialMsg = ResStr("Unregistered")
                    End Try
                    info.ShowDialog()
                    info.Dispose()
                Case "ToggleNavigator"
                    ToggleNavigator()
                Case mnuParameters.Name
                    SettingDialog.ShowDialog()
                    ' Fonts may have changed in the settings dialog, so they are applied to the
                    ' palette again and the palette is reassigned to the manager.
                    KryptonPalette1.LabelStyles.LabelNormalControl.StateCommon.ShortText.Font = SettingsProvider.CaptionFont
                    KryptonPalette1.LabelStyles.LabelNormalPanel.StateCommon.ShortText.Font = SettingsProvider.CaptionFont
                    KryptonPalette1.HeaderStyles.HeaderPrimary.StateCommon.Content.ShortText.Font = SettingsProvider.HeaderFont
                    KryptonManager1.GlobalPalette = KryptonPalette1
                Case MnuSkinSystem.Name,
                      MnuSkinOffice2003.Name,
                      MnuSkinVistaBlack.Name,
                      MnuSkinVistaBlue.Name,
                      MnuSkinVistaGray.Name,
                     mnuSkinSparkleBlue.Name,
                     mnuSkinSparkleOrange.Name,
                     mnuSkinSparklePurple.Name
                    Try
                        Set_Current_Skin(cmd)
                    Catch ex As Exception
                        DisplayException(ex)
                    End Try
                Case mnuEmbededSkin.Name
                    Using embedded_Skin As New SkinDialog
                        embedded_Skin.ShowDialog()
                        ' cmd here is mnuEmbededSkin's name, which matches no case in
                        ' Set_Current_Skin, so only the fonts are applied and that name becomes
                        ' the current mode.
                        Set_Current_Skin(cmd)
                    End Using
                Case MnuImportSkin.Name
                    Import_Skin()
                Case MnuSkinCustom.Name
                    ' Reloads the custom skin from the file path recorded by the last successful
                    ' import.
                    Import_Skin(SettingsProvider._Current_Skin_File)
                Case mnuCP.Name
                    LaunchCmd("CP", Nothing, Nothing)
                Case mnuCD.Name
                    LaunchCmd("CD", Nothing, Nothing)
                Case Dashboard.Name
                    CheckSerialization()
                    ' "***" as the entity code blocks the dashboard until an entity is chosen with
                    ' CD.
                    If pbsContext.CurrentBECode() = "***" Then
                        DisplayWarning(ResStr("Please select an entity first with command CD"))
                    Else
                        LaunchCmd("DDB", Nothing, Nothing)
                    End If
                Case miniHome.Name
                    CheckSerialization()
                    If pbsContext.CurrentBECode() = "***" Then
                        DisplayWarning(ResStr("Please select an entity first with command CD"))
                    Else
                        ' An open dashboard goes to its own home. Otherwise the dashboard name
                        ' comes from the user's default, then the role's default, then the
                        ' entity's HomeDB, each used only when the one before is empty.
                        If CurrentPart IsNot Nothing AndAlso TypeOf (CurrentPart) Is Gadget.DDBUI Then
                            DirectCast(CurrentPart, Gadget.DDBUI).GoHome()
                        Else
                            Dim odInfo As ODInfo = ODInfoList.GetODInfo(pbsContext.CurrentUserCode)
                            Dim dbName As String = odInfo.DefaultDashboard
                            If String.IsNullOrEmpty(dbName) Then dbName = OGInfoList.GetOGInfo(odInfo.RoleId).DefaultDashboard
                            If String.IsNullOrEmpty(dbName) Then dbName = BO.PS.DBInfoList.GetDBInfo(pbsContext.CurrentBECode()).HomeDB
                            LaunchCmd("DDB", New pbsCmdArgs With {._ID = dbName}, Nothing)
                        End If
                    End If
                Case mnuRefreshRefData.Name
                    ' The menu item's own name is the command code given to LaunchCmd.
                    LaunchCmd(mnuRefreshRefData.Name, Nothing, Nothing)

            End Select
        Catch ex As Exception
            ShowError(ex)
        End Try

    End Sub

    Private Sub mnuCalculator_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCalculator.Click
        Try
            ' The calculator is modal and kept on top. Any exception from it is swallowed so the
            ' main form carries on.
            Using c As New Calculator
                c.TopMost = True
                c.ShowDialog()
            End Using
        Catch ex2 As Exception
            ' Eat this exception 
        End Try
    End Sub

    Private Sub mnuCommand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles miniCmd.Click
        ' The pattern ".*" accepts any text. It is trimmed so spaces around a typed command do not
        ' change the code.
        Dim cmd As String = GetStringMatchRegexCaseInsensitive(".*", "", ResStr("Enter Phoebus Command"), "")
        LaunchCmd(cmd.Trim(), Nothing, Nothing)
    End Sub

    Private Sub Redraw()
        Try
            ' Only a DDBUI dashboard is refreshed. Errors are logged, not shown.
            If CurrentPart IsNot Nothing AndAlso TypeOf (CurrentPart) Is Gadget.DDBUI Then
                CurrentPart.RefreshUIPart()
            End If
        Catch ex As Exception
            TextLogger.Log(ex)
        End Try
    End Sub

    Private Sub Phoebus_size_change(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If WindowState = FormWindowState.Maximized Then
            ' IntPtr.Size of 8 means a 64-bit process, so the dashboard redraw on maximize happens
            ' only in 64-bit runs.
            If IntPtr.Size = 8 Then ' 64 bit
                Redraw()
            End If
        End If
    End Sub
#End Region

    Private Sub OpenLocalReportFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenLocalReportFolderToolStripMenuItem.Click
        Try
            Dim templateFolder As String = pbs.BO.FlexcelRepository.GetTemplateFolder
            ' Process_Launcher opens the template folder in the system's file browser. Failures are
            ' logged only.
            UI.Process_Launcher.Process_Start(templateFolder)
        Catch ex As Exception
            TextLogger.Log(ex)
        End Try
    End Sub
End Class
