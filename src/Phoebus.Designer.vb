Partial Class Phoebus
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.txtStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.TranslateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenLocalReportFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenLogFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txtUserInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PhoebusMenu = New System.Windows.Forms.MenuStrip()
        Me.Exiting = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLANG = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFlagEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFlagVI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFlagRU = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuVocabulary = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSkins = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSkinSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSkinOffice2003 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSkinVistaBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSkinVistaBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSkinVistaGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSkinSparkleBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSkinSparkleOrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSkinSparklePurple = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEmbededSkin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuSkinCustom = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuImportSkin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_NavigatorMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRefreshRefData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSerialization = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.miniCmd = New System.Windows.Forms.ToolStripMenuItem()
        Me.miniHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.Inbox = New System.Windows.Forms.ToolStripMenuItem()
        Me.Dashboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalculator = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.PhoebusGround = New ComponentFactory.Krypton.Toolkit.KryptonSplitContainer()
        Me.Navigator = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.WorkSpaceNavigator = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonManager1 = New ComponentFactory.Krypton.Toolkit.KryptonManager(Me.components)
        Me.KryptonPalette1 = New ComponentFactory.Krypton.Toolkit.KryptonPalette(Me.components)
        Me.btnFormMax = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.btnFormMin = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.btnFormClose = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.btsBE = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.btsLDG = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.mnuFlagFR = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        Me.PhoebusMenu.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.PhoebusGround, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PhoebusGround.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PhoebusGround.Panel1.SuspendLayout()
        CType(Me.PhoebusGround.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PhoebusGround.Panel2.SuspendLayout()
        Me.PhoebusGround.SuspendLayout()
        CType(Me.Navigator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WorkSpaceNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WorkSpaceNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtStatus, Me.ToolStripSplitButton1, Me.ToolStripStatusLabel1, Me.txtUserInfo})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 526)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.StatusStrip1.Size = New System.Drawing.Size(834, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'txtStatus
        '
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(39, 17)
        Me.txtStatus.Text = "Status"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TranslateToolStripMenuItem, Me.ToolStripSeparator6, Me.OpenLocalReportFolderToolStripMenuItem, Me.OpenLogFolderToolStripMenuItem})
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(16, 20)
        Me.ToolStripSplitButton1.Text = "ToolStripSplitButton1"
        '
        'TranslateToolStripMenuItem
        '
        Me.TranslateToolStripMenuItem.Name = "TranslateToolStripMenuItem"
        Me.TranslateToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.TranslateToolStripMenuItem.Text = "Translate"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(203, 6)
        '
        'OpenLocalReportFolderToolStripMenuItem
        '
        Me.OpenLocalReportFolderToolStripMenuItem.Name = "OpenLocalReportFolderToolStripMenuItem"
        Me.OpenLocalReportFolderToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.OpenLocalReportFolderToolStripMenuItem.Text = "Open Local Report Folder"
        '
        'OpenLogFolderToolStripMenuItem
        '
        Me.OpenLogFolderToolStripMenuItem.Name = "OpenLogFolderToolStripMenuItem"
        Me.OpenLogFolderToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.OpenLogFolderToolStripMenuItem.Text = "Open Log Folder"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(713, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = " "
        '
        'txtUserInfo
        '
        Me.txtUserInfo.Name = "txtUserInfo"
        Me.txtUserInfo.Size = New System.Drawing.Size(51, 17)
        Me.txtUserInfo.Text = "UserInfo"
        '
        'PhoebusMenu
        '
        Me.PhoebusMenu.AllowItemReorder = True
        Me.PhoebusMenu.Dock = System.Windows.Forms.DockStyle.None
        Me.PhoebusMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.PhoebusMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.PhoebusMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Exiting, Me.MnuSettings, Me.mnuCD, Me.mnuCP, Me.mnuAbout, Me.miniCmd, Me.miniHome, Me.Inbox, Me.Dashboard, Me.mnuCalculator})
        Me.PhoebusMenu.Location = New System.Drawing.Point(0, 0)
        Me.PhoebusMenu.Name = "PhoebusMenu"
        Me.PhoebusMenu.ShowItemToolTips = True
        Me.PhoebusMenu.Size = New System.Drawing.Size(834, 24)
        Me.PhoebusMenu.TabIndex = 1
        Me.PhoebusMenu.TabStop = True
        Me.PhoebusMenu.Text = "MenuStrip1"
        '
        'Exiting
        '
        Me.Exiting.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Exiting.Image = My.Resources.Resources.Home
        Me.Exiting.Name = "Exiting"
        Me.Exiting.Size = New System.Drawing.Size(70, 20)
        Me.Exiting.Tag = "miniLogOut"
        Me.Exiting.Text = "Exiting"
        '
        'MnuSettings
        '
        Me.MnuSettings.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.MnuSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLANG, Me.mnuParameters, Me.mnuSkins, Me.mnu_NavigatorMode, Me.ToolStripSeparator3, Me.mnuRefreshRefData, Me.ToolStripSeparator5, Me.mnuSerialization})
        Me.MnuSettings.Image = My.Resources.Resources.Home
        Me.MnuSettings.Name = "MnuSettings"
        Me.MnuSettings.ShortcutKeyDisplayString = "Alt+E"
        Me.MnuSettings.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.MnuSettings.Size = New System.Drawing.Size(28, 20)
        Me.MnuSettings.Tag = "miniParameters"
        Me.MnuSettings.Text = "S&ettings"
        '
        'mnuLANG
        '
        Me.mnuLANG.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFlagEN, Me.mnuFlagVI, Me.mnuFlagFR, Me.mnuFlagRU, Me.ToolStripSeparator4, Me.mnuVocabulary})
        Me.mnuLANG.Name = "mnuLANG"
        Me.mnuLANG.Size = New System.Drawing.Size(238, 54)
        Me.mnuLANG.Text = "Language"
        '
        'mnuFlagEN
        '
        Me.mnuFlagEN.Image = My.Resources.Resources.Home
        Me.mnuFlagEN.Name = "mnuFlagEN"
        Me.mnuFlagEN.Size = New System.Drawing.Size(133, 22)
        Me.mnuFlagEN.Tag = "miniEN"
        Me.mnuFlagEN.Text = "English"
        '
        'mnuFlagVI
        '
        Me.mnuFlagVI.Image = My.Resources.Resources.Home
        Me.mnuFlagVI.Name = "mnuFlagVI"
        Me.mnuFlagVI.Size = New System.Drawing.Size(133, 22)
        Me.mnuFlagVI.Tag = "miniVI"
        Me.mnuFlagVI.Text = "Tiếng Việt"
        '
        'mnuFlagRU
        '
        Me.mnuFlagRU.Image = My.Resources.Resources.Home
        Me.mnuFlagRU.Name = "mnuFlagRU"
        Me.mnuFlagRU.Size = New System.Drawing.Size(133, 22)
        Me.mnuFlagRU.Tag = "miniRU"
        Me.mnuFlagRU.Text = "Русский"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(130, 6)
        '
        'mnuVocabulary
        '
        Me.mnuVocabulary.Name = "mnuVocabulary"
        Me.mnuVocabulary.Size = New System.Drawing.Size(133, 22)
        Me.mnuVocabulary.Tag = "Vocabulary"
        Me.mnuVocabulary.Text = "Vocabulary"
        '
        'mnuParameters
        '
        Me.mnuParameters.Image = My.Resources.Resources.Home
        Me.mnuParameters.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuParameters.Name = "mnuParameters"
        Me.mnuParameters.Size = New System.Drawing.Size(238, 54)
        Me.mnuParameters.Tag = "miniSettings"
        Me.mnuParameters.Text = "Parameters"
        '
        'mnuSkins
        '
        Me.mnuSkins.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuSkinSystem, Me.MnuSkinOffice2003, Me.MnuSkinVistaBlue, Me.MnuSkinVistaBlack, Me.MnuSkinVistaGray, Me.mnuSkinSparkleBlue, Me.mnuSkinSparkleOrange, Me.mnuSkinSparklePurple, Me.ToolStripSeparator2, Me.mnuEmbededSkin, Me.ToolStripSeparator1, Me.MnuSkinCustom, Me.MnuImportSkin})
        Me.mnuSkins.Image = My.Resources.Resources.Home
        Me.mnuSkins.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSkins.Name = "mnuSkins"
        Me.mnuSkins.Size = New System.Drawing.Size(238, 54)
        Me.mnuSkins.Text = "Skins"
        '
        'MnuSkinSystem
        '
        Me.MnuSkinSystem.Name = "MnuSkinSystem"
        Me.MnuSkinSystem.Size = New System.Drawing.Size(189, 22)
        Me.MnuSkinSystem.Text = "mnuSkinSystem"
        '
        'MnuSkinOffice2003
        '
        Me.MnuSkinOffice2003.Name = "MnuSkinOffice2003"
        Me.MnuSkinOffice2003.Size = New System.Drawing.Size(189, 22)
        Me.MnuSkinOffice2003.Text = "mnuSkinOffice2003"
        '
        'MnuSkinVistaBlue
        '
        Me.MnuSkinVistaBlue.Name = "MnuSkinVistaBlue"
        Me.MnuSkinVistaBlue.Size = New System.Drawing.Size(189, 22)
        Me.MnuSkinVistaBlue.Text = "mnuSkinBlue"
        '
        'MnuSkinVistaBlack
        '
        Me.MnuSkinVistaBlack.Name = "MnuSkinVistaBlack"
        Me.MnuSkinVistaBlack.Size = New System.Drawing.Size(189, 22)
        Me.MnuSkinVistaBlack.Text = "mnuSkinBlack"
        '
        'MnuSkinVistaGray
        '
        Me.MnuSkinVistaGray.Name = "MnuSkinVistaGray"
        Me.MnuSkinVistaGray.Size = New System.Drawing.Size(189, 22)
        Me.MnuSkinVistaGray.Text = "mnuSkinGray"
        '
        'mnuSkinSparkleBlue
        '
        Me.mnuSkinSparkleBlue.Name = "mnuSkinSparkleBlue"
        Me.mnuSkinSparkleBlue.Size = New System.Drawing.Size(189, 22)
        Me.mnuSkinSparkleBlue.Text = "mnuSkinSparkBlue"
        '
        'mnuSkinSparkleOrange
        '
        Me.mnuSkinSparkleOrange.Name = "mnuSkinSparkleOrange"
        Me.mnuSkinSparkleOrange.Size = New System.Drawing.Size(189, 22)
        Me.mnuSkinSparkleOrange.Text = "mnuSkinSparkOrange"
        '
        'mnuSkinSparklePurple
        '
        Me.mnuSkinSparklePurple.Name = "mnuSkinSparklePurple"
        Me.mnuSkinSparklePurple.Size = New System.Drawing.Size(189, 22)
        Me.mnuSkinSparklePurple.Text = "mnuSkinSparkPurple"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(186, 6)
        '
        'mnuEmbededSkin
        '
        Me.mnuEmbededSkin.Name = "mnuEmbededSkin"
        Me.mnuEmbededSkin.Size = New System.Drawing.Size(189, 22)
        Me.mnuEmbededSkin.Text = "mnuEmbededSkin"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'MnuSkinCustom
        '
        Me.MnuSkinCustom.Name = "MnuSkinCustom"
        Me.MnuSkinCustom.Size = New System.Drawing.Size(189, 22)
        Me.MnuSkinCustom.Text = "mnuSkinCustom"
        '
        'MnuImportSkin
        '
        Me.MnuImportSkin.Name = "MnuImportSkin"
        Me.MnuImportSkin.Size = New System.Drawing.Size(189, 22)
        Me.MnuImportSkin.Text = "mnuImportSkin"
        '
        'mnu_NavigatorMode
        '
        Me.mnu_NavigatorMode.Name = "mnu_NavigatorMode"
        Me.mnu_NavigatorMode.Size = New System.Drawing.Size(238, 54)
        Me.mnu_NavigatorMode.Tag = ""
        Me.mnu_NavigatorMode.Text = "Navigator Mode"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(235, 6)
        '
        'mnuRefreshRefData
        '
        Me.mnuRefreshRefData.Name = "mnuRefreshRefData"
        Me.mnuRefreshRefData.Size = New System.Drawing.Size(238, 54)
        Me.mnuRefreshRefData.Text = "Refresh all reference data"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(235, 6)
        '
        'mnuSerialization
        '
        Me.mnuSerialization.Name = "mnuSerialization"
        Me.mnuSerialization.Size = New System.Drawing.Size(238, 54)
        Me.mnuSerialization.Text = "Serialization"
        '
        'mnuCD
        '
        Me.mnuCD.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuCD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuCD.Image = My.Resources.Resources.Home
        Me.mnuCD.Name = "mnuCD"
        Me.mnuCD.Size = New System.Drawing.Size(28, 20)
        Me.mnuCD.Tag = "miniDatabase"
        Me.mnuCD.Text = "Change Database"
        '
        'mnuCP
        '
        Me.mnuCP.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuCP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuCP.Image = My.Resources.Resources.Home
        Me.mnuCP.Name = "mnuCP"
        Me.mnuCP.Size = New System.Drawing.Size(28, 20)
        Me.mnuCP.Tag = "miniPassword"
        Me.mnuCP.Text = "Change my &Password"
        '
        'mnuAbout
        '
        Me.mnuAbout.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuAbout.Image = My.Resources.Resources.Home
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuAbout.Size = New System.Drawing.Size(28, 20)
        Me.mnuAbout.Tag = "miniAbout"
        Me.mnuAbout.Text = "About"
        '
        'miniCmd
        '
        Me.miniCmd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.miniCmd.Image = My.Resources.Resources.Home
        Me.miniCmd.Name = "miniCmd"
        Me.miniCmd.ShortcutKeyDisplayString = "Run Phoebus Command"
        Me.miniCmd.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.miniCmd.Size = New System.Drawing.Size(28, 20)
        '
        'miniHome
        '
        Me.miniHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.miniHome.Image = My.Resources.Resources.Home
        Me.miniHome.Name = "miniHome"
        Me.miniHome.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.miniHome.Size = New System.Drawing.Size(28, 20)
        Me.miniHome.Text = "Home"
        '
        'Inbox
        '
        Me.Inbox.Image = My.Resources.Resources.Home
        Me.Inbox.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Inbox.Name = "Inbox"
        Me.Inbox.Size = New System.Drawing.Size(28, 20)
        Me.Inbox.Tag = "miniInbox"
        '
        'Dashboard
        '
        Me.Dashboard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Dashboard.Image = My.Resources.Resources.Home
        Me.Dashboard.Name = STR_DDB
        Me.Dashboard.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.Dashboard.Size = New System.Drawing.Size(28, 20)
        Me.Dashboard.Tag = "miniDashboard"
        Me.Dashboard.Text = STR_DDB
        '
        'mnuCalculator
        '
        Me.mnuCalculator.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnuCalculator.Image = My.Resources.Resources.Home
        Me.mnuCalculator.Name = "mnuCalculator"
        Me.mnuCalculator.ShortcutKeyDisplayString = "Calculator"
        Me.mnuCalculator.Size = New System.Drawing.Size(28, 20)
        Me.mnuCalculator.Tag = "miniCalculator"
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.PhoebusGround)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(834, 502)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(834, 526)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.PhoebusMenu)
        '
        'PhoebusGround
        '
        Me.PhoebusGround.Cursor = System.Windows.Forms.Cursors.Default
        Me.PhoebusGround.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PhoebusGround.Location = New System.Drawing.Point(0, 0)
        Me.PhoebusGround.Margin = New System.Windows.Forms.Padding(2)
        Me.PhoebusGround.Name = "PhoebusGround"
        '
        'PhoebusGround.Panel1
        '
        Me.PhoebusGround.Panel1.Controls.Add(Me.Navigator)
        Me.PhoebusGround.Panel1MinSize = 0
        '
        'PhoebusGround.Panel2
        '
        Me.PhoebusGround.Panel2.Controls.Add(Me.WorkSpaceNavigator)
        Me.PhoebusGround.Size = New System.Drawing.Size(834, 502)
        Me.PhoebusGround.SplitterDistance = 0
        Me.PhoebusGround.TabIndex = 0
        '
        'Navigator
        '
        Me.Navigator.AutoSize = True
        Me.Navigator.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Navigator.Button.ButtonDisplayLogic = ComponentFactory.Krypton.Navigator.ButtonDisplayLogic.None
        Me.Navigator.Button.CloseButton.ExtraText = ""
        Me.Navigator.Button.CloseButton.Image = Nothing
        Me.Navigator.Button.CloseButton.Text = ""
        Me.Navigator.Button.CloseButton.UniqueName = "CDF8EB72FC8247FACDF8EB72FC8247FA"
        Me.Navigator.Button.CloseButtonAction = ComponentFactory.Krypton.Navigator.CloseButtonAction.None
        Me.Navigator.Button.ContextButton.ExtraText = ""
        Me.Navigator.Button.ContextButton.Image = Nothing
        Me.Navigator.Button.ContextButton.Text = ""
        Me.Navigator.Button.ContextButton.UniqueName = "459E8207782548DF459E8207782548DF"
        Me.Navigator.Button.NextButton.ExtraText = ""
        Me.Navigator.Button.NextButton.Image = Nothing
        Me.Navigator.Button.NextButton.Text = ""
        Me.Navigator.Button.NextButton.UniqueName = "E4BF5BA924AA422FE4BF5BA924AA422F"
        Me.Navigator.Button.PreviousButton.ExtraText = ""
        Me.Navigator.Button.PreviousButton.Image = Nothing
        Me.Navigator.Button.PreviousButton.Text = ""
        Me.Navigator.Button.PreviousButton.UniqueName = "9AFE2F601FC049399AFE2F601FC04939"
        Me.Navigator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Navigator.Header.HeaderValuesPrimary.Description = ""
        Me.Navigator.Header.HeaderValuesPrimary.Heading = "(Empty)"
        Me.Navigator.Header.HeaderValuesPrimary.Image = Nothing
        Me.Navigator.Header.HeaderValuesSecondary.Description = ""
        Me.Navigator.Header.HeaderValuesSecondary.Heading = " "
        Me.Navigator.Header.HeaderValuesSecondary.Image = Nothing
        Me.Navigator.Location = New System.Drawing.Point(0, 0)
        Me.Navigator.Name = "Navigator"
        Me.Navigator.NavigatorMode = ComponentFactory.Krypton.Navigator.NavigatorMode.OutlookFull
        Me.Navigator.OverrideFocus.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.Navigator.OverrideFocus.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.Navigator.OverrideFocus.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.Navigator.OverrideFocus.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.Navigator.OverrideFocus.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.Navigator.OverrideFocus.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.Navigator.Size = New System.Drawing.Size(0, 502)
        Me.Navigator.StateCommon.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.Navigator.StateCommon.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.Navigator.StateCommon.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.Navigator.StateCommon.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.Navigator.StateCommon.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.Navigator.StateCommon.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.Navigator.StateDisabled.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.Navigator.StateDisabled.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.Navigator.StateDisabled.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.Navigator.StateDisabled.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.Navigator.StateDisabled.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.Navigator.StateDisabled.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.Navigator.StateNormal.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.Navigator.StateNormal.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.Navigator.StateNormal.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.Navigator.StateNormal.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.Navigator.StateNormal.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.Navigator.StateNormal.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.Navigator.StatePressed.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.Navigator.StatePressed.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.Navigator.StatePressed.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.Navigator.StatePressed.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.Navigator.StatePressed.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.Navigator.StatePressed.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.Navigator.StateSelected.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.Navigator.StateSelected.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.Navigator.StateSelected.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.Navigator.StateSelected.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.Navigator.StateSelected.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.Navigator.StateSelected.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.Navigator.StateTracking.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.Navigator.StateTracking.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.Navigator.StateTracking.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.Navigator.StateTracking.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.Navigator.StateTracking.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.Navigator.StateTracking.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.Navigator.TabIndex = 0
        Me.Navigator.Text = "Navigator"
        '
        'WorkSpaceNavigator
        '
        Me.WorkSpaceNavigator.Button.CloseButton.ExtraText = ""
        Me.WorkSpaceNavigator.Button.CloseButton.Image = Nothing
        Me.WorkSpaceNavigator.Button.CloseButton.Text = ""
        Me.WorkSpaceNavigator.Button.CloseButton.UniqueName = "006461AFC14E4D6D006461AFC14E4D6D"
        Me.WorkSpaceNavigator.Button.ContextButton.ExtraText = ""
        Me.WorkSpaceNavigator.Button.ContextButton.Image = Nothing
        Me.WorkSpaceNavigator.Button.ContextButton.Text = ""
        Me.WorkSpaceNavigator.Button.ContextButton.UniqueName = "69D6605D04A64BED69D6605D04A64BED"
        Me.WorkSpaceNavigator.Button.NextButton.ExtraText = ""
        Me.WorkSpaceNavigator.Button.NextButton.Image = Nothing
        Me.WorkSpaceNavigator.Button.NextButton.Text = ""
        Me.WorkSpaceNavigator.Button.NextButton.UniqueName = "14E3E449CEA849B114E3E449CEA849B1"
        Me.WorkSpaceNavigator.Button.PreviousButton.ExtraText = ""
        Me.WorkSpaceNavigator.Button.PreviousButton.Image = Nothing
        Me.WorkSpaceNavigator.Button.PreviousButton.Text = ""
        Me.WorkSpaceNavigator.Button.PreviousButton.UniqueName = "2AA51AE0D5684AA32AA51AE0D5684AA3"
        Me.WorkSpaceNavigator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorkSpaceNavigator.Group.GroupBackStyle = CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.WorkSpaceNavigator.Group.GroupBorderStyle = CType(60, ComponentFactory.Krypton.Toolkit.PaletteBorderStyle)
        Me.WorkSpaceNavigator.Header.HeaderValuesPrimary.Description = ""
        Me.WorkSpaceNavigator.Header.HeaderValuesPrimary.Heading = "(Empty)"
        Me.WorkSpaceNavigator.Header.HeaderValuesPrimary.Image = Nothing
        Me.WorkSpaceNavigator.Header.HeaderValuesSecondary.Description = ""
        Me.WorkSpaceNavigator.Header.HeaderValuesSecondary.Heading = " "
        Me.WorkSpaceNavigator.Header.HeaderValuesSecondary.Image = Nothing
        Me.WorkSpaceNavigator.Location = New System.Drawing.Point(0, 0)
        Me.WorkSpaceNavigator.Name = "WorkSpaceNavigator"
        Me.WorkSpaceNavigator.NavigatorMode = CType(17, ComponentFactory.Krypton.Navigator.NavigatorMode)
        Me.WorkSpaceNavigator.OverrideFocus.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.OverrideFocus.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.OverrideFocus.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.OverrideFocus.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.OverrideFocus.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.OverrideFocus.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.Size = New System.Drawing.Size(829, 502)
        Me.WorkSpaceNavigator.StateCommon.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateCommon.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateCommon.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateCommon.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateCommon.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateCommon.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateDisabled.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateDisabled.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateDisabled.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateDisabled.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateDisabled.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateDisabled.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateNormal.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateNormal.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateNormal.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateNormal.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateNormal.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateNormal.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StatePressed.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StatePressed.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StatePressed.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StatePressed.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StatePressed.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StatePressed.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateSelected.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateSelected.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateSelected.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateSelected.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateSelected.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateSelected.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateTracking.RibbonTab.TabDraw.BackColor1 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateTracking.RibbonTab.TabDraw.BackColor2 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateTracking.RibbonTab.TabDraw.BackColor3 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateTracking.RibbonTab.TabDraw.BackColor4 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateTracking.RibbonTab.TabDraw.BackColor5 = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.StateTracking.RibbonTab.TabDraw.TextColor = System.Drawing.Color.Empty
        Me.WorkSpaceNavigator.TabIndex = 0
        Me.WorkSpaceNavigator.Text = "KryptonNavigator2"
        '
        'KryptonManager1
        '
        Me.KryptonManager1.GlobalPalette = Me.KryptonPalette1
        Me.KryptonManager1.GlobalPaletteMode = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Custom
        '
        'KryptonPalette1
        '
        Me.KryptonPalette1.DragDrop.DropDockActive = System.Drawing.Color.Empty
        Me.KryptonPalette1.DragDrop.DropDockBack = System.Drawing.Color.Empty
        Me.KryptonPalette1.DragDrop.DropDockBorder = System.Drawing.Color.Empty
        Me.KryptonPalette1.DragDrop.DropDockInactive = System.Drawing.Color.Empty
        Me.KryptonPalette1.DragDrop.SolidBack = System.Drawing.Color.Empty
        Me.KryptonPalette1.DragDrop.SolidBorder = System.Drawing.Color.Empty
        Me.KryptonPalette1.GridStyles.GridCommon.StateCommon.BackStyle = CType(40, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonPalette1.GridStyles.GridCustom1.StateCommon.BackStyle = CType(40, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonPalette1.GridStyles.GridList.StateCommon.BackStyle = CType(40, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonPalette1.GridStyles.GridSheet.StateCommon.BackStyle = CType(40, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StatePressed.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StatePressed.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StatePressed.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StatePressed.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StatePressed.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppButton.StateTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuDocs.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuDocs.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuDocs.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuDocs.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuDocs.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuDocsEntry.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuDocsTitle.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuInner.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuInner.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuInner.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuInner.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuInner.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuOuter.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuOuter.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuOuter.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuOuter.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonAppMenuOuter.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBack.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBack.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBack.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBack.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBack.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBorder.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBorder.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBorder.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBorder.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGalleryBorder.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.DisabledDark = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.DisabledLight = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.GroupDialogDark = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.GroupDialogLight = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.GroupSeparatorDark = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.GroupSeparatorLight = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.MinimizeBarDarkColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.MinimizeBarLightColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.QATButtonDarkColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.QATButtonLightColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.TabSeparatorColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGeneral.TabSeparatorContextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCheckedNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCheckedNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCheckedNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCheckedNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCheckedNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateContextCheckedNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateContextCheckedNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateContextCheckedNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateContextCheckedNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupArea.StateContextCheckedNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupButtonText.StateCommon.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupButtonText.StateDisabled.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupButtonText.StateNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCheckBoxText.StateCommon.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCheckBoxText.StateDisabled.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCheckBoxText.StateNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateContextTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBack.StateTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateContextTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedBorder.StateTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateContextTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBack.StateTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateContextTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedFrameBorder.StateTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedText.StateCommon.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedText.StateContextNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedText.StateContextTracking.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedText.StateNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupCollapsedText.StateTracking.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupLabelText.StateCommon.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupLabelText.StateDisabled.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupLabelText.StateNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateContextTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalBorder.StateTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateCommon.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateContextTracking.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupNormalTitle.StateTracking.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupRadioButtonText.StateCommon.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupRadioButtonText.StateDisabled.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonGroupRadioButtonText.StateNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATFullbar.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATFullbar.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATFullbar.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATFullbar.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATFullbar.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateActive.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateActive.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateActive.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateActive.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateActive.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateInactive.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateInactive.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateInactive.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateInactive.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATMinibar.StateInactive.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATOverflow.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATOverflow.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATOverflow.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATOverflow.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonQATOverflow.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.OverrideFocus.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.OverrideFocus.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.OverrideFocus.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.OverrideFocus.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.OverrideFocus.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.OverrideFocus.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCheckedTracking.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCommon.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCommon.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCommon.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCommon.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCommon.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateCommon.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextCheckedTracking.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateContextTracking.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateNormal.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateNormal.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateNormal.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateNormal.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateNormal.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateNormal.TextColor = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateTracking.BackColor1 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateTracking.BackColor2 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateTracking.BackColor3 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateTracking.BackColor4 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateTracking.BackColor5 = System.Drawing.Color.Empty
        Me.KryptonPalette1.Ribbon.RibbonTab.StateTracking.TextColor = System.Drawing.Color.Empty
        '
        'btnFormMax
        '
        Me.btnFormMax.ExtraText = ""
        Me.btnFormMax.Image = Nothing
        Me.btnFormMax.Text = ""
        Me.btnFormMax.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.FormMax
        Me.btnFormMax.UniqueName = "EEE4A4C31F074D50EEE4A4C31F074D50"
        '
        'btnFormMin
        '
        Me.btnFormMin.ExtraText = ""
        Me.btnFormMin.Image = Nothing
        Me.btnFormMin.Text = ""
        Me.btnFormMin.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.FormMin
        Me.btnFormMin.UniqueName = "A55864E173854F90A55864E173854F90"
        '
        'btnFormClose
        '
        Me.btnFormClose.ExtraText = ""
        Me.btnFormClose.Image = Nothing
        Me.btnFormClose.Text = ""
        Me.btnFormClose.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.FormClose
        Me.btnFormClose.UniqueName = "729A3C076E684715729A3C076E684715"
        '
        'btsBE
        '
        Me.btsBE.ExtraText = "-"
        Me.btsBE.Image = Nothing
        Me.btsBE.Text = "BE"
        Me.btsBE.UniqueName = "8D9AD9B7ACA941478D9AD9B7ACA94147"
        '
        'btsLDG
        '
        Me.btsLDG.ExtraText = ""
        Me.btsLDG.Image = Nothing
        Me.btsLDG.Text = "LDG"
        Me.btsLDG.UniqueName = "B7302FF691124499B7302FF691124499"
        '
        'mnuFlagFR
        '
        Me.mnuFlagFR.Image = My.Resources.Resources.Home
        Me.mnuFlagFR.Name = "mnuFlagFR"
        Me.mnuFlagFR.Tag = "miniFR"
        Me.mnuFlagFR.Size = New System.Drawing.Size(133, 22)
        Me.mnuFlagFR.Text = "Francaise"
        '
        'Phoebus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.btsBE, Me.btsLDG, Me.btnFormMin, Me.btnFormMax, Me.btnFormClose})
        Me.ClientSize = New System.Drawing.Size(834, 548)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.PhoebusMenu
        Me.Name = "Phoebus"
        Me.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.StateCommon.Border.Rounding = 2
        Me.StateCommon.Header.Border.DrawBorders = CType(((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.Text = "Phoebus"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.PhoebusMenu.ResumeLayout(False)
        Me.PhoebusMenu.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.PhoebusGround.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PhoebusGround.Panel1.ResumeLayout(False)
        Me.PhoebusGround.Panel1.PerformLayout()
        CType(Me.PhoebusGround.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PhoebusGround.Panel2.ResumeLayout(False)
        CType(Me.PhoebusGround, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PhoebusGround.ResumeLayout(False)
        CType(Me.Navigator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WorkSpaceNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WorkSpaceNavigator.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
