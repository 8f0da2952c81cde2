' Builds the module navigator of the main form and keeps it in step with the workspace.
' BuildUp_Menu_And_NavigatorPage_For_Accessible_Module picks module codes from the serial info and
' the command-line arguments. AddNewNavigatorModule then gives each chosen code a page holding an
' empty TreeView. MakeUpFunctionTrees must run after that: it fills each tree from a resource XML
' string, prunes nodes the user may not use, localizes the text and selects a starting module. The
' selection handlers keep _currentModule equal to the selected page's code and refresh the
' dashboard. Helpers list the open UIPart controls so permissions can be rechecked or a part
' brought to front.
Imports System.Text.RegularExpressions

Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator

Imports pbs.Helper
Imports pbs.Helper.Extensions
Imports pbs.UI

Imports pbs.BO

Partial Public Class Phoebus
	Inherits KryptonForm
	Implements IPartHost, UIServices.IAlertService

	''' <summary>
	''' When set, its shortcut narrows the navigator to that single module, or to none if the module
	''' is not available.
	''' </summary>
	Private _args As pbsCmdArgs
	''' <summary>
	''' Module code without the "mod" page-name prefix; empty until a module is first selected.
	''' </summary>
	Private _currentModule As String = String.Empty
	''' <summary>
	''' Set while trees load and cleared only after a load that had serial info.
	''' </summary>
	Dim treeloadingFlag As Boolean

	Dim _width As Integer
	''' <summary>
	''' Shared across instances; when true, the expiry checks and the workspace styling are skipped
	''' and the navigator mode is chosen from the shortcut.
	''' </summary>
	Private Shared _isCalledFromPhoebusSystem As Boolean

	''' <summary>
	''' Build list of accessible navigator page for an user
	''' </summary>
	''' <remarks></remarks>
	Private Sub BuildUp_Menu_And_NavigatorPage_For_Accessible_Module()
		' Order of pages follows this list: WF and PS first, then the serialized modules.
		Dim modList As New List(Of String)
		Dim _SerialInfo As PhoebusSerialInfo
		_SerialInfo = PhoebusSerialInfo.FetchSerialInfo
		' Exits before the pages are cleared, so any existing pages stay as they were.
		If _SerialInfo Is Nothing Then
			DisplayMsg(SatResourceProxy.ResStr("Serialization Info is empty"))
			Exit Sub
		End If
		If Not _isCalledFromPhoebusSystem Then
			' Example: with expiry ten days away, ExpiryDate minus 30 days lies in the past, so
			' only the warning is shown and loading continues; once expired, only the PS page is
			' built.
			If _SerialInfo.ExpiryDate < ToDay() Then
				pbs.UI.ConfirmDialog.Confirm(SatResourceProxy.ResStr("Your Serial Number has been expired on {0:dd-MMM-yyyy}. Please contact Your software provider for a new one."), _SerialInfo.ExpiryDate)
				_isExpired = True
				Navigator.Pages.Clear()
				AddNewNavigatorModule("PS")
				Exit Sub
			ElseIf _SerialInfo.ExpiryDate.AddDays(-30) < ToDay() Then
				pbs.UI.ConfirmDialog.Confirm(SatResourceProxy.ResStr("Your Serial Number will be expired on {0:dd-MMM-yyyy}. Please contact Your software provider for a new one."), _SerialInfo.ExpiryDate)

			End If
		End If
		'Must be common screen
		If Not modList.Contains("WF") Then modList.Add("WF")
		If Not modList.Contains("PS") Then modList.Add("PS")
		' Except also removes duplicates, so WF and PS appear once and each serialized code
		' appears once.
		modList.AddRange(_SerialInfo.SerializedModulesDictionary.Keys.Except(modList))
		If modList.Contains("XL") Then
			modList.Remove("XL")
		End If
		If modList.Contains("CM") Then
			modList.Remove("CM")
		End If

		Navigator.Pages.Clear()
		' An unavailable shortcut empties the list, so no page is added and MakeUpFunctionTrees
		' later hides the navigator.
		If _args IsNot Nothing Then
			If modList.Contains(_args._shortCut) Then
				modList.Clear()
				modList.Add(_args._shortCut)
			ElseIf Not modList.Contains(_args._shortCut) Then
				modList.Clear()
			End If
		End If

		For Each modKey As String In modList
			AddNewNavigatorModule(modKey)
		Next
	End Sub

	Private Sub CheckSerialization()
		If _isExpired Then
			ExceptionThower.BusinessRuleStop(SatResourceProxy.ResStr("Your Serial Number has been expired. Please contact Your software provider for a new one."))
		End If
	End Sub

	Private Sub AddNewNavigatorModule(ModuleCode As String)
		' These codes never get a navigator page, even when serialized.
		If String.IsNullOrEmpty(ModuleCode) Then Exit Sub
		If ModuleCode = "PI" Then Exit Sub
		If ModuleCode = "EB" Then Exit Sub
		If ModuleCode = "SM" Then Exit Sub
		If ModuleCode = "CS" Then Exit Sub
		If ModuleCode = "PO" Then Exit Sub
		If ModuleCode = "AM" Then Exit Sub
		If ModuleCode = "SO" Then Exit Sub
		Dim newPage As KryptonPage = New KryptonPage
		' Other methods recover the module code by stripping this "mod" prefix from the page name.
		newPage.Name = "mod" & ModuleCode
		newPage.Text = SatResourceProxy.ResStr(ModuleCode)

		newPage.Controls.Clear()
		newPage.AutoScroll = False

		Dim theTree As TreeView = New TreeView
		' Must be the page's first control, because LoadFunctionTree only loads a TreeView found
		' at Controls(0).
		newPage.Controls.Add(theTree)
		theTree.Dock = DockStyle.Fill

		AddHandler theTree.NodeMouseDoubleClick, AddressOf TreeNodeClickHandler
		AddHandler theTree.NodeMouseClick, AddressOf Me.TreeView_NodeMouseClick
		AddHandler theTree.BeforeCollapse, AddressOf Me.TreeView_BeforeCollapse
		AddHandler theTree.BeforeExpand, AddressOf Me.TreeView_BeforeExpand
		AddHandler theTree.KeyDown, AddressOf Me.TreeView_KeyDown
		AddHandler theTree.NodeMouseHover, AddressOf Me.TreeView_NodeMouseHover
		Navigator.Pages.Add(newPage)
	End Sub
	Private Sub SetMinimumSize()
		' Mini mode keeps pages at least 230 by 400, or larger if the saved navigator size says
		' so; other modes allow 50 by 50.
		If Navigator.NavigatorMode = NavigatorMode.OutlookMini Then
			For Each p As KryptonPage In Navigator.Pages
				p.MinimumSize = New Size(Math.Max(My.Settings.NavigatorSize.Width, 230), Math.Max(My.Settings.NavigatorSize.Height, 400))
			Next
		Else
			For Each p As KryptonPage In Navigator.Pages
				p.MinimumSize = New Size(50, 50)
			Next
		End If
	End Sub
	Private Sub MakeUpFunctionTrees()
		' No accessible pages: the navigator is hidden and no tree is loaded.
		If Navigator.Pages.Count = 0 Then
			Navigator.NavigatorMode = NavigatorMode.OutlookMini
			SetMinimumSize()
			Navigator.Visible = False
			Exit Sub
		End If
		treeloadingFlag = True
		_width = NavigatorDefaultWidth()
		Navigator.Button.CloseButtonAction = CloseButtonAction.None
		Navigator.Header.HeaderValuesPrimary.MapHeading = MapKryptonPageText.Text
		Navigator.Button.CloseButtonDisplay = ButtonDisplay.Logic
		Navigator.Group.GroupBorderStyle = CType(60, PaletteBorderStyle)
		Dim _SerialInfo As PhoebusSerialInfo
		_SerialInfo = PhoebusSerialInfo.FetchSerialInfo
		' Without serial info only the PS tree is filled; the other pages keep empty trees, no
		' module is selected and treeloadingFlag stays set.
		If _SerialInfo Is Nothing Then
			For Each funcForm As KryptonPage In Navigator.Pages
				Dim modid As String = funcForm.Name.Replace("mod", String.Empty).ToUpper
				If modid = "PS" Then
					LoadFunctionTree(funcForm, modid)
				End If
			Next
			DisplayMsg(SatResourceProxy.ResStr("Serialization Info is empty"))
		Else
			For Each funcForm As KryptonPage In Navigator.Pages
				Dim modid As String = funcForm.Name.Replace("mod", String.Empty).ToUpper
				LoadFunctionTree(funcForm, modid)
			Next
			' These refreshes run after the trees exist, since they act on the WF tree stored by
			' LoadFunctionTree.
			Update_User_Defined_Forms()
			Update_DDB_TreeNode()
			Update_WF_Nodes()
			treeloadingFlag = False
			' WF is the default module when none was selected before.
			If String.IsNullOrEmpty(_currentModule) Then
				SwitchNavigatorToModule("WF")
			Else
				SwitchNavigatorToModule(_currentModule)
			End If
			If _isCalledFromPhoebusSystem Then
				' A shortcut matching any listed code gives mini mode, any other gives full mode,
				' and the navigator is then toggled.
				If Not _args.ShortCut.MatchesRegExp("LA|IC|FA|PO|SO|CM|HR|CMS|WF|PS|EAM", True) Then
					Navigator.NavigatorMode = NavigatorMode.OutlookFull
				Else
					Navigator.NavigatorMode = NavigatorMode.OutlookMini
				End If
				ToggleNavigator()
			End If
		End If
	End Sub

	Private Sub LoadFunctionTree(kpage As KryptonPage, ShortCode As String)
		Try
			Dim beCode As String = Context.pbsContext.CurrentBECode()
			' A page loads when the business entity code is "***", when permission "pbs.BO.<code>"
			' is granted (for example "pbs.BO.IC"), or for WF; otherwise the page is hidden and
			' disabled.
			If (beCode = "***") OrElse (Context.pbsContext.CurrentBECode() <> "***" AndAlso UsrMan.Permission.isPermited(String.Format("{0}.{1}", "pbs.BO", ShortCode))) OrElse ShortCode = "WF" Then
				kpage.ImageSmall = SatResourceProxy.ResImg(ShortCode, Nothing)
				kpage.Text = SatResourceProxy.ResStr(ShortCode)
				If kpage.Controls.Count > 0 AndAlso TypeOf kpage.Controls(0) Is TreeView Then
					Dim theTree As TreeView = DirectCast(kpage.Controls(0), TreeView)
					' The tree XML is the resource string named by the module code.
					Dim sXML As String = My.Resources.ResourceManager.GetString(ShortCode)
					Tree.LoadTreeXMLText(theTree, sXML)
					AuthorizeTreeNodes(theTree)
					LocalizeTreeView(theTree)
					theTree.BorderStyle = BorderStyle.None
					' Kept so the WF update methods can add user forms and dashboard nodes to this
					' tree later.
					If ShortCode = "WF" Then _WF_UserForms_Tree = theTree
				End If
			Else
				kpage.Visible = False
				kpage.Enabled = False
			End If

		Catch ex As Exception
			' The page is hidden first, then the dumped error text is passed to BusinessRuleStop
			' with the module code.
			Dim msgErr As String = String.Empty
			ex.Dump(msgErr)
			kpage.Visible = False
			kpage.Enabled = False
			ExceptionThower.BusinessRuleStop($"Error Loading module {ShortCode} - {msgErr}")
		End Try

	End Sub

	''' <summary>
	''' Nodes are gathered into a list and removed afterwards, because a Nodes collection cannot
	''' change while it is enumerated. First pass drops unauthorized leaves; second pass drops
	''' headings left childless. Example: heading A holds heading B holding only unauthorized leaf
	''' X. Pass one removes X, pass two removes B, and A stays because it still had B when
	''' collected.
	''' </summary>
	Private Sub AuthorizeTreeNodes(ByRef aTreeView As TreeView)
		Dim nodelist As New List(Of TreeNode)
		Dim n As TreeNode
		For Each n In aTreeView.Nodes
			FillListWithUnAuthorizedNodes(n, nodelist)
		Next
		For Each n In nodelist
			If n.Nodes.Count = 0 Then
				n.Remove()
			End If
		Next
		nodelist.Clear()
		For Each n In aTreeView.Nodes
			FillListWithEmptyHeaderNode(n, nodelist)
		Next
		For Each n In nodelist
			n.Remove()
		Next
	End Sub
	''' <summary>
	''' A failure is logged and leaves the tree partly translated.
	''' </summary>
	Private Sub LocalizeTreeView(ByRef aTreeView As TreeView)
		Try
			Dim n As TreeNode
			For Each n In aTreeView.Nodes
				LocalizeTreeNode(n)
			Next
		Catch ex As Exception
			TextLogger.Log(ex)
		End Try
	End Sub

	Private Sub LocalizeTreeNode(ByRef aTreeNode As TreeNode)
		If aTreeNode Is Nothing Then Exit Sub
		' The node's current text is the resource key, so each node is translated from its XML
		' caption.
		aTreeNode.Text = SatResourceProxy.ResStr(aTreeNode.Text)
		If aTreeNode.Nodes IsNot Nothing Then
			Dim n As TreeNode
			For Each n In aTreeNode.Nodes
				LocalizeTreeNode(n)
			Next
		End If
	End Sub

	Private Sub FillListWithEmptyHeaderNode(n As TreeNode, ByRef RemoveList As List(Of TreeNode))
		' An empty heading is a childless node whose Tag is empty or "Heading"; a leaf with a
		' command Tag is never collected here.
		If ( _
			String.IsNullOrEmpty(n.Tag) OrElse n.Tag = "Heading" _
			) AndAlso n.Nodes.Count = 0 Then
			RemoveList.Add(n)
		Else
			' cant remove heading node here, property Nodes is readonly during enumerating 
			Dim nx As TreeNode
			For Each nx In n.Nodes
				FillListWithEmptyHeaderNode(nx, RemoveList)
			Next
		End If
	End Sub

	Private Sub FillListWithUnAuthorizedNodes(n As TreeNode, ByRef RemoveList As List(Of TreeNode))
		If n.Nodes.Count > 0 Then
			' cant remove heading node here, property Nodes is readonly during enumerating 
			Dim nx As TreeNode
			For Each nx In n.Nodes
				FillListWithUnAuthorizedNodes(nx, RemoveList)
			Next
		Else
			' Only leaves are checked; their Tag is the command key passed to the permission
			' check.
			Dim Cmd As String = n.Tag
			If Not UsrMan.Permission.isPermited(Cmd) Then
				RemoveList.Add(n)
			End If
		End If
	End Sub

	''' <summary>
	''' Navigator layout change when PhoebusSystem recall function of AP
	''' </summary>
	''' <param name="ModuleShortCode"></param>
	''' <remarks></remarks>
	Private Sub SwitchNavigatorToModule(ModuleShortCode As String)
		' The early exit ignores case, but page matching below is case-sensitive and accepts
		' either the bare code or "mod" plus the code. With no match, _currentModule is left
		' unchanged.
		If _currentModule.Equals(ModuleShortCode, StringComparison.OrdinalIgnoreCase) Then Exit Sub
		For Each p As KryptonPage In Navigator.Pages
			Try
				If p.Name.Equals(ModuleShortCode) OrElse p.Name.Equals("mod" & ModuleShortCode) Then
					Navigator.SelectedPage = p
					_currentModule = ModuleShortCode
					Exit Sub
				End If
			Catch ex As Exception
				DisplayException(ex)
			End Try

		Next
	End Sub


	''' <summary>
	''' Change Dashboard when the Tree change
	''' </summary>
	''' <param name="ModuleShortCode"></param>
	''' <remarks></remarks>
	Private Sub SwitchDashboard(ModuleShortCode As String)
		Try
			' Accepts a page name or a bare code by stripping a leading "mod".
			ModuleShortCode = Regex.Replace(ModuleShortCode, "^mod", String.Empty)
			' Only a dashboard part is redirected; HavingLink fills _info, which supplies the id
			' and db values of the DDB command.
			If _CurrentPart IsNot Nothing AndAlso TypeOf _CurrentPart Is UI.Gadget.DDBUI Then
				Dim _info As BO.Gadget.DBLInfo = Nothing
				If BO.Gadget.DBLInfoList.HavingLink(ModuleShortCode, _info) Then
					DirectCast(_CurrentPart, UI.Gadget.DDBUI).RunURLCommand("DDB", String.Format("id={0}&db={1}", _info.LinkText, _info.Entity), "", Nothing)
				End If
			End If
		Catch ex As Exception
			DisplayException(ex)
		End Try
	End Sub


	Private Sub MakeUpWorkSpaceNavigator()
		Navigator.Header.HeaderValuesPrimary.MapHeading = MapKryptonPageText.Text
		For Each p As KryptonPage In WorkSpaceNavigator.Pages
			For Each c As Control In p.Controls
				' UIPart controls localize themselves; any other control goes through the general
				' localizer.
				If TypeOf c Is UIPart Then
					DirectCast(c, UIPart).LocalizeUIPart()
				Else
					pbs.UI.Localization.Localize(c)
				End If
			Next
		Next
		If Not _isCalledFromPhoebusSystem Then
			KryptonNavigatorProxy.SetWorkSpaceStyle(WorkSpaceNavigator)
		End If

	End Sub
	Private Sub btnFormClose_Click(sender As Object, e As EventArgs) Handles btnFormClose.Click
		CommandRouting("FormClose")
	End Sub

	Private Sub Navigator_CloseAction(sender As Object, e As CloseActionEventArgs) Handles Navigator.CloseAction
		CommandRouting("ToggleNavigator")
	End Sub

	Private Sub WorkSpaceNavigator_SelectedPageChanged(sender As Object, e As EventArgs) Handles WorkSpaceNavigator.SelectedPageChanged
		Try
			If WorkSpaceNavigator.SelectedPage IsNot Nothing Then
				If WorkSpaceNavigator.SelectedPage IsNot Nothing AndAlso WorkSpaceNavigator.SelectedPage.Controls.Count > 0 Then
					' The page's first control is taken as the current part; a control of another
					' type makes the cast fail, and the error is shown by the catch.
					_CurrentPart = DirectCast(WorkSpaceNavigator.SelectedPage.Controls(0), UIPart)
					If _CurrentPart IsNot Nothing Then
						' Parts flagged for manual refresh are not reloaded on selection.
						If _CurrentPart._manualRefreshWhenTooMuchData Then
						Else
							_CurrentPart.RefreshUIPart()
						End If
						If Context.pbsContext.DebugMode Then _CurrentPart.WireLabelLocalizator()
						' Each selection rechecks the license for the part and records an activity
						' event for the user.
						BO.PS.Permission.LicenseGuard(_CurrentPart.SecurityKey)
						BO.PS.UTR.WriteActivityEvent(Context.pbsContext.CurrentUserCode, _CurrentPart.GetIdValue().ToString, "", "")
					End If
				Else
					_CurrentPart = Nothing
				End If
			End If
		Catch ex As Exception
			DisplayException(ex)
		End Try

	End Sub

	Private Sub Navigator_SelectedPageChanged(sender As Object, e As EventArgs) Handles Navigator.SelectedPageChanged
		If (Navigator.SelectedPage Is Nothing) Then Exit Sub
		' Under entity code "***", choosing any page other than PS opens CD_EXE.
		If Context.pbsContext.CurrentBECode() = "***" Then
			If Navigator.SelectedPage.Name <> "modPS" Then
				LaunchCmd("CD_EXE", Nothing, Nothing)
			End If
		Else
			' The WF tree's dynamic nodes are rebuilt each time its page is selected.
			If Navigator.SelectedPage.Name = "modWF" Then
				Update_User_Defined_Forms()
				Update_DDB_TreeNode()
				Update_WF_Nodes()
			End If
		End If
		' Keeps _currentModule in the bare-code form used by SwitchNavigatorToModule.
		_currentModule = Regex.Replace(Navigator.SelectedPage.Name, "^mod", String.Empty)
		SwitchDashboard(Navigator.SelectedPage.Name)
	End Sub

	Private Sub Phoebus_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		Try
			' F3, F12, F9 and F4 are handled by the form; every other key goes to the current
			' part.
			Select Case e.KeyCode
				Case Keys.F3
					CommandRouting("ToggleNavigator")
				Case Keys.F12
					CommandRouting(Dashboard.Name)
				Case Keys.F9
					CommandRouting("Info")
				Case Keys.F4
					Navigator.Select()
				Case Else
					If CurrentPart IsNot Nothing Then
						CurrentPart.KeyDownHandler(sender, e)
					End If
			End Select
		Catch ex As Exception
			DisplayException(ex)
		End Try


	End Sub

	Private Sub MenuItems_Click(sender As Object, e As EventArgs) Handles mnuParameters.Click, mnuCD.Click, mnuCP.Click, MnuSkinSystem.Click, MnuSkinOffice2003.Click, MnuSkinVistaBlue.Click, MnuSkinVistaBlack.Click, MnuSkinVistaGray.Click, MnuSkinCustom.Click, MnuImportSkin.Click, Exiting.Click, mnuSkinSparkleBlue.Click, mnuSkinSparkleOrange.Click, mnuSkinSparklePurple.Click, mnuFlagEN.Click, mnuFlagVI.Click, mnuAbout.Click, Dashboard.Click, mnuEmbededSkin.Click, mnuFlagRU.Click, mnuRefreshRefData.Click, miniHome.Click, mnuVocabulary.Click, mnuSerialization.Click, Inbox.Click, mnuFlagFR.Click
		' The menu item's Name is the command passed to CommandRouting, so renaming a menu item
		' changes its command.
		CommandRouting(sender.Name)
	End Sub

	Private Sub btsBE_Click(sender As Object, e As EventArgs) Handles btsBE.Click
		LaunchCmd("CD", Nothing, Nothing)
	End Sub

	Private Sub btsLDG_Click(sender As Object, e As EventArgs) Handles btsLDG.Click
		LaunchCmd("CB", Nothing, Nothing)
	End Sub

	Private Sub txtStatus_Click(sender As Object, e As EventArgs) Handles txtStatus.Click
		' Shows the text stored in the status label's Tag as the status details.
		UI.ConfirmDialog.Confirm(SatResourceProxy.ResStr("Status details {0}{1}"), Environment.NewLine, txtStatus.Tag.ToString)

	End Sub

	Private Sub RecheckPermissionOfAllParts()
		' Parts are collected first and closed only after one confirmation lists them. Example:
		' two parts give lines ".....1-Title" and ".....2-Title".
		Dim lst As New List(Of UIPart)
		For Each p As UIPart In MyParts()
			If Not p.isPermited Then
				lst.Add(p)
			End If
		Next
		If lst.Count > 0 Then
			Dim msg = New System.Text.StringBuilder(SatResourceProxy.ResStr( _
				"Functions to be closed due to changing of permission : "))
			msg.AppendLine()
			For Each p As UIPart In lst
				msg.AppendFormat(".....{0}-{1}", lst.IndexOf(p) + 1, p.PartTitle)
				msg.AppendLine()
			Next
			UI.ConfirmDialog.Confirm(msg.ToString)
			For Each p As UIPart In lst
				' Module usage is unregistered before each part closes.
				BO.PS.UMR.UnRegModuleUsage(p.SecurityKey)
				p.Close()
			Next
		End If
	End Sub

	''' <summary>
	''' Every UIPart control on every workspace page, in page order.
	''' </summary>
	Private Function MyParts() As List(Of UIPart)
		Dim lst As New List(Of UIPart)
		For Each p As KryptonPage In WorkSpaceNavigator.Pages
			For Each c In p.Controls
				If TypeOf c Is UIPart Then
					lst.Add(DirectCast(c, UIPart))
				End If
			Next
		Next
		Return lst
	End Function


	''' <summary>
	''' Same list without dashboard parts.
	''' </summary>
	Private Function MyWorkingParts() As List(Of UIPart)
		Dim lst As New List(Of UIPart)
		For Each p As UIPart In MyParts()
			If Not TypeOf p Is UI.Gadget.DDBUI Then
				lst.Add(p)
			End If
		Next
		Return lst
	End Function

	Private Sub VisibilizePart(SelectPart As UIPart)
		If SelectPart Is Nothing Then Exit Sub
		For Each p As KryptonPage In WorkSpaceNavigator.Pages
			For Each c In p.Controls
				' Parts are matched by id value, and the first page holding a match is selected.
				If TypeOf c Is UIPart AndAlso c.GetIdValue = SelectPart.GetIdValue Then
					WorkSpaceNavigator.SelectedPage = p
					Exit Sub
				End If
			Next
		Next
	End Sub

End Class
