<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingDialog
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.KryptonPanel = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.FolderLink2 = New pbs.UI.FolderLink()
        Me.txtApplicationDirectory = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.FolderLink1 = New pbs.UI.FolderLink()
        Me.txtUserDirectory = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.lbGrid = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbHeader = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.btnGrid = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.btnHeader = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.chkStoreSpreadInExcel = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.chkLockRefRec = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.chkShowWarning = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.lbHelpFileName = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbConvertFormular2Value = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.StoreSpreadInExcelLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbUseXLSX = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbAlwaysCheckNewTemplate = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LockRefRecWhenEdit = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbDocLinkTracker = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ShowWarningLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbConvertVni2Unicode = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbUsingUnicode = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ApplicationDirectoryLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.InfoListSizeLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.UserDirectoryLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbOpenPrintedFileWith = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.UrlLink1 = New pbs.UI.URLLink()
        Me.ProgramFileTextbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.txtInfoListSize = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.HelpFileNameTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.chkConvert2Unicode = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.chkXLSX = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.chkUsingUnicode = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.chkAlwaysCheckNewTemplate = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.chkConvertFormular2Value = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.chkEnableDoclinkTracker = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.lbStatusFont = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbFunctionTreeFont = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbCaptionFont = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbTextBoxFont = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.btnSetStatusFont = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.btnSetFunctionTreeFont = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.btnCaption = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.btnSetTextBoxFont = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonBorderEdge4 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonBorderEdge3 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonBorderEdge2 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.DirectoriesLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbMiscellaneous = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.lbVisual = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.btnOK = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PopupStatusLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.chkPopupStatus = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        CType(Me.KryptonPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel.SuspendLayout()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KryptonPanel
        '
        Me.KryptonPanel.Controls.Add(Me.FolderLink2)
        Me.KryptonPanel.Controls.Add(Me.FolderLink1)
        Me.KryptonPanel.Controls.Add(Me.lbGrid)
        Me.KryptonPanel.Controls.Add(Me.lbHeader)
        Me.KryptonPanel.Controls.Add(Me.btnGrid)
        Me.KryptonPanel.Controls.Add(Me.btnHeader)
        Me.KryptonPanel.Controls.Add(Me.chkStoreSpreadInExcel)
        Me.KryptonPanel.Controls.Add(Me.chkLockRefRec)
        Me.KryptonPanel.Controls.Add(Me.chkPopupStatus)
        Me.KryptonPanel.Controls.Add(Me.chkShowWarning)
        Me.KryptonPanel.Controls.Add(Me.lbHelpFileName)
        Me.KryptonPanel.Controls.Add(Me.lbConvertFormular2Value)
        Me.KryptonPanel.Controls.Add(Me.StoreSpreadInExcelLabel1)
        Me.KryptonPanel.Controls.Add(Me.lbUseXLSX)
        Me.KryptonPanel.Controls.Add(Me.lbAlwaysCheckNewTemplate)
        Me.KryptonPanel.Controls.Add(Me.LockRefRecWhenEdit)
        Me.KryptonPanel.Controls.Add(Me.PopupStatusLabel1)
        Me.KryptonPanel.Controls.Add(Me.lbDocLinkTracker)
        Me.KryptonPanel.Controls.Add(Me.ShowWarningLabel)
        Me.KryptonPanel.Controls.Add(Me.lbConvertVni2Unicode)
        Me.KryptonPanel.Controls.Add(Me.lbUsingUnicode)
        Me.KryptonPanel.Controls.Add(Me.ApplicationDirectoryLabel)
        Me.KryptonPanel.Controls.Add(Me.InfoListSizeLabel)
        Me.KryptonPanel.Controls.Add(Me.UserDirectoryLabel)
        Me.KryptonPanel.Controls.Add(Me.lbOpenPrintedFileWith)
        Me.KryptonPanel.Controls.Add(Me.UrlLink1)
        Me.KryptonPanel.Controls.Add(Me.txtApplicationDirectory)
        Me.KryptonPanel.Controls.Add(Me.txtUserDirectory)
        Me.KryptonPanel.Controls.Add(Me.txtInfoListSize)
        Me.KryptonPanel.Controls.Add(Me.HelpFileNameTextBox)
        Me.KryptonPanel.Controls.Add(Me.ProgramFileTextbox)
        Me.KryptonPanel.Controls.Add(Me.chkConvert2Unicode)
        Me.KryptonPanel.Controls.Add(Me.chkXLSX)
        Me.KryptonPanel.Controls.Add(Me.chkUsingUnicode)
        Me.KryptonPanel.Controls.Add(Me.chkAlwaysCheckNewTemplate)
        Me.KryptonPanel.Controls.Add(Me.chkConvertFormular2Value)
        Me.KryptonPanel.Controls.Add(Me.chkEnableDoclinkTracker)
        Me.KryptonPanel.Controls.Add(Me.lbStatusFont)
        Me.KryptonPanel.Controls.Add(Me.lbFunctionTreeFont)
        Me.KryptonPanel.Controls.Add(Me.lbCaptionFont)
        Me.KryptonPanel.Controls.Add(Me.lbTextBoxFont)
        Me.KryptonPanel.Controls.Add(Me.btnSetStatusFont)
        Me.KryptonPanel.Controls.Add(Me.btnSetFunctionTreeFont)
        Me.KryptonPanel.Controls.Add(Me.btnCaption)
        Me.KryptonPanel.Controls.Add(Me.btnSetTextBoxFont)
        Me.KryptonPanel.Controls.Add(Me.KryptonBorderEdge4)
        Me.KryptonPanel.Controls.Add(Me.KryptonBorderEdge3)
        Me.KryptonPanel.Controls.Add(Me.KryptonBorderEdge2)
        Me.KryptonPanel.Controls.Add(Me.KryptonBorderEdge1)
        Me.KryptonPanel.Controls.Add(Me.DirectoriesLabel)
        Me.KryptonPanel.Controls.Add(Me.lbMiscellaneous)
        Me.KryptonPanel.Controls.Add(Me.lbVisual)
        Me.KryptonPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KryptonPanel.Location = New System.Drawing.Point(0, 0)
        Me.KryptonPanel.Name = "KryptonPanel"
        Me.KryptonPanel.PanelBackStyle = CType(19, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonPanel.Size = New System.Drawing.Size(779, 560)
        Me.KryptonPanel.TabIndex = 0
        '
        'FolderLink2
        '
        Me.FolderLink2.AutoSize = True
        Me.FolderLink2.BackColor = System.Drawing.Color.Transparent
        Me.FolderLink2.FolderTextBox = Me.txtApplicationDirectory
        Me.FolderLink2.LinkLabel = Nothing
        Me.FolderLink2.Location = New System.Drawing.Point(687, 401)
        Me.FolderLink2.Name = "FolderLink2"
        Me.FolderLink2.Size = New System.Drawing.Size(22, 22)
        Me.FolderLink2.TabIndex = 24
        Me.FolderLink2.TabStop = False
        '
        'txtApplicationDirectory
        '
        Me.txtApplicationDirectory.Location = New System.Drawing.Point(202, 401)
        Me.txtApplicationDirectory.Name = "txtApplicationDirectory"
        Me.txtApplicationDirectory.Size = New System.Drawing.Size(485, 20)
        Me.txtApplicationDirectory.TabIndex = 19
        '
        'FolderLink1
        '
        Me.FolderLink1.AutoSize = True
        Me.FolderLink1.BackColor = System.Drawing.Color.Transparent
        Me.FolderLink1.FolderTextBox = Me.txtUserDirectory
        Me.FolderLink1.LinkLabel = Nothing
        Me.FolderLink1.Location = New System.Drawing.Point(687, 376)
        Me.FolderLink1.Name = "FolderLink1"
        Me.FolderLink1.Size = New System.Drawing.Size(22, 22)
        Me.FolderLink1.TabIndex = 24
        Me.FolderLink1.TabStop = False
        '
        'txtUserDirectory
        '
        Me.txtUserDirectory.Location = New System.Drawing.Point(202, 376)
        Me.txtUserDirectory.Name = "txtUserDirectory"
        Me.txtUserDirectory.Size = New System.Drawing.Size(485, 20)
        Me.txtUserDirectory.TabIndex = 18
        '
        'lbGrid
        '
        Me.lbGrid.AutoSize = False
        Me.lbGrid.Location = New System.Drawing.Point(503, 104)
        Me.lbGrid.Name = "lbGrid"
        Me.lbGrid.Size = New System.Drawing.Size(195, 20)
        Me.lbGrid.TabIndex = 14
        Me.lbGrid.Text = "..."
        Me.lbGrid.UseMnemonic = False
        Me.lbGrid.Values.ExtraText = ""
        Me.lbGrid.Values.Image = Nothing
        Me.lbGrid.Values.Text = "..."
        '
        'lbHeader
        '
        Me.lbHeader.AutoSize = False
        Me.lbHeader.Location = New System.Drawing.Point(503, 73)
        Me.lbHeader.Name = "lbHeader"
        Me.lbHeader.Size = New System.Drawing.Size(195, 20)
        Me.lbHeader.TabIndex = 14
        Me.lbHeader.Text = "..."
        Me.lbHeader.UseMnemonic = False
        Me.lbHeader.Values.ExtraText = ""
        Me.lbHeader.Values.Image = Nothing
        Me.lbHeader.Values.Text = "..."
        '
        'btnGrid
        '
        Me.btnGrid.Location = New System.Drawing.Point(370, 102)
        Me.btnGrid.Name = "btnGrid"
        Me.btnGrid.Size = New System.Drawing.Size(121, 25)
        Me.btnGrid.TabIndex = 5
        Me.btnGrid.Text = "Grid"
        Me.btnGrid.Values.ExtraText = ""
        Me.btnGrid.Values.Image = Nothing
        Me.btnGrid.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnGrid.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnGrid.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnGrid.Values.Text = "Grid"
        '
        'btnHeader
        '
        Me.btnHeader.Location = New System.Drawing.Point(370, 71)
        Me.btnHeader.Name = "btnHeader"
        Me.btnHeader.Size = New System.Drawing.Size(121, 25)
        Me.btnHeader.TabIndex = 4
        Me.btnHeader.Text = "Header"
        Me.btnHeader.Values.ExtraText = ""
        Me.btnHeader.Values.Image = Nothing
        Me.btnHeader.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnHeader.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnHeader.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnHeader.Values.Text = "Header"
        '
        'chkStoreSpreadInExcel
        '
        Me.chkStoreSpreadInExcel.Location = New System.Drawing.Point(32, 298)
        Me.chkStoreSpreadInExcel.Margin = New System.Windows.Forms.Padding(2)
        Me.chkStoreSpreadInExcel.Name = "chkStoreSpreadInExcel"
        Me.chkStoreSpreadInExcel.Size = New System.Drawing.Size(29, 20)
        Me.chkStoreSpreadInExcel.TabIndex = 17
        Me.chkStoreSpreadInExcel.Text = "_"
        Me.chkStoreSpreadInExcel.Values.ExtraText = ""
        Me.chkStoreSpreadInExcel.Values.Image = Nothing
        Me.chkStoreSpreadInExcel.Values.Text = "_"
        '
        'chkLockRefRec
        '
        Me.chkLockRefRec.Location = New System.Drawing.Point(546, 195)
        Me.chkLockRefRec.Margin = New System.Windows.Forms.Padding(2)
        Me.chkLockRefRec.Name = "chkLockRefRec"
        Me.chkLockRefRec.Size = New System.Drawing.Size(29, 20)
        Me.chkLockRefRec.TabIndex = 15
        Me.chkLockRefRec.Text = "_"
        Me.chkLockRefRec.Values.ExtraText = ""
        Me.chkLockRefRec.Values.Image = Nothing
        Me.chkLockRefRec.Values.Text = "_"
        '
        'chkShowWarning
        '
        Me.chkShowWarning.Location = New System.Drawing.Point(32, 145)
        Me.chkShowWarning.Margin = New System.Windows.Forms.Padding(2)
        Me.chkShowWarning.Name = "chkShowWarning"
        Me.chkShowWarning.Size = New System.Drawing.Size(29, 20)
        Me.chkShowWarning.TabIndex = 6
        Me.chkShowWarning.Text = "_"
        Me.chkShowWarning.Values.ExtraText = ""
        Me.chkShowWarning.Values.Image = Nothing
        Me.chkShowWarning.Values.Text = "_"
        '
        'lbHelpFileName
        '
        Me.lbHelpFileName.Location = New System.Drawing.Point(34, 516)
        Me.lbHelpFileName.Name = "lbHelpFileName"
        Me.lbHelpFileName.Size = New System.Drawing.Size(94, 20)
        Me.lbHelpFileName.TabIndex = 8
        Me.lbHelpFileName.Text = "Help File Name"
        Me.lbHelpFileName.Values.ExtraText = ""
        Me.lbHelpFileName.Values.Image = Nothing
        Me.lbHelpFileName.Values.Text = "Help File Name"
        '
        'lbConvertFormular2Value
        '
        Me.lbConvertFormular2Value.Location = New System.Drawing.Point(56, 219)
        Me.lbConvertFormular2Value.Name = "lbConvertFormular2Value"
        Me.lbConvertFormular2Value.Size = New System.Drawing.Size(149, 20)
        Me.lbConvertFormular2Value.TabIndex = 8
        Me.lbConvertFormular2Value.Text = "Convert Formular 2 Value"
        Me.lbConvertFormular2Value.Values.ExtraText = ""
        Me.lbConvertFormular2Value.Values.Image = Nothing
        Me.lbConvertFormular2Value.Values.Text = "Convert Formular 2 Value"
        '
        'StoreSpreadInExcelLabel1
        '
        Me.StoreSpreadInExcelLabel1.Location = New System.Drawing.Point(58, 299)
        Me.StoreSpreadInExcelLabel1.Name = "StoreSpreadInExcelLabel1"
        Me.StoreSpreadInExcelLabel1.Size = New System.Drawing.Size(165, 20)
        Me.StoreSpreadInExcelLabel1.TabIndex = 8
        Me.StoreSpreadInExcelLabel1.Text = "Store Spread in Excel format"
        Me.StoreSpreadInExcelLabel1.Values.ExtraText = ""
        Me.StoreSpreadInExcelLabel1.Values.Image = Nothing
        Me.StoreSpreadInExcelLabel1.Values.Text = "Store Spread in Excel format"
        '
        'lbUseXLSX
        '
        Me.lbUseXLSX.Location = New System.Drawing.Point(56, 267)
        Me.lbUseXLSX.Name = "lbUseXLSX"
        Me.lbUseXLSX.Size = New System.Drawing.Size(279, 20)
        Me.lbUseXLSX.TabIndex = 8
        Me.lbUseXLSX.Text = "Use .XLSX as default template"
        Me.lbUseXLSX.Values.ExtraText = "(Office 2007-2010)"
        Me.lbUseXLSX.Values.Image = Nothing
        Me.lbUseXLSX.Values.Text = "Use .XLSX as default template"
        '
        'lbAlwaysCheckNewTemplate
        '
        Me.lbAlwaysCheckNewTemplate.Location = New System.Drawing.Point(56, 244)
        Me.lbAlwaysCheckNewTemplate.Name = "lbAlwaysCheckNewTemplate"
        Me.lbAlwaysCheckNewTemplate.Size = New System.Drawing.Size(166, 20)
        Me.lbAlwaysCheckNewTemplate.TabIndex = 8
        Me.lbAlwaysCheckNewTemplate.Text = "Always Check New Template"
        Me.lbAlwaysCheckNewTemplate.Values.ExtraText = ""
        Me.lbAlwaysCheckNewTemplate.Values.Image = Nothing
        Me.lbAlwaysCheckNewTemplate.Values.Text = "Always Check New Template"
        '
        'LockRefRecWhenEdit
        '
        Me.LockRefRecWhenEdit.Location = New System.Drawing.Point(580, 195)
        Me.LockRefRecWhenEdit.Name = "LockRefRecWhenEdit"
        Me.LockRefRecWhenEdit.Size = New System.Drawing.Size(136, 20)
        Me.LockRefRecWhenEdit.TabIndex = 8
        Me.LockRefRecWhenEdit.Text = "Lock ref. rec. when edit"
        Me.LockRefRecWhenEdit.Values.ExtraText = ""
        Me.LockRefRecWhenEdit.Values.Image = Nothing
        Me.LockRefRecWhenEdit.Values.Text = "Lock ref. rec. when edit"
        '
        'lbDocLinkTracker
        '
        Me.lbDocLinkTracker.Location = New System.Drawing.Point(56, 195)
        Me.lbDocLinkTracker.Name = "lbDocLinkTracker"
        Me.lbDocLinkTracker.Size = New System.Drawing.Size(101, 20)
        Me.lbDocLinkTracker.TabIndex = 8
        Me.lbDocLinkTracker.Text = "Doc Link Tracker"
        Me.lbDocLinkTracker.Values.ExtraText = ""
        Me.lbDocLinkTracker.Values.Image = Nothing
        Me.lbDocLinkTracker.Values.Text = "Doc Link Tracker"
        '
        'ShowWarningLabel
        '
        Me.ShowWarningLabel.Location = New System.Drawing.Point(56, 145)
        Me.ShowWarningLabel.Name = "ShowWarningLabel"
        Me.ShowWarningLabel.Size = New System.Drawing.Size(90, 20)
        Me.ShowWarningLabel.TabIndex = 8
        Me.ShowWarningLabel.Text = "Show Warning"
        Me.ShowWarningLabel.Values.ExtraText = ""
        Me.ShowWarningLabel.Values.Image = Nothing
        Me.ShowWarningLabel.Values.Text = "Show Warning"
        '
        'lbConvertVni2Unicode
        '
        Me.lbConvertVni2Unicode.Location = New System.Drawing.Point(580, 171)
        Me.lbConvertVni2Unicode.Name = "lbConvertVni2Unicode"
        Me.lbConvertVni2Unicode.Size = New System.Drawing.Size(135, 20)
        Me.lbConvertVni2Unicode.TabIndex = 8
        Me.lbConvertVni2Unicode.Text = "Convert VNI 2 Unicode"
        Me.lbConvertVni2Unicode.Values.ExtraText = ""
        Me.lbConvertVni2Unicode.Values.Image = Nothing
        Me.lbConvertVni2Unicode.Values.Text = "Convert VNI 2 Unicode"
        '
        'lbUsingUnicode
        '
        Me.lbUsingUnicode.Location = New System.Drawing.Point(580, 145)
        Me.lbUsingUnicode.Name = "lbUsingUnicode"
        Me.lbUsingUnicode.Size = New System.Drawing.Size(90, 20)
        Me.lbUsingUnicode.TabIndex = 8
        Me.lbUsingUnicode.Text = "Using Unicode"
        Me.lbUsingUnicode.Values.ExtraText = ""
        Me.lbUsingUnicode.Values.Image = Nothing
        Me.lbUsingUnicode.Values.Text = "Using Unicode"
        '
        'ApplicationDirectoryLabel
        '
        Me.ApplicationDirectoryLabel.Location = New System.Drawing.Point(34, 401)
        Me.ApplicationDirectoryLabel.Name = "ApplicationDirectoryLabel"
        Me.ApplicationDirectoryLabel.Size = New System.Drawing.Size(124, 20)
        Me.ApplicationDirectoryLabel.TabIndex = 8
        Me.ApplicationDirectoryLabel.Text = "Application directory"
        Me.ApplicationDirectoryLabel.Values.ExtraText = ""
        Me.ApplicationDirectoryLabel.Values.Image = Nothing
        Me.ApplicationDirectoryLabel.Values.Text = "Application directory"
        '
        'InfoListSizeLabel
        '
        Me.InfoListSizeLabel.Location = New System.Drawing.Point(370, 215)
        Me.InfoListSizeLabel.Name = "InfoListSizeLabel"
        Me.InfoListSizeLabel.Size = New System.Drawing.Size(75, 20)
        Me.InfoListSizeLabel.TabIndex = 8
        Me.InfoListSizeLabel.Text = "InfoList Size"
        Me.InfoListSizeLabel.Values.ExtraText = ""
        Me.InfoListSizeLabel.Values.Image = Nothing
        Me.InfoListSizeLabel.Values.Text = "InfoList Size"
        '
        'UserDirectoryLabel
        '
        Me.UserDirectoryLabel.Location = New System.Drawing.Point(34, 376)
        Me.UserDirectoryLabel.Name = "UserDirectoryLabel"
        Me.UserDirectoryLabel.Size = New System.Drawing.Size(87, 20)
        Me.UserDirectoryLabel.TabIndex = 8
        Me.UserDirectoryLabel.Text = "User directory"
        Me.UserDirectoryLabel.Values.ExtraText = ""
        Me.UserDirectoryLabel.Values.Image = Nothing
        Me.UserDirectoryLabel.Values.Text = "User directory"
        '
        'lbOpenPrintedFileWith
        '
        Me.lbOpenPrintedFileWith.Location = New System.Drawing.Point(32, 460)
        Me.lbOpenPrintedFileWith.Name = "lbOpenPrintedFileWith"
        Me.lbOpenPrintedFileWith.Size = New System.Drawing.Size(134, 20)
        Me.lbOpenPrintedFileWith.TabIndex = 8
        Me.lbOpenPrintedFileWith.Text = "Open Printed File With"
        Me.lbOpenPrintedFileWith.Values.ExtraText = ""
        Me.lbOpenPrintedFileWith.Values.Image = Nothing
        Me.lbOpenPrintedFileWith.Values.Text = "Open Printed File With"
        '
        'UrlLink1
        '
        Me.UrlLink1.BackColor = System.Drawing.Color.Transparent
        Me.UrlLink1.Extension = "*.exe"
        Me.UrlLink1.ExtensionDesc = "Program File"
        Me.UrlLink1.LinkLabel = Nothing
        Me.UrlLink1.Location = New System.Drawing.Point(688, 485)
        Me.UrlLink1.Margin = New System.Windows.Forms.Padding(4)
        Me.UrlLink1.Name = "UrlLink1"
        Me.UrlLink1.Size = New System.Drawing.Size(22, 22)
        Me.UrlLink1.TabIndex = 7
        Me.UrlLink1.TabStop = False
        Me.UrlLink1.Title = "Select Program File"
        Me.UrlLink1.URLTextBox = Me.ProgramFileTextbox
        '
        'ProgramFileTextbox
        '
        Me.ProgramFileTextbox.Location = New System.Drawing.Point(80, 485)
        Me.ProgramFileTextbox.Name = "ProgramFileTextbox"
        Me.ProgramFileTextbox.Size = New System.Drawing.Size(608, 20)
        Me.ProgramFileTextbox.TabIndex = 20
        Me.ProgramFileTextbox.Tag = ""
        '
        'txtInfoListSize
        '
        Me.txtInfoListSize.Location = New System.Drawing.Point(546, 215)
        Me.txtInfoListSize.Name = "txtInfoListSize"
        Me.txtInfoListSize.Size = New System.Drawing.Size(107, 20)
        Me.txtInfoListSize.TabIndex = 16
        '
        'HelpFileNameTextBox
        '
        Me.HelpFileNameTextBox.Location = New System.Drawing.Point(340, 512)
        Me.HelpFileNameTextBox.Name = "HelpFileNameTextBox"
        Me.HelpFileNameTextBox.Size = New System.Drawing.Size(348, 20)
        Me.HelpFileNameTextBox.TabIndex = 21
        '
        'chkConvert2Unicode
        '
        Me.chkConvert2Unicode.Location = New System.Drawing.Point(546, 171)
        Me.chkConvert2Unicode.Name = "chkConvert2Unicode"
        Me.chkConvert2Unicode.Size = New System.Drawing.Size(29, 20)
        Me.chkConvert2Unicode.TabIndex = 14
        Me.chkConvert2Unicode.Text = "_"
        Me.chkConvert2Unicode.Values.ExtraText = ""
        Me.chkConvert2Unicode.Values.Image = Nothing
        Me.chkConvert2Unicode.Values.Text = "_"
        '
        'chkXLSX
        '
        Me.chkXLSX.Location = New System.Drawing.Point(32, 267)
        Me.chkXLSX.Name = "chkXLSX"
        Me.chkXLSX.Size = New System.Drawing.Size(29, 20)
        Me.chkXLSX.TabIndex = 12
        Me.chkXLSX.Text = "_"
        Me.chkXLSX.Values.ExtraText = ""
        Me.chkXLSX.Values.Image = Nothing
        Me.chkXLSX.Values.Text = "_"
        '
        'chkUsingUnicode
        '
        Me.chkUsingUnicode.Location = New System.Drawing.Point(546, 145)
        Me.chkUsingUnicode.Name = "chkUsingUnicode"
        Me.chkUsingUnicode.Size = New System.Drawing.Size(29, 20)
        Me.chkUsingUnicode.TabIndex = 13
        Me.chkUsingUnicode.Text = "_"
        Me.chkUsingUnicode.Values.ExtraText = ""
        Me.chkUsingUnicode.Values.Image = Nothing
        Me.chkUsingUnicode.Values.Text = "_"
        '
        'chkAlwaysCheckNewTemplate
        '
        Me.chkAlwaysCheckNewTemplate.Location = New System.Drawing.Point(32, 244)
        Me.chkAlwaysCheckNewTemplate.Name = "chkAlwaysCheckNewTemplate"
        Me.chkAlwaysCheckNewTemplate.Size = New System.Drawing.Size(29, 20)
        Me.chkAlwaysCheckNewTemplate.TabIndex = 11
        Me.chkAlwaysCheckNewTemplate.Text = "_"
        Me.chkAlwaysCheckNewTemplate.Values.ExtraText = ""
        Me.chkAlwaysCheckNewTemplate.Values.Image = Nothing
        Me.chkAlwaysCheckNewTemplate.Values.Text = "_"
        '
        'chkConvertFormular2Value
        '
        Me.chkConvertFormular2Value.Location = New System.Drawing.Point(32, 219)
        Me.chkConvertFormular2Value.Name = "chkConvertFormular2Value"
        Me.chkConvertFormular2Value.Size = New System.Drawing.Size(29, 20)
        Me.chkConvertFormular2Value.TabIndex = 10
        Me.chkConvertFormular2Value.Text = "_"
        Me.chkConvertFormular2Value.Values.ExtraText = ""
        Me.chkConvertFormular2Value.Values.Image = Nothing
        Me.chkConvertFormular2Value.Values.Text = "_"
        '
        'chkEnableDoclinkTracker
        '
        Me.chkEnableDoclinkTracker.Location = New System.Drawing.Point(32, 195)
        Me.chkEnableDoclinkTracker.Name = "chkEnableDoclinkTracker"
        Me.chkEnableDoclinkTracker.Size = New System.Drawing.Size(29, 20)
        Me.chkEnableDoclinkTracker.TabIndex = 9
        Me.chkEnableDoclinkTracker.Text = "_"
        Me.chkEnableDoclinkTracker.Values.ExtraText = ""
        Me.chkEnableDoclinkTracker.Values.Image = Nothing
        Me.chkEnableDoclinkTracker.Values.Text = "_"
        '
        'lbStatusFont
        '
        Me.lbStatusFont.AutoSize = False
        Me.lbStatusFont.Location = New System.Drawing.Point(148, 105)
        Me.lbStatusFont.Name = "lbStatusFont"
        Me.lbStatusFont.Size = New System.Drawing.Size(195, 22)
        Me.lbStatusFont.TabIndex = 4
        Me.lbStatusFont.Text = "..."
        Me.lbStatusFont.UseMnemonic = False
        Me.lbStatusFont.Values.ExtraText = ""
        Me.lbStatusFont.Values.Image = Nothing
        Me.lbStatusFont.Values.Text = "..."
        '
        'lbFunctionTreeFont
        '
        Me.lbFunctionTreeFont.AutoSize = False
        Me.lbFunctionTreeFont.Location = New System.Drawing.Point(148, 71)
        Me.lbFunctionTreeFont.Name = "lbFunctionTreeFont"
        Me.lbFunctionTreeFont.Size = New System.Drawing.Size(195, 27)
        Me.lbFunctionTreeFont.TabIndex = 4
        Me.lbFunctionTreeFont.Text = "..."
        Me.lbFunctionTreeFont.UseMnemonic = False
        Me.lbFunctionTreeFont.Values.ExtraText = ""
        Me.lbFunctionTreeFont.Values.Image = Nothing
        Me.lbFunctionTreeFont.Values.Text = "..."
        '
        'lbCaptionFont
        '
        Me.lbCaptionFont.AutoSize = False
        Me.lbCaptionFont.Location = New System.Drawing.Point(503, 41)
        Me.lbCaptionFont.Name = "lbCaptionFont"
        Me.lbCaptionFont.Size = New System.Drawing.Size(195, 20)
        Me.lbCaptionFont.TabIndex = 4
        Me.lbCaptionFont.Text = "..."
        Me.lbCaptionFont.UseMnemonic = False
        Me.lbCaptionFont.Values.ExtraText = ""
        Me.lbCaptionFont.Values.Image = Nothing
        Me.lbCaptionFont.Values.Text = "..."
        '
        'lbTextBoxFont
        '
        Me.lbTextBoxFont.AutoSize = False
        Me.lbTextBoxFont.Location = New System.Drawing.Point(148, 39)
        Me.lbTextBoxFont.Name = "lbTextBoxFont"
        Me.lbTextBoxFont.Size = New System.Drawing.Size(195, 25)
        Me.lbTextBoxFont.TabIndex = 4
        Me.lbTextBoxFont.Text = "..."
        Me.lbTextBoxFont.UseMnemonic = False
        Me.lbTextBoxFont.Values.ExtraText = ""
        Me.lbTextBoxFont.Values.Image = Nothing
        Me.lbTextBoxFont.Values.Text = "..."
        '
        'btnSetStatusFont
        '
        Me.btnSetStatusFont.Location = New System.Drawing.Point(20, 102)
        Me.btnSetStatusFont.Name = "btnSetStatusFont"
        Me.btnSetStatusFont.Size = New System.Drawing.Size(122, 25)
        Me.btnSetStatusFont.TabIndex = 2
        Me.btnSetStatusFont.Text = "Status"
        Me.btnSetStatusFont.Values.ExtraText = ""
        Me.btnSetStatusFont.Values.Image = Nothing
        Me.btnSetStatusFont.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnSetStatusFont.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnSetStatusFont.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnSetStatusFont.Values.Text = "Status"
        '
        'btnSetFunctionTreeFont
        '
        Me.btnSetFunctionTreeFont.Location = New System.Drawing.Point(20, 71)
        Me.btnSetFunctionTreeFont.Name = "btnSetFunctionTreeFont"
        Me.btnSetFunctionTreeFont.Size = New System.Drawing.Size(122, 25)
        Me.btnSetFunctionTreeFont.TabIndex = 1
        Me.btnSetFunctionTreeFont.Text = "Function Tree"
        Me.btnSetFunctionTreeFont.Values.ExtraText = ""
        Me.btnSetFunctionTreeFont.Values.Image = Nothing
        Me.btnSetFunctionTreeFont.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnSetFunctionTreeFont.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnSetFunctionTreeFont.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnSetFunctionTreeFont.Values.Text = "Function Tree"
        '
        'btnCaption
        '
        Me.btnCaption.Location = New System.Drawing.Point(370, 39)
        Me.btnCaption.Name = "btnCaption"
        Me.btnCaption.Size = New System.Drawing.Size(121, 25)
        Me.btnCaption.TabIndex = 3
        Me.btnCaption.Text = "Caption"
        Me.btnCaption.Values.ExtraText = ""
        Me.btnCaption.Values.Image = Nothing
        Me.btnCaption.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnCaption.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnCaption.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnCaption.Values.Text = "Caption"
        '
        'btnSetTextBoxFont
        '
        Me.btnSetTextBoxFont.Location = New System.Drawing.Point(20, 39)
        Me.btnSetTextBoxFont.Name = "btnSetTextBoxFont"
        Me.btnSetTextBoxFont.Size = New System.Drawing.Size(122, 25)
        Me.btnSetTextBoxFont.TabIndex = 0
        Me.btnSetTextBoxFont.Text = "Text Box"
        Me.btnSetTextBoxFont.Values.ExtraText = ""
        Me.btnSetTextBoxFont.Values.Image = Nothing
        Me.btnSetTextBoxFont.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnSetTextBoxFont.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnSetTextBoxFont.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnSetTextBoxFont.Values.Text = "Text Box"
        '
        'KryptonBorderEdge4
        '
        Me.KryptonBorderEdge4.Location = New System.Drawing.Point(20, 292)
        Me.KryptonBorderEdge4.Name = "KryptonBorderEdge4"
        Me.KryptonBorderEdge4.Size = New System.Drawing.Size(383, 1)
        Me.KryptonBorderEdge4.StateCommon.Color2 = System.Drawing.Color.White
        Me.KryptonBorderEdge4.StateCommon.ColorAngle = 45.0!
        Me.KryptonBorderEdge4.StateCommon.ColorStyle = CType(13, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.KryptonBorderEdge4.TabIndex = 1
        Me.KryptonBorderEdge4.Text = "KryptonBorderEdge1"
        '
        'KryptonBorderEdge3
        '
        Me.KryptonBorderEdge3.Location = New System.Drawing.Point(20, 368)
        Me.KryptonBorderEdge3.Name = "KryptonBorderEdge3"
        Me.KryptonBorderEdge3.Size = New System.Drawing.Size(383, 1)
        Me.KryptonBorderEdge3.StateCommon.Color2 = System.Drawing.Color.White
        Me.KryptonBorderEdge3.StateCommon.ColorAngle = 45.0!
        Me.KryptonBorderEdge3.StateCommon.ColorStyle = CType(13, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.KryptonBorderEdge3.TabIndex = 1
        Me.KryptonBorderEdge3.Text = "KryptonBorderEdge1"
        '
        'KryptonBorderEdge2
        '
        Me.KryptonBorderEdge2.Location = New System.Drawing.Point(20, 451)
        Me.KryptonBorderEdge2.Name = "KryptonBorderEdge2"
        Me.KryptonBorderEdge2.Size = New System.Drawing.Size(383, 1)
        Me.KryptonBorderEdge2.StateCommon.Color2 = System.Drawing.Color.White
        Me.KryptonBorderEdge2.StateCommon.ColorAngle = 45.0!
        Me.KryptonBorderEdge2.StateCommon.ColorStyle = CType(13, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.KryptonBorderEdge2.TabIndex = 1
        Me.KryptonBorderEdge2.Text = "KryptonBorderEdge1"
        '
        'KryptonBorderEdge1
        '
        Me.KryptonBorderEdge1.Location = New System.Drawing.Point(20, 32)
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        Me.KryptonBorderEdge1.Size = New System.Drawing.Size(383, 1)
        Me.KryptonBorderEdge1.StateCommon.Color2 = System.Drawing.Color.White
        Me.KryptonBorderEdge1.StateCommon.ColorAngle = 45.0!
        Me.KryptonBorderEdge1.StateCommon.ColorStyle = CType(13, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.KryptonBorderEdge1.TabIndex = 1
        Me.KryptonBorderEdge1.Text = "KryptonBorderEdge1"
        '
        'DirectoriesLabel
        '
        Me.DirectoriesLabel.LabelStyle = CType(3, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.DirectoriesLabel.Location = New System.Drawing.Point(20, 342)
        Me.DirectoriesLabel.Name = "DirectoriesLabel"
        Me.DirectoriesLabel.Size = New System.Drawing.Size(107, 29)
        Me.DirectoriesLabel.TabIndex = 0
        Me.DirectoriesLabel.Text = "Directories"
        Me.DirectoriesLabel.Values.ExtraText = ""
        Me.DirectoriesLabel.Values.Image = Nothing
        Me.DirectoriesLabel.Values.Text = "Directories"
        '
        'lbMiscellaneous
        '
        Me.lbMiscellaneous.LabelStyle = CType(3, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.lbMiscellaneous.Location = New System.Drawing.Point(20, 425)
        Me.lbMiscellaneous.Name = "lbMiscellaneous"
        Me.lbMiscellaneous.Size = New System.Drawing.Size(135, 29)
        Me.lbMiscellaneous.TabIndex = 0
        Me.lbMiscellaneous.Text = "Miscellaneous"
        Me.lbMiscellaneous.Values.ExtraText = ""
        Me.lbMiscellaneous.Values.Image = Nothing
        Me.lbMiscellaneous.Values.Text = "Miscellaneous"
        '
        'lbVisual
        '
        Me.lbVisual.LabelStyle = CType(3, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.lbVisual.Location = New System.Drawing.Point(20, 6)
        Me.lbVisual.Name = "lbVisual"
        Me.lbVisual.Size = New System.Drawing.Size(65, 29)
        Me.lbVisual.TabIndex = 0
        Me.lbVisual.Text = "Visual"
        Me.lbVisual.Values.ExtraText = ""
        Me.lbVisual.Values.Image = Nothing
        Me.lbVisual.Values.Text = "Visual"
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.btnOK)
        Me.KryptonPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.KryptonPanel1.Location = New System.Drawing.Point(0, 560)
        Me.KryptonPanel1.Name = "KryptonPanel1"
        Me.KryptonPanel1.PanelBackStyle = CType(8, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonPanel1.Size = New System.Drawing.Size(779, 33)
        Me.KryptonPanel1.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnOK.Location = New System.Drawing.Point(652, 0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(127, 33)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.Values.ExtraText = ""
        Me.btnOK.Values.Image = Nothing
        Me.btnOK.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnOK.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnOK.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnOK.Values.Text = "OK"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.RightToLeft = True
        '
        'PopupStatusLabel1
        '
        Me.PopupStatusLabel1.Location = New System.Drawing.Point(56, 169)
        Me.PopupStatusLabel1.Name = "PopupStatusLabel1"
        Me.PopupStatusLabel1.Size = New System.Drawing.Size(83, 20)
        Me.PopupStatusLabel1.TabIndex = 8
        Me.PopupStatusLabel1.Text = "Popup Status"
        Me.PopupStatusLabel1.Values.ExtraText = ""
        Me.PopupStatusLabel1.Values.Image = Nothing
        Me.PopupStatusLabel1.Values.Text = "Popup Status"
        '
        'chkPopupStatus
        '
        Me.chkPopupStatus.Location = New System.Drawing.Point(32, 169)
        Me.chkPopupStatus.Margin = New System.Windows.Forms.Padding(2)
        Me.chkPopupStatus.Name = "chkPopupStatus"
        Me.chkPopupStatus.Size = New System.Drawing.Size(29, 20)
        Me.chkPopupStatus.TabIndex = 8
        Me.chkPopupStatus.Text = "_"
        Me.chkPopupStatus.Values.ExtraText = ""
        Me.chkPopupStatus.Values.Image = Nothing
        Me.chkPopupStatus.Values.Text = "_"
        '
        'SettingDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(779, 593)
        Me.Controls.Add(Me.KryptonPanel)
        Me.Controls.Add(Me.KryptonPanel1)
        Me.KeyPreview = True
        Me.Name = "SettingDialog"
        Me.Text = "Settings"
        CType(Me.KryptonPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel.ResumeLayout(False)
        Me.KryptonPanel.PerformLayout()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KryptonPanel As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents lbVisual As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonBorderEdge2 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents lbMiscellaneous As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnSetStatusFont As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnSetFunctionTreeFont As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnSetTextBoxFont As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lbStatusFont As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbFunctionTreeFont As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbTextBoxFont As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents btnOK As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents chkEnableDoclinkTracker As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents chkConvertFormular2Value As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents chkUsingUnicode As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents chkConvert2Unicode As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents lbOpenPrintedFileWith As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents UrlLink1 As pbs.UI.URLLink
    Friend WithEvents ProgramFileTextbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lbHelpFileName As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents HelpFileNameTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents lbConvertFormular2Value As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbDocLinkTracker As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbConvertVni2Unicode As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbUsingUnicode As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbAlwaysCheckNewTemplate As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents chkAlwaysCheckNewTemplate As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents chkShowWarning As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ShowWarningLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbUseXLSX As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents chkXLSX As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents chkLockRefRec As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents LockRefRecWhenEdit As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lbCaptionFont As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnCaption As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lbHeader As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnHeader As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lbGrid As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnGrid As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonBorderEdge3 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents DirectoriesLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ApplicationDirectoryLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents UserDirectoryLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents txtApplicationDirectory As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents txtUserDirectory As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents FolderLink2 As pbs.UI.FolderLink
    Friend WithEvents FolderLink1 As pbs.UI.FolderLink
    Friend WithEvents KryptonBorderEdge4 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents txtInfoListSize As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents InfoListSizeLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents chkStoreSpreadInExcel As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents StoreSpreadInExcelLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents chkPopupStatus As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PopupStatusLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
End Class
