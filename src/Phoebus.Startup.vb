' Startup and shutdown logic for the main Krypton form, with two launch modes selected by the
' _isCalledFromPhoebusSystem flag: a standalone run (any principal logged out, one command-line
' argument read as a forced connection code) and a hosted run built from pbsCmdArgs. The Load
' handler drives the order. It applies culture and skin first. A standalone run then checks the
' database connection, decides whether to verify integrity, checks database objects and logs the
' user in. It applies visual settings, initializes modules, sets the identity context and connects
' the default database and ledger. Both modes then build menus and layout, prompt for password
' changes, and launch the requested command or the dashboard.
Imports pbs.UI
Imports pbs.Helper
Imports pbs.Helper.SatResourceProxy
Imports System.Reflection
Imports pbs.BO
Imports pbs.BO.DB
Imports pbs.BO.PS
Imports pbs.BO.LA
Imports System.Windows
Imports pbs.UsrMan
Imports pbs.Helper.ParserService
Imports System.IO
Imports System.Security.Permissions
Imports pbs.Helper.Context
Imports pbs.Helper.DataServices
Imports pbs.Helper.UIServices
Imports pbs.Helper.ConfigService
Imports SPC.Context
Imports SPC.Cache.SharedMemory
Imports System.Collections.ObjectModel


Partial Public Class Phoebus
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm
    Implements IPartHost, IAlertService
#Region "Members and Initializations"
    ''' <summary>
    ''' Declared WithEvents so that Handles clauses elsewhere in the partial class can attach menu
    ''' click handlers to these items.
    ''' </summary>
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSerialization As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miniCmd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TranslateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenLogFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLocalReportFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Inbox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFlagFR As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Standalone constructor: the flag is read before InitializeComponent, so any existing
    ''' principal is logged out only when the form was not marked as hosted.
    ''' </summary>
    Public Sub New()
        If (Not _isCalledFromPhoebusSystem) Then
            UsrMan.pbsPrincipal.Logout()
        End If
        ' This call is required by the Windows Form Designer. 
        InitializeComponent()

        ' Only exactly one argument is honoured; for example, launching with the single argument
        ' X1 forces connection code X1, while zero or two or more arguments leave the connection
        ' choice untouched.
        Dim cmdArgs As ReadOnlyCollection(Of String) = My.Application.CommandLineArgs

        If Not IsNothing(cmdArgs) AndAlso cmdArgs.Count = 1 Then
            Dim newConnectionCode As String = cmdArgs.Item(0).ToString()
            ' An empty argument is ignored so it cannot replace the connection code with a blank.
            If Not String.IsNullOrEmpty(newConnectionCode) Then
                Helper.Connections._forceConnectionCode = newConnectionCode
            End If
        End If

    End Sub
    ''' <summary>
    ''' Hosted constructor: skips logout and command-line parsing and sets the flag, so Load later
    ''' skips the database check, login, module initialization and default database/ledger steps,
    ''' and uses the system skin.
    ''' </summary>
    Public Sub New(ByVal args As pbsCmdArgs)
        InitializeComponent()
        _isCalledFromPhoebusSystem = True
        _args = args
    End Sub

#End Region

#Region " Registering all needed service for UI layer "
    ''' <summary>
    ''' Binds each helper service interface to its WinForms implementation; the form itself becomes
    ''' the alert sink that controller-layer messages are shown through.
    ''' </summary>
    Private Sub RegisterUIServices()
        ' Register Alert services for layer Controller to send messages to be displayed in GUI
        AlertService.RegisterUIService(Me)

        ' confirm service 
        ConfirmService.RegisterUIService(New ConfirmDialog())

        ' file upload service
        FileUploadService.RegisterUIService(New WinFormFileUploader35())

        ' tabular view service
        TableViewService.RegisterUIService(New PreviewGrid())

        ' user input service
        UserInputService.RegisterUIService(New WinFormUserInput35())

        ' print preview view service
        Helper.UIServices.PrintPreviewService.RegisterUIService(New UI.PrintPreviewService())

        ' Logging service
        LogService.RegisterService(New AsyncLogService())

        ' Registered only when nothing is registered yet, so an earlier file storage registration
        ' takes precedence over the local file service.
        If FileStorageService.NotRegistered Then
            FileStorageService.RegisterService(New BO.DataServices.LocalFileService())
        End If

        OpenFileService.RegisterUIService(New OpenUrlService35())

        ValueSelectorService.RegisterUIService(New ValueSelectorUIService35())

        Helper.DataServices.VariablesService.RegisterService(New BO.VariablesService())

        DBConnectionService.RegisterService(New DBConnectionStringService())

        Helper.UIServices.WaitingPanelService.RegisterUIService(New WaitingPanelService())

        Helper.UIServices.RunURLService.RegisterUIService(New RunURLService())

        FormulaService.RegisterService(New PhoebusFormulaService())

        ' This registration goes into the SPC services container rather than the pbs helper
        ' registries used above.
        SPC.ServicesContainer.Register(Of SPC.Services.UI.IFileActions)(New UI.Services.FileActions())


        'Register Module Initializers
        ModuleInitilizers.Register()

    End Sub
#End Region

#Region "Hanlding Events: Form_Load, ... "
    ''' <summary>
    ''' Clears the current principal first so a stale identity cannot pass the IsAuthenticated
    ''' check. Cancel returns False; a non-cancelled dialog that leaves the user unauthenticated
    ''' falls through to False. If recording the login event throws, the error is shown and login
    ''' counts as failed.
    ''' </summary>
    Friend Function DoLogin() As Boolean
        UsrMan.pbsPrincipal.Logout()
        Using dlg As New LoginForm
            dlg.ShowDialog()
            If dlg.DialogResult = Windows.Forms.DialogResult.Cancel Then Return False

            If Csla.ApplicationContext.User.Identity.IsAuthenticated Then
                Try
                    UTR.WriteLoginEvent(Csla.ApplicationContext.User.Identity.Name)
                    Return True
                Catch ex As Exception
                    ConfirmDialog.Confirm(ex.Message)
                    Return False
                End Try
            End If
        End Using
        Return False
    End Function
#End Region

#Region "Save settings before closing window"
    ''' <summary>
    ''' Any failure while clearing module usage is swallowed so closing the form is never blocked by
    ''' it.
    ''' </summary>
    Private Sub Phoebus_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
   
        Try
            UMR.ClearMyModuleUsage()
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Phoebus when Loading: "
    Private Sub Phoebus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stores the form in the CSLA global context under a fixed key so other code can reach the
        ' main window.
        Csla.ApplicationContext.GlobalContext("_PhoebusMainForm_") = Me
        FileRepository.RootFolder = FolderProvider.DefaultFolder
        TextLogger.Log("Loading Phoebus 3.5 ....")
        ' Culture and skin are set before any dialog can appear, so prompts below use the chosen
        ' language and look.
        DetectCulture()

        LoadDefaultSkin()

        Dim msg As String = String.Empty

        If Not _isCalledFromPhoebusSystem Then

            If Not isDatabaseConnectable() Then

                ' Close does not stop the Load handler, so the explicit Return is needed to skip
                ' the remaining startup steps.
                Me.Close()
                Return
            End If

            ' if Integrity check is TRUE, phoebus will run DBO on start to make sure the database is compatible with current Phoebus version
            If SettingsProvider._Check_Integrity_On_Start Then
            Else ' Integrity is not checked
                ' When integrity checking is off: a missing user table marks a fresh database and
                ' forces verification. If the user table exists but pbs_RFMSC does not, the user
                ' is asked first, and declining leaves verification off.
                If Not DatabaseHelpers.UserTableExists Then 'Setting DB
                    'We will run verifying only once after installating Phoebus
                    SettingsProvider._Check_Integrity_On_Start = True

                ElseIf Not DatabaseHelpers.TableExists("pbs_RFMSC") Then 'Setting DB

                    ' The prompt text is passed as a literal and is not run through ResStr like
                    ' the other prompts here.
                    If ConfirmDialog.Confirm("This is the first time you launch Phoebus in this Database. Do you want Phoebus to install database objects into this database?. We recomend you to cancel and backup you current database first.") = DialogResult.OK Then
                        'We will run verifying only once after installating Phoebus
                        SettingsProvider._Check_Integrity_On_Start = True
                    End If

                End If
            End If

            ' Check Database
            DBO.CheckAndRepairDatabase(msg)

            TextLogger.Log("User Login")
            ' A cancelled or failed login closes the form before any module or database context is
            ' set up.
            If Not DoLogin() Then

                Me.Close()
                Return
            End If

            TextLogger.Log("{0} logged successfully", pbsContext.CurrentUserCode)
            ALOG.Log("User", "Phoebus", "User logins to Phoebus", "Login")

            ' VERIFYING IF Integrity is checked
            If SettingsProvider._Check_Integrity_On_Start Then
                ' The full verification result replaces any message left by
                ' CheckAndRepairDatabase, so only the later message is displayed at the end.
                msg = DBO.VerifyingAndRepair_All_DBOs()
            End If

        End If
        ' Runs in both launch modes so hosted forms also pick up fonts, action bar and dialog
        ' sizes.
        LoadVisualStyleSettings()

        If Not _isCalledFromPhoebusSystem Then
            ModuleInitilizers.Initialize()
            SetIdentityContext()
            ConnectToDefaultDatabase()
            ' A business unit code of "***" or empty means no unit is selected, so no default
            ' ledger is switched to.
            If pbsContext.CurrentBECode.Equals("***") OrElse pbsContext.CurrentBECode.Equals(String.Empty) Then
                'Do nothing

            Else
                ConnectToDefaultLedger()

            End If
        End If

        ' Menus and navigator are built before the password prompts so the change-password command
        ' launches into a ready UI.
        BuildUp_Menu_And_NavigatorPage_For_Accessible_Module()
        MakeUpPhoebus()

        ' Force changing password on first login
        If pbsContext.IsNeverLogin AndAlso PasswordRules.GetPasswordRules.ChangePasswordInTheFirstLogin Then
            ' First-login change takes precedence over age. Otherwise a positive maximum age
            ' triggers the prompt once the age reaches it; for example, with maximum 90, age 90
            ' prompts and age 89 does not. A maximum of 0 disables the age check.
            If ConfirmDialog.Confirm(ResStr("Please change your password")) = Windows.Forms.DialogResult.OK Then
                LaunchCmd("CP", New pbsCmdArgs("CP"), Nothing)
            End If
        ElseIf PasswordRules.GetPasswordRules.MaximumPasswordAge.ToInteger > 0 AndAlso _
        Not UTR.GetPasswordAge < PasswordRules.GetPasswordRules.MaximumPasswordAge.ToInteger Then
            If ConfirmDialog.Confirm(ResStr("You need to change your password after each {0} days. Change password now?"), PasswordRules.GetPasswordRules.MaximumPasswordAge.ToInteger) = Windows.Forms.DialogResult.OK Then
                LaunchCmd("CP", New pbsCmdArgs("CP"), Nothing)
            End If
        End If

        ' Hosted run: unless a module is being called, the navigator panel is collapsed to zero
        ' width. The requested shortcut is then launched with the exit callback.
        If Not _args Is Nothing Then
            If Not _args.IsCallingModule Then
                PhoebusGround.Panel1MinSize = 0
                PhoebusGround.SplitterDistance = 0
            End If
            LaunchCmd(_args.ShortCut, _args, _exitCalledBack)
        Else
            If My.Settings.LoadDashBoard Then
                ' Only "***" is excluded here, so an empty business unit code still opens the
                ' dashboard when the setting is on.
                If Not pbsContext.CurrentBECode = "***" Then
                    CommandRouting(miniHome.Name)
                End If
            End If

            ' Do not show Navigator until the user decide to show it
            If Navigator.NavigatorMode <> NavigatorDefaultMode Then
                ' Toggled only when the navigator is not already in its default mode.
                ToggleNavigator()
            End If
        End If

        ' Messages gathered during database checks are shown last, after the window is fully
        ' built.
        If Not String.IsNullOrEmpty(msg) Then DisplayMsg(msg)
        TextLogger.Flush()
    End Sub

    ''' <summary>
    ''' The hosted argument's entity takes precedence over the user's stored default database. With
    ''' neither available, the CD command is launched so the user picks one. Failures are only
    ''' logged so loading continues.
    ''' </summary>
    Private Sub ConnectToDefaultDatabase()
        Try
            Dim defaultDBCode As String = String.Empty
            If _args IsNot Nothing Then defaultDBCode = _args._entity
            If String.IsNullOrEmpty(defaultDBCode) Then defaultDBCode = CD.GetMyDefaultDatabaseCode()
            If Not String.IsNullOrEmpty(defaultDBCode) Then
                ' After switching, the current entity's database objects are verified before the
                ' result message is shown.
                Dim strMsg As String = CD.ChangeDB(defaultDBCode, True, True)
                DBO.VerifyAndRepair_CurrentEntity()
                DisplayMsg(SatResourceProxy.ResStr("Current Database is {0} now {1}{2}"), defaultDBCode, Environment.NewLine, strMsg)
                TextLogger.Log(strMsg)
                TextLogger.Flush()
            Else
                LaunchCmd("CD", Nothing, Nothing)
            End If
        Catch ex As Exception
            TextLogger.Log(ex)
        End Try
    End Sub

    Private Sub ConnectToDefaultLedger()
        Try
            Dim repository As New INSTALRepository()
            ' The key is per user; for example, user U1 reads the entry "DefaultLDG:U1". When no
            ' entry exists, the current ledger stays unchanged.
            Dim key As String = "DefaultLDG:" + pbsContext.CurrentUserCode
            If repository.DataExists(key) Then
                Dim DefaultBE_LDG As String = repository.LoadFromRepository(key, False)
                LA.BD.SwitchLedger(DefaultBE_LDG)
                DisplayMsg(ResStr("Current Business Unit - Ledger is : {0}-{1}"), pbsContext.CurrentBECode, pbsContext.CurrentLDG)
                ' The title and status buttons are refreshed because they display the business
                ' unit and ledger that were just switched.
                MakeUpPhoebusHeader()
            End If

        Catch ex As Exception
            TextLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True at once when the configured host is this machine, without pinging. Otherwise it
    ''' returns the ping result; any exception leaves the result False after showing the error.
    ''' </summary>
    Private Shared Function isServerOnline() As Boolean
        Dim Pingable As Boolean = False
        Try
            Dim strHostName As String = pbsContext.HostName
            If My.Computer.Name.Equals(strHostName, StringComparison.OrdinalIgnoreCase) Then Return True

            Try
                TextLogger.Log("Ping server {0}", strHostName)
                Pingable = My.Computer.Network.Ping(strHostName)
                If Pingable = False Then
                    ConfirmDialog.Confirm(ResStr("Cannot reach server: {0}, Check your network connection to {0}"), pbsContext.ServerName)
                Else
                    TextLogger.Log("Found server {0}", strHostName)
                End If
            Catch ex As Exception
                Dim msg As String = String.Empty
                Helper.Extensions.Exceptions.Dump(ex, msg)
                ConfirmDialog.Confirm(ResStr("Ping server {0} failed.{2}Error :{2} {1}"), strHostName, msg, vbCrLf)
                TextLogger.Log(ex)
            End Try

        Catch ex As Exception
            ConfirmDialog.ShowError(ex)
            TextLogger.Log(ex)
        End Try
        TextLogger.Flush()
        Return Pingable
    End Function
    ''' <summary>
    ''' Opens a throwaway connection inside Using so it is disposed on both paths. On failure the
    ''' user is told the database, not the server, is unreachable, and False is returned.
    ''' </summary>
    Private Shared Function isDatabaseConnectable() As Boolean
        Using conn As IDbConnection = ConnectionFactory.GetDBConnection(False)
            Try
                TextLogger.Log("Check connection to DB {0}", pbsContext.SQLDatabase)
                conn.Open()
                TextLogger.Log("Connection to DB {0} is good", pbsContext.SQLDatabase)
                TextLogger.Flush()
                Return True
            Catch ex As Exception
                ConfirmDialog.Confirm(ResStr("Server {0} is online,{2}But connection to Database {1} failed.{2}Check your connection string"), pbsContext.ServerName, pbsContext.SQLDatabase, Environment.NewLine)
                TextLogger.Log(ex)
                TextLogger.Flush()
            End Try
        End Using
        Return False
    End Function
    ''' <summary>
    ''' Copies stored settings into the live UI; fonts are applied to navigator pages only when a
    ''' page's first control is a TreeView.
    ''' </summary>
    Friend Sub LoadVisualStyleSettings()
        ActionBar._ActionBarMode = SettingsProvider._ActionBarMode
        ActionBar._ActionBarSize = SettingsProvider._ActionBarSize

        ' Update Font for Navigator 's pages
        Dim pg As ComponentFactory.Krypton.Navigator.KryptonPage
        For Each pg In Navigator.Pages
            If pg.Controls.Count > 0 AndAlso TypeOf (pg.Controls(0)) Is TreeView Then
                DirectCast(pg.Controls(0), TreeView).Font = SettingsProvider.FunctionTree
            End If
        Next

        'Update Fonts for Captions and Header
        KryptonPalette1.LabelStyles.LabelNormalControl.StateCommon.ShortText.Font = SettingsProvider.CaptionFont
        KryptonPalette1.LabelStyles.LabelNormalPanel.StateCommon.ShortText.Font = SettingsProvider.CaptionFont
        KryptonPalette1.HeaderStyles.HeaderPrimary.StateCommon.Content.ShortText.Font = SettingsProvider.HeaderFont
        ' The palette is assigned to the manager after its fonts are changed so all Krypton
        ' controls repaint with them.
        KryptonManager1.GlobalPalette = KryptonPalette1
        txtStatus.Font = SettingsProvider.StatusText

        ' Stored sizes are applied only if the viewer was not resized during this session, so a
        ' user's resize is not overwritten.
        If Not HelpViewer.mySizeChanged Then
            HelpViewer.MyWidth = SettingsProvider._Help_Size_Width.ToInteger
            HelpViewer.MyHeight = SettingsProvider._Help_Size_Height.ToInteger
        End If

        If Not ValueSelector.mySizeChanged Then
            ValueSelector.MyWidth = My.Settings.DialogSize.Width
            ValueSelector.MyHeight = My.Settings.DialogSize.Height
        End If

        ' Grid decoration shares the form's Krypton manager so grids follow the same palette.
        GridExDecor.KM = KryptonManager1
    End Sub

    ''' <summary>
    ''' Loads the current user's organisation record and copies employee code and email into the
    ''' client context and the never-login flag into the local context. Errors are shown but do not
    ''' stop startup.
    ''' </summary>
    Private Sub SetIdentityContext()
        Try
            Dim sUserCode As String = pbsContext.CurrentUserCode
            Dim _odInfo As ODInfo = UsrMan.ODInfoList.GetODInfo(sUserCode)
            Csla.ApplicationContext.ClientContext("EmplCode") = _odInfo.EmplCode
            Csla.ApplicationContext.ClientContext("Email") = _odInfo.Email
            Csla.ApplicationContext.LocalContext("NeverLogin") = _odInfo.NeverLogin
        Catch ex As Exception
            ConfirmDialog.ShowError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of LoadVisualStyleSettings; help viewer sizes are stored as strings, and the
    ''' navigator keeps its saved height while only its width is updated.
    ''' </summary>
    Private Sub SaveSettingsBeforeExit()
        SettingsProvider._ActionBarMode = ActionBar._ActionBarMode
        SettingsProvider._ActionBarSize = ActionBar._ActionBarSize

        SettingsProvider._Help_Size_Width = CStr(HelpViewer.MyWidth)
        SettingsProvider._Help_Size_Height = CStr(HelpViewer.MyHeight)
        SettingsProvider.StoreSettings()
        FolderProvider.StoreSettings()

        My.Settings.DialogSize = New System.Drawing.Size(ValueSelector.MyWidth, ValueSelector.MyHeight)
        My.Settings.NavigatorSize = New System.Drawing.Size(_width, My.Settings.NavigatorSize.Height)
    End Sub

    ''' <summary>
    ''' Hosted runs always use the system skin. In custom mode the skin file is imported before the
    ''' mode is applied, so the imported skin is available when it is set.
    ''' </summary>
    Private Sub LoadDefaultSkin()
        If _isCalledFromPhoebusSystem Then
            Set_Current_Skin(MnuSkinSystem.Name)
            Return
        End If

        If SettingsProvider._Current_Skin_Mode = MnuSkinCustom.Name Then
            Import_Skin(SettingsProvider._Current_Skin_File)
        ElseIf SettingsProvider._Current_Skin_Mode = mnuEmbededSkin.Name Then

        End If
        Set_Current_Skin(SettingsProvider._Current_Skin_Mode)
    End Sub
    ''' <summary>
    ''' Required steps run before optional ones. Any exception shows the error and skips every later
    ''' step, including maximizing the window and restoring the splitter.
    ''' </summary>
    Private Sub MakeUpPhoebus()
        Try
            'Required
            MakeUpPhoebusHeader()
            MakeUpMenu()
            MakeUpFunctionTrees()
            MakeUpWorkSpaceNavigator()
            RecheckPermissionOfAllParts()

            'Optional
            MakeUpStatusBar()
            If Not _isCalledFromPhoebusSystem Then
                InitiateInboxCheckingTimer()
            End If
            Me.WindowState = FormWindowState.Maximized

            MakeUpSpliter()
        Catch ex As Exception
            DisplayException(ex)
        End Try
    End Sub

    Private Sub MakeUpPhoebusHeader()
        Me.Icon = ResIco("Phoebus")
        Me.Text = String.Format(ResStr("Phoebus {2}: working@{0}-{1}"), pbsContext.CurrentBECode, _
        pbsContext.CurrentLDG, My.Application.Info.Version.ToString)
        btsBE.Text = pbsContext.CurrentBECode
        btsLDG.Text = pbsContext.CurrentLDG
    End Sub

    Private Sub MakeUpMenu()
        Localization.LocalizeMenuStrip(PhoebusMenu)
        ' The vocabulary menu is shown only to users permitted to upload translations.
        If Not Rules.AuthorizationRules.IsPermited("pbs.BO.UploadMyTranslation", String.Empty) Then
            mnuVocabulary.Visible = False
        Else
            mnuVocabulary.Visible = True
        End If
    End Sub

    Private Sub MakeUpStatusBar()
        ' The login time is taken when the status bar is built, so it reflects when loading ran,
        ' not when the dialog was confirmed.
        txtUserInfo.Text = String.Format(ResStr(" {0}@{1}|Login since: {2}|Current Period: {3} "), pbsContext.CurrentUserCode, _
        Database.DefaultDB, New SmartDate(DateAndTime.Now).Text, _
        SmartPeriod.CurrentPeriod.Text)
        txtUserInfo.Image = ResImg("miniUser", Nothing)
    End Sub
    Private Sub MakeUpSpliter()
        PhoebusGround.SeparatorStyle = ComponentFactory.Krypton.Toolkit.SeparatorStyle.HighProfile
        ' The saved width is restored only in OutlookFull mode and only when a non-empty size was
        ' stored.
        If Navigator.NavigatorMode = ComponentFactory.Krypton.Navigator.NavigatorMode.OutlookFull Then
            Dim dimensions As Size = My.Settings.NavigatorSize
            If Not dimensions.IsEmpty Then
                PhoebusGround.SplitterDistance = dimensions.Width
            End If
        End If
    End Sub

#End Region

End Class
