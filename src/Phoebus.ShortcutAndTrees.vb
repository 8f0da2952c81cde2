' Lets the user create a desktop shortcut for a chosen connection, and keeps three branches of the
' _WF_UserForms_Tree navigation tree in step with their data: business documents, dashboards and
' workflow tags. The document and dashboard updates find or create their root node, clear their
' info-list cache and flatten the current branch with ScanAllNodes. They compare the node names
' against the source codes and rebuild recursively only when the two sets differ. The workflow
' update is rebuilt on every call and depends on GetWFTTreeNode having already cached _WF_Tree and
' _WF_Setup.
#Region " Imports "

Imports pbs.BO
Imports pbs.BO.Gadget
Imports pbs.Helper
Imports pbs.UI


#End Region


Partial Public Class Phoebus

    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm
    Implements IPartHost, UIServices.IAlertService




#Region " User Interface Implementation "

    ''' <summary>
    ''' Any failure ends the shortcut creation, and is logged and shown.
    ''' </summary>
    Private Sub CreateShortCut()
        ' The connection name goes into both file names, so connection "Sales" gives
        ' "Phoebus35_Sales.bat" (before normalization), and the desktop link becomes
        ' "Phoebus35_Sales.lnk".
        Try
            Dim _conn As String
            ' If AskConnection fails it returns String.Empty, and the code still goes on with a
            ' name that has nothing after the underscore.
            _conn = AskConnection(SatResourceProxy.ResStr("Select Phoebus connection"))

            Dim _exe As String = My.Computer.FileSystem.CombinePath(My.Application.Info.DirectoryPath, "Phoebus.exe")
            Dim _bat = String.Format("Phoebus35_{0}.bat", _conn)
            ' The whole name, suffix included, is normalized once, and that same result is used
            ' for both the batch path and the shortcut name.
            _bat = StrUtilities.NormalizeFileName(_bat)
            Dim _file = My.Computer.FileSystem.CombinePath(My.Application.Info.DirectoryPath, _bat)

            CreateBat(_file, _conn)

            ' WScript.Shell is created late-bound through COM, so SpecialFolders, CreateShortcut
            ' and the shortcut properties are resolved only at run time.
            Dim WsShell As Object = CreateObject("WScript.Shell")

            Dim DesktopPath
            DesktopPath = WsShell.SpecialFolders("Desktop")


            Dim MyShortcut
            ' Replace changes every ".bat" in the name, not only the suffix.
            MyShortcut = WsShell.CreateShortcut(DesktopPath & "\" & _bat.Replace(".bat", ".lnk"))

            MyShortcut.TargetPath = WsShell.ExpandEnvironmentStrings(_file)
            MyShortcut.WorkingDirectory = WsShell.ExpandEnvironmentStrings(My.Application.Info.DirectoryPath)
            MyShortcut.WindowStyle = 4
            ' The icon is taken from the executable, not from the batch file the shortcut
            ' launches; ", 0" selects its first icon.
            MyShortcut.IconLocation = _exe & ", 0"
            MyShortcut.Save

        Catch ex As Exception
            DisplayException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Offers the list of connection names. Any exception is logged and turned into String.Empty
    ''' instead of being raised to the caller.
    ''' </summary>
    Private Function AskConnection(ByVal question As String) As String
        Try

            Return UI.ValueSelector.SelectValue(Connections.GetConnectionList,
                                                question,
                                                 "")

        Catch ex As Exception
            TextLogger.Log(ex)
        End Try
        Return String.Empty
    End Function

#End Region

#Region " WF User Forms TreeList "

    Private Const STR_UDF As String = "Business Documents"

    ''' <summary>
    ''' Matches on Name, which stays the fixed constant, while Text is localized. A missing root is
    ''' inserted at index 0 so it sits above the other top-level nodes. With no tree, it returns a
    ''' detached node.
    ''' </summary>
    Private Function GetUDFTreeNode() As System.Windows.Forms.TreeNode
        Dim _result As New Windows.Forms.TreeNode
        _result.Name = STR_UDF
        _result.Text = SatResourceProxy.ResStr(_result.Name)
        If Not _WF_UserForms_Tree Is Nothing Then
            For Each _node As Windows.Forms.TreeNode In _WF_UserForms_Tree.Nodes
                If _node.Name = STR_UDF Then
                    Return _node
                End If
            Next
            _WF_UserForms_Tree.Nodes.Insert(0, _result)
        End If
        Return _result
    End Function


    ''' <summary>
    ''' Clears the children, then adds only entries with FunctionTree set. A skipped entry drops its
    ''' whole subtree. Leaves are named PBF_code and parents HDR_code.
    ''' </summary>
    Private Sub Rebuild_UDFNode(ByVal StartNode As System.Windows.Forms.TreeNode, _nodes As List(Of PBFInfo))

        StartNode.Nodes.Clear()
        For Each _node As PBFInfo In _nodes

            If Not _node.FunctionTree Then Continue For

            Dim ch As System.Windows.Forms.TreeNode = StartNode.Nodes.Add(_node.Text)
            ch.Name = String.Format("PBF_{0}", _node.PbfCode)
            ch.ToolTipText = _node.ToolTips

            If _node.HasChildren Then
                ch.Name = String.Format("HDR_{0}", _node.PbfCode)
                Rebuild_UDFNode(ch, _node.MyChildren)
            End If

        Next
    End Sub

    Public Sub Update_User_Defined_Forms() Implements IPartHost.Update_User_Defined_Forms
        If _WF_UserForms_Tree IsNot Nothing Then
            Dim _udfroot As System.Windows.Forms.TreeNode = GetUDFTreeNode()

            ' The cache is cleared first so the comparison below sees current form definitions.
            PBFInfoList.InvalidateCache()

            Dim _pbf = PBFInfoList.GetFunctionTreeForms()

            Dim _pblist = _pbf.Select(Function(info) info.PbfCode).ToList()
            If _pblist.Count = 0 Then
                ' The root is detached when there are no forms, but the comparison and rebuild
                ' below still run on it.
                _udfroot.Remove()
            End If
            Dim _sdir As New List(Of System.Windows.Forms.TreeNode)
            ' _sdir starts with the root node itself, so the root's own name is part of _lstsrc as
            ' well.
            ScanAllNodes(_udfroot, _sdir)

            Dim _lstsrc = (From _str In _sdir Order By _str.Name Select _str.Name.Replace("PBF_", String.Empty)).ToList
            ' Both directions are checked: tree codes A and B against source codes A and C give
            ' _difA = {C} and _difB = {B}, which triggers a rebuild.
            Dim _difA = _pblist.Except(_lstsrc)
            Dim _difB = _lstsrc.Except(_pblist)

            If _difA.Count <> 0 _
            OrElse _difB.Count <> 0 Then

                ' Only root entries are passed in; deeper entries are reached through MyChildren
                ' during the recursion.
                Dim _PBFparent = _pbf.Where(Function(itm) itm.IsRoot).ToList
                Rebuild_UDFNode(_udfroot, _PBFparent)
                _udfroot.Expand()

            End If
        End If
    End Sub

#End Region

#Region " WF Dashboards TreeList "

    Private Const STR_DDB As String = "Dashboard"

    ''' <summary>
    ''' Same lookup as GetUDFTreeNode, except a missing dashboard root is appended at the end
    ''' instead of inserted first.
    ''' </summary>
    Private Function GetDDBTreeNode() As System.Windows.Forms.TreeNode
        Dim _result As New Windows.Forms.TreeNode
        _result.Name = STR_DDB
        _result.Text = SatResourceProxy.ResStr(_result.Name)
        If Not _WF_UserForms_Tree Is Nothing Then
            For Each _node As Windows.Forms.TreeNode In _WF_UserForms_Tree.Nodes
                If _node.Name = STR_DDB Then
                    Return _node
                End If
            Next
            _WF_UserForms_Tree.Nodes.Add(_result)
        End If
        Return _result
    End Function

    ''' <summary>
    ''' Pre-order walk that adds StartNode before its descendants. ByRef lets a Nothing list be
    ''' replaced by a new one that the caller then sees.
    ''' </summary>
    Private Sub ScanAllNodes(ByVal StartNode As System.Windows.Forms.TreeNode, ByRef _nodes As List(Of System.Windows.Forms.TreeNode))
        If _nodes Is Nothing Then _nodes = New List(Of System.Windows.Forms.TreeNode)
        _nodes.Add(StartNode)
        For Each _node In StartNode.Nodes
            ScanAllNodes(_node, _nodes)
        Next
    End Sub

    ''' <summary>
    ''' Hidden links are skipped along with their children. Nodes are named DBL_ plus LinkText, and
    ''' the HTML colour string sets the text colour.
    ''' </summary>
    Private Sub Rebuild_DDBNode(ByVal StartNode As System.Windows.Forms.TreeNode, _nodes As List(Of DBLInfo))

        StartNode.Nodes.Clear()
        For Each _node As DBLInfo In _nodes
            If _node.Hide Then Continue For

            Dim ch As System.Windows.Forms.TreeNode = StartNode.Nodes.Add(_node.Text)
            ch.Name = String.Format("DBL_{0}", _node.LinkText)
            ch.ToolTipText = _node.Descriptn
            ch.ForeColor = System.Drawing.ColorTranslator.FromHtml(_node.Color)
            If _node.HasChildren Then Rebuild_DDBNode(ch, _node.MyChildren)

        Next
    End Sub

    Public Sub Update_DDB_TreeNode() Implements IPartHost.Update_DDB_TreeNode
        If Not _WF_UserForms_Tree Is Nothing Then
            Dim _ddbroot As System.Windows.Forms.TreeNode = GetDDBTreeNode()

            DBLInfoList.InvalidateCache()
            Dim dashboardLinks As List(Of DBLInfo) _
                    = DBLInfoList.GetDBLInfoList.ToList
            ' Hidden links are left out here, the same way Rebuild_DDBNode leaves them out of the
            ' tree.
            Dim _dbllist = (From info In dashboardLinks
                     Order By info.DblId
                     Where Not info.Hide).Select(Function(info) info.DblId).ToList
            If _dbllist.Count = 0 Then
                _ddbroot.Remove()
            End If
            Dim _sdir As New List(Of System.Windows.Forms.TreeNode)
            ScanAllNodes(_ddbroot, _sdir)

            Dim _lstsrc = (From _str In _sdir Order By _str.Name Select _str.Name.Replace("DBL_", String.Empty)).ToList
            Dim _difA = _dbllist.Except(_lstsrc)
            Dim _difB = _lstsrc.Except(_dbllist)

            If _difA.Count <> 0 _
            OrElse _difB.Count <> 0 Then

                ' Top-level dashboard links are those whose ParentDbl is empty.
                Dim _DDBparent = dashboardLinks.Where(Function(itm) itm.ParentDbl = String.Empty).ToList
                Rebuild_DDBNode(_ddbroot, _DDBparent)
                _ddbroot.Expand()

            End If
        End If
    End Sub
#End Region

#Region " WF Tag Tree "

    ''' <summary>
    ''' Caches the top-level "WFTQ" node the first time it is found. _WF_Setup becomes the last
    ''' child that has children of its own. If "WFTQ" is absent, the search repeats on every call.
    ''' </summary>
    Private Function GetWFTTreeNode() As System.Windows.Forms.TreeNode
        If _WF_Tree Is Nothing Then

            For Each Node As Windows.Forms.TreeNode In _WF_UserForms_Tree.Nodes
                If Node.Name = "WFTQ" Then
                    _WF_Tree = Node
                    For Each _node As Windows.Forms.TreeNode In _WF_Tree.Nodes
                        If _node.Nodes.Count > 0 Then
                            _WF_Setup = _node
                        End If
                    Next

                End If
            Next
        End If
        Return _WF_Tree
    End Function


    Public Sub Update_WF_Nodes() Implements IPartHost.Update_WF_Nodes
        If Not _WF_UserForms_Tree Is Nothing Then
            Dim _wfroot As System.Windows.Forms.TreeNode = GetWFTTreeNode()

            Dim llist = LOOKUPInfoList.GetLOOKUPInfoList_ByCategory(
                        "WF_TAGS", False
                         )

            With _wfroot
                ' Clear detaches every child, including the node saved in _WF_Setup; that node
                ' survives only because GetWFTTreeNode captured it earlier.
                .Nodes.Clear()
                Dim Node = .Nodes.Add("WFPENDING", "Pending Tasks")
                Node.ForeColor = Drawing.Color.Green

                Node = .Nodes.Add("WFDONE", "Completed Tasks")
                Node.ForeColor = Drawing.Color.Blue

                For Each _lo In llist
                    ' Only WF_TAGS lookups with an empty Suspense value get a node, named "WFTQ."
                    ' plus the lookup code.
                    If _lo.Suspense = String.Empty Then
                        Dim child = .Nodes.Add(_lo.Descriptn)
                        child.ForeColor = Drawing.Color.Brown
                        child.Name = String.Format("WFTQ.{0}", _lo.Code)
                        child.ToolTipText = _lo.Descriptn

                    End If
                Next

                ' Order of the rebuilt branch: pending, completed, the tag nodes, all tasks, then
                ' the setup node last.
                .Nodes.Add("WFALL", "All Tasks")

                If Not _WF_Setup Is Nothing Then
                    ' Adds the saved setup node back, so it keeps its own children across every
                    ' rebuild.
                    .Nodes.Add(_WF_Setup)
                End If


            End With

        End If
    End Sub

#End Region

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's components container is released only on an explicit dispose, before the
        ' base form disposes itself.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

End Class
