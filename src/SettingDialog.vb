' Lets the user edit application settings in a dialog and writes each change straight into
' SettingsProvider or FolderProvider as soon as its control changes. The Load handler fills the
' controls from the stored values. Each control's event handler then passes a command code to
' RouteCommand, whose Select Case copies that control's value into the provider. Codes are either
' the small constants below or string hash codes taken from a button's Name or a fixed text.
' Closing the form by any route ends with a call to SettingsProvider.Save_RF_Settings.
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Toolkit
Imports pbs.BO
Imports pbs.Helper
Imports pbs.UI

''' <summary>
''' Keeps no state of its own beyond its controls. Values are assigned to the shared providers the
''' moment a control changes, not when the dialog closes.
''' </summary>
Public Class SettingDialog
    Inherits KryptonForm

    ''' <summary>
    ''' Command codes for RouteCommand. A new setting needs a distinct code here, a case in
    ''' RouteCommand and a handler that passes the code.
    ''' </summary>
    Const UsingUnicode = 5
    Const ConvertVni2Unicode = 6
    Const OpenPrintedFileWith = 7
    Const convertFormular2Value = 8
    Const EnableDocLinkTracker = 9
    Const HelpFileName = 10
    Const AlwaysCheckTemplateFolder = 12
    Const XLSX = 13
    Const LockRefRec = 14
    Const ApplicationFolder = 15
    Const UserFolder = 16
    Const InfoListSize = 17
    Const PopupStatus = 18

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Maps a command code to one setting write. Case expressions are compared top to bottom and
    ''' the first equal one runs, so codes must differ from one another. Button-name hashes are
    ''' computed at run time on both sides, so renaming a button keeps its case matched. Any
    ''' exception from a provider, a dialog or a path check is caught here and shown through
    ''' ConfirmDialog.ShowError.
    ''' </summary>
    Private Sub RouteCommand(ByVal cmd As Integer)
        Try
            Select Case cmd
                ' Same literal as in chkStoreSpreadInExcel_CheckedChanged; changing one without
                ' the other leaves that checkbox with no matching case.
                Case "StoreSpreadInExcel".GetHashCode
                    SettingsProvider.StoreSpreadAsExcel = chkStoreSpreadInExcel.Checked
                Case XLSX
                    SettingsProvider.XLSX = chkXLSX.Checked
                Case AlwaysCheckTemplateFolder

                Case PopupStatus
                    SettingsProvider.PopupStatus = chkPopupStatus.Checked
                Case HelpFileName


                    SettingsProvider.Help_File_Name = Me.HelpFileNameTextBox.Text
                Case EnableDocLinkTracker


                    SettingsProvider.EnableDocLinkTracker = chkEnableDoclinkTracker.Checked
                Case LockRefRec
                    SettingsProvider.LockRefRec = chkLockRefRec.Checked
                Case convertFormular2Value


                    SettingsProvider.Convert_Formula_To_Value = chkConvertFormular2Value.Checked
                Case OpenPrintedFileWith
                    ' An empty path is accepted as is, and any other text must name an existing
                    ' file. Example: a path to a deleted file fails the check, so HTMViewer is
                    ' reset to String.Empty and the error icon shows that path.
                    If String.IsNullOrEmpty(ProgramFileTextbox.Text) OrElse My.Computer.FileSystem.FileExists(ProgramFileTextbox.Text) Then
                        SettingsProvider.HTMViewer = ProgramFileTextbox.Text
                        ErrorProvider1.SetError(Me.ProgramFileTextbox, "")
                    Else
                        SettingsProvider.HTMViewer = String.Empty
                        ErrorProvider1.SetError(Me.ProgramFileTextbox, String.Format(SatResourceProxy.ResStr("{0} does not exists"), ProgramFileTextbox.Text))
                    End If
                Case ConvertVni2Unicode


                    SettingsProvider.Convert_VNI_To_Unicode = chkConvert2Unicode.Checked
                Case UsingUnicode


                    SettingsProvider.Using_Unicode = chkUsingUnicode.Checked
                    ' Hides the VNI conversion checkbox and its label whenever Unicode is in use,
                    ' reading the provider back rather than the checkbox.
                    Me.chkConvert2Unicode.Visible = Not SettingsProvider.Using_Unicode
                    Me.lbConvertVni2Unicode.Visible = Not SettingsProvider.Using_Unicode
                Case btnSetTextBoxFont.Name.GetHashCode
                    Dim Fdlg As New System.Windows.Forms.FontDialog
                    ' Cancelling the font dialog leaves both the stored font and the label
                    ' unchanged; the same pattern repeats for each font button below.
                    If Fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then


                        SettingsProvider.TextBox = Fdlg.Font
                        lbTextBoxFont.Text = Fdlg.Font.ToText
                    End If
                Case btnSetStatusFont.Name.GetHashCode
                    Dim Fdlg As New System.Windows.Forms.FontDialog
                    If Fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        SettingsProvider.StatusText = Fdlg.Font
                        lbStatusFont.Text = Fdlg.Font.ToText
                    End If
                Case btnSetFunctionTreeFont.Name.GetHashCode
                    Dim Fdlg As New System.Windows.Forms.FontDialog
                    If Fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        SettingsProvider.FunctionTree = Fdlg.Font
                        lbFunctionTreeFont.Text = Fdlg.Font.ToText
                    End If
                Case Me.btnCaption.Name.GetHashCode
                    Dim Fdlg As New System.Windows.Forms.FontDialog
                    If Fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        SettingsProvider.CaptionFont = Fdlg.Font
                        lbCaptionFont.Text = Fdlg.Font.ToText
                    End If
                Case Me.btnHeader.Name.GetHashCode
                    Dim Fdlg As New System.Windows.Forms.FontDialog
                    If Fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        SettingsProvider.HeaderFont = Fdlg.Font
                        lbHeader.Text = Fdlg.Font.ToText
                    End If
                Case Me.btnGrid.Name.GetHashCode
                    Dim Fdlg As New System.Windows.Forms.FontDialog
                    If Fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        SettingsProvider.GridFont = Fdlg.Font
                        lbGrid.Text = Fdlg.Font.ToText
                    End If
                Case ApplicationFolder
                    ' Empty text, or text naming an existing directory after trimming, clears the
                    ' error. The trimmed text is assigned only when it differs from the current
                    ' DefaultFolder. Whitespace-only text such as "   " is not empty, trims to "",
                    ' fails DirectoryExists and shows the error, leaving DefaultFolder unchanged.
                    If String.IsNullOrEmpty(txtApplicationDirectory.Text) _
                        OrElse My.Computer.FileSystem.DirectoryExists(txtApplicationDirectory.Text.Trim) Then
                        ErrorProvider1.SetError(Me.txtApplicationDirectory, "")
                        If Not FolderProvider.DefaultFolder.Equals(txtApplicationDirectory.Text.Trim) Then
                            FolderProvider.DefaultFolder = txtApplicationDirectory.Text.Trim
                        End If

                    Else
                        ' Unlike the viewer path, an invalid folder leaves the stored folder as it
                        ' was.
                        ErrorProvider1.SetError(Me.txtApplicationDirectory, String.Format(SatResourceProxy.ResStr("{0} does not exists"), txtApplicationDirectory.Text))
                    End If
                Case UserFolder
                    ' Same rules as the application folder, applied to FolderProvider.UserFolder.
                    If String.IsNullOrEmpty(txtUserDirectory.Text) _
                        OrElse My.Computer.FileSystem.DirectoryExists(txtUserDirectory.Text.Trim) Then
                        ErrorProvider1.SetError(Me.txtUserDirectory, "")
                        If Not FolderProvider.UserFolder.Equals(txtUserDirectory.Text.Trim) Then
                            FolderProvider.UserFolder = txtUserDirectory.Text.Trim
                        End If

                    Else
                        ErrorProvider1.SetError(Me.txtUserDirectory, String.Format(SatResourceProxy.ResStr("{0} does not exists"), txtUserDirectory.Text))
                    End If
                Case InfoListSize
                    SettingsProvider.InfoListSize = txtInfoListSize.Text.ToInteger
            End Select
        Catch ex As Exception
            ConfirmDialog.ShowError(ex)
        End Try
    End Sub
    Private Sub SettingDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, whether from Escape, F7 or the window's close box, after
        ' RouteCommand has already assigned the individual settings.
        SettingsProvider.Save_RF_Settings()
    End Sub

    Private Sub SettingDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        Localization.Localize(Me)

        ' Assigning Checked can raise the CheckedChanged handlers below, which route back through
        ' RouteCommand and write into the providers. The later assignments from SettingsProvider
        ' near the end of this handler decide the final state of these two checkboxes.
        Me.chkUsingUnicode.Checked = pbs.Helper.jalratoExtensions.UsingUnicode
        Me.chkConvert2Unicode.Checked = pbs.Helper.StrUtilities.ConvertVNI2Unicode
        Me.Icon = pbs.Helper.SatResourceProxy.ResIco("Parameters")
        Me.Text = pbs.Helper.SatResourceProxy.ResStr("Settings")

        chkConvert2Unicode.Checked = SettingsProvider.Convert_VNI_To_Unicode
        chkConvertFormular2Value.Checked = SettingsProvider.Convert_Formula_To_Value
        chkEnableDoclinkTracker.Checked = SettingsProvider.EnableDocLinkTracker
        Me.chkShowWarning.Checked = SettingsProvider._ShowWarning

        Me.ProgramFileTextbox.Text = SettingsProvider.HTMViewer
        ' Checks the stored viewer path as soon as it is shown. A file that no longer exists is
        ' cleared from HTMViewer and flagged before the user edits anything.
        RouteCommand(OpenPrintedFileWith)
        HelpFileNameTextBox.Text = pbs.Helper.StrUtilities.Nz(SettingsProvider.Help_File_Name, String.Empty)
        ' This checkbox is filled from the system settings object, not from SettingsProvider.
        chkAlwaysCheckNewTemplate.Checked = pbs.BO.PS.SystemSettings.GetSystemSettings.AlwaysCheckNewTemplate

        chkPopupStatus.Checked = SettingsProvider.PopupStatus


        chkXLSX.Checked = SettingsProvider.XLSX

        ' A font that has not been set leaves its label at the text it already had.
        If SettingsProvider.TextBox IsNot Nothing Then
            lbTextBoxFont.Text = SettingsProvider.TextBox.ToText
        End If
        If SettingsProvider.FunctionTree IsNot Nothing Then
            lbFunctionTreeFont.Text = SettingsProvider.FunctionTree.ToText
        End If
        If SettingsProvider.StatusText IsNot Nothing Then
            lbStatusFont.Text = SettingsProvider.StatusText.ToText
        End If

        If SettingsProvider.CaptionFont IsNot Nothing Then
            lbCaptionFont.Text = SettingsProvider.CaptionFont.ToText
        End If
        If SettingsProvider.HeaderFont IsNot Nothing Then
            lbHeader.Text = SettingsProvider.HeaderFont.ToText
        End If
        If SettingsProvider.GridFont IsNot Nothing Then
            lbGrid.Text = SettingsProvider.GridFont.ToText
        End If

        chkLockRefRec.Checked = SettingsProvider.LockRefRec

        chkConvert2Unicode.Checked = SettingsProvider.Convert_VNI_To_Unicode
        chkUsingUnicode.Checked = SettingsProvider.Using_Unicode

        txtApplicationDirectory.Text = FolderProvider.DefaultFolder
        txtUserDirectory.Text = FolderProvider.UserFolder
        ' The size shown comes from the jalratoExtensions value, while edits are written to
        ' SettingsProvider.InfoListSize.
        txtInfoListSize.Text = CStr(pbs.Helper.jalratoExtensions.InfoListSize)
        chkStoreSpreadInExcel.Checked = SettingsProvider.StoreSpreadAsExcel

    End Sub

    Private Sub SettingDialog_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape and F7 both close the dialog, which triggers the save in FormClosing. F1 opens
        ' the Parameters help topic: in the help writer only when Control is held and
        ' HelpWriter.isPermited is true, otherwise in the viewer.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.F7 Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F1 Then
            If e.Control AndAlso pbs.UI.HelpWriter.isPermited Then
                pbs.UI.HelpWriter.ShowTopic("Parameters")
            Else
                pbs.UI.HelpViewer.ShowTopic("Parameters")
            End If
        End If
    End Sub

    Private Sub btnTextBox_Click(sender As Object, e As EventArgs) _
            Handles btnSetTextBoxFont.Click, btnSetStatusFont.Click, btnSetFunctionTreeFont.Click,
                btnCaption.Click, btnHeader.Click, btnGrid.Click
        ' The sender must be a KryptonButton; its Name hash selects one of the font cases in
        ' RouteCommand.
        Me.RouteCommand(CType(sender, KryptonButton).Name.GetHashCode)
    End Sub

    Private Sub chkUsingUnicode_CheckedChanged(sender As Object, e As EventArgs) Handles chkUsingUnicode.CheckedChanged
        RouteCommand(UsingUnicode)
    End Sub

    Private Sub chkConvert2Unicode_CheckedChanged(sender As Object, e As EventArgs) Handles chkConvert2Unicode.CheckedChanged
        RouteCommand(ConvertVni2Unicode)
    End Sub

    Private Sub ProgramFileTextbox_Validated(sender As Object, e As EventArgs) Handles ProgramFileTextbox.Validated
        ' Validated fires after the textbox loses focus and passes validation, so the path is
        ' checked when the user leaves the field, not on each keystroke.
        RouteCommand(OpenPrintedFileWith)
    End Sub

    Private Sub HelpFileNameTextBox_Validated(sender As Object, e As EventArgs) Handles HelpFileNameTextBox.Validated, txtInfoListSize.Validated
        RouteCommand(HelpFileName)
    End Sub

    Private Sub txtApplicationDirectory_Validated(sender As Object, e As EventArgs) Handles txtApplicationDirectory.Validated
        RouteCommand(ApplicationFolder)
    End Sub

    Private Sub txtUserDirectory_Validated(sender As Object, e As EventArgs) Handles txtUserDirectory.Validated
        RouteCommand(UserFolder)
    End Sub

    Private Sub chkConvertFormular2Value_CheckedChanged(sender As Object, e As EventArgs) Handles chkConvertFormular2Value.CheckedChanged
        RouteCommand(convertFormular2Value)
    End Sub

    Private Sub chkEnableDoclinkTracker_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableDoclinkTracker.CheckedChanged
        RouteCommand(EnableDocLinkTracker)
    End Sub

    Private Sub chkAlwaysCheckNewTemplate_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlwaysCheckNewTemplate.CheckedChanged
        RouteCommand(AlwaysCheckTemplateFolder)
    End Sub

    Private Sub chkPopupStatus_CheckedChanged(sender As Object, e As EventArgs) Handles chkPopupStatus.CheckedChanged
        RouteCommand(PopupStatus)
    End Sub
    Private Sub chkXLSX_CheckedChanged(sender As Object, e As EventArgs) Handles chkXLSX.CheckedChanged
        RouteCommand(XLSX)
    End Sub

    Private Sub chkShowWarning_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowWarning.CheckedChanged, chkPopupStatus.CheckedChanged

        ' Writes _ShowWarning directly rather than through RouteCommand, so this assignment is
        ' outside that method's error handling.
        SettingsProvider._ShowWarning = Me.chkShowWarning.Checked
    End Sub

    Private Sub chkLockRefRec_CheckedChanged(sender As Object, e As EventArgs) Handles chkLockRefRec.CheckedChanged
        RouteCommand(LockRefRec)
    End Sub


    Private Sub chkStoreSpreadInExcel_CheckedChanged(sender As Object, e As EventArgs) Handles chkStoreSpreadInExcel.CheckedChanged
        ' The literal must match the one in RouteCommand's first case.
        RouteCommand("StoreSpreadInExcel".GetHashCode)
    End Sub

    Private Sub txtInfoListSize_Validated(sender As Object, e As EventArgs) Handles txtInfoListSize.Validated
        RouteCommand(InfoListSize)
    End Sub
End Class
