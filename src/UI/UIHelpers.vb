Namespace UI

    Public Class Process_Launcher

        ''' <summary>Opens a file with the system's program; where a plain start fails on Linux, with xdg-open.</summary>
        Public Shared Sub Process_Start(fileName As String)
            Try
                Process.Start(fileName)
            Catch ex As Exception
                If Environment.OSVersion.Platform <> PlatformID.Unix Then
                    Helper.TextLogger.Log(ex)
                    Return
                End If
                Try
                    Process.Start("xdg-open", """" & fileName & """")
                Catch ex2 As Exception
                    Helper.TextLogger.Log(ex2)
                End Try
            End Try
        End Sub
    End Class

    Public Class FileServices

        ''' <summary>The file chosen in an open-file dialog, or "" when cancelled.</summary>
        Public Shared Function AskImportFileName(description As String, pattern As String, Optional title As String = "") As String
            Using d As New OpenFileDialog With {.Filter = String.Format("{0} ({1})|{1}", description, pattern), .Title = title}
                If d.ShowDialog() = DialogResult.OK Then Return d.FileName
            End Using
            Return String.Empty
        End Function
    End Class

    ''' <summary>
    ''' Relabels menus and controls through ResStr. The English text each item had first is kept
    ''' as its key, so switching the language again starts from English; a text the code sets
    ''' later (not the one last shown) becomes the new key.
    ''' </summary>
    Public Class Localization

        ''' <summary>Per item: {key, text last shown}.</summary>
        Private Shared ReadOnly _keys As New Runtime.CompilerServices.ConditionalWeakTable(Of Object, String())

        Public Shared Sub LocalizeMenuStrip(menu As MenuStrip)
            LocalizeItems(menu.Items)
        End Sub

        Public Shared Sub Localize(ctl As Control)
            ' Boxes that hold the user's values keep them.
            If TypeOf ctl Is TextBoxBase OrElse TypeOf ctl Is ListControl OrElse TypeOf ctl Is UpDownBase _
                OrElse TypeOf ctl Is ComponentFactory.Krypton.Toolkit.KryptonTextBox _
                OrElse TypeOf ctl Is ComponentFactory.Krypton.Toolkit.KryptonRichTextBox Then Return
            ctl.Text = Relabel(ctl, ctl.Text)
            If TypeOf ctl Is ToolStrip Then LocalizeItems(DirectCast(ctl, ToolStrip).Items)
            For Each c As Control In ctl.Controls
                Localize(c)
            Next
        End Sub

        Private Shared Sub LocalizeItems(items As ToolStripItemCollection)
            For Each item As ToolStripItem In items
                item.Text = Relabel(item, item.Text)
                If TypeOf item Is ToolStripDropDownItem Then LocalizeItems(DirectCast(item, ToolStripDropDownItem).DropDownItems)
            Next
        End Sub

        Private Shared Function Relabel(item As Object, text As String) As String
            If String.IsNullOrEmpty(text) Then Return text
            Dim kept As String() = _keys.GetValue(item, Function(k) New String() {text, text})
            If kept(1) <> text Then kept(0) = text
            kept(1) = Helper.SatResourceProxy.ResStr(kept(0))
            Return kept(1)
        End Function
    End Class

    ''' <summary>
    ''' Builds a TreeView from the menu-tree XML of a module (string resources named by module code):
    ''' <code>
    ''' &lt;Tree&gt;
    '''   &lt;Node Name="" Text="Setup" Tag="Heading"&gt;
    '''     &lt;Node Name="CD" Text="Change Database" Tag="pbs.BO.PS.CD" ToolTipText="CD" /&gt;
    '''   &lt;/Node&gt;
    ''' &lt;/Tree&gt;
    ''' </code>
    ''' Node elements nest to any depth. Name is the command launched, Text the caption (a ResStr
    ''' key), Tag the permission key ("Heading" or empty for headings), ToolTipText the short
    ''' command shown on hover. A missing attribute gives "".
    ''' </summary>
    Public Class Tree

        Public Shared Sub LoadTreeXMLText(tree As TreeView, xml As String)
            tree.BeginUpdate()
            tree.Nodes.Clear()
            If Not String.IsNullOrEmpty(xml) Then AddNodes(tree.Nodes, XElement.Parse(xml))
            tree.EndUpdate()
        End Sub

        Private Shared Sub AddNodes(nodes As TreeNodeCollection, parent As XElement)
            For Each e As XElement In parent.Elements("Node")
                Dim n As TreeNode = nodes.Add(If(e.@Name, ""), If(e.@Text, ""))
                n.Tag = If(e.@Tag, "")
                n.ToolTipText = If(e.@ToolTipText, "")
                AddNodes(n.Nodes, e)
            Next
        End Sub
    End Class

    Public Class ActionBar
        Public Shared _ActionBarMode As Integer
        Public Shared _ActionBarSize As Integer
    End Class

    Public Class GridExDecor
        Public Shared KM As ComponentFactory.Krypton.Toolkit.KryptonManager
    End Class

    ''' <summary>A small "..." button that fills a text box from a dialog.</summary>
    Public MustInherit Class BrowseLink
        Inherits UserControl

        Public Property LinkLabel As LinkLabel

        Public Sub New()
            Size = New Size(22, 22)
            Dim b As New ComponentFactory.Krypton.Toolkit.KryptonButton With {.Text = "...", .Dock = DockStyle.Fill}
            AddHandler b.Click, Sub() Browse()
            Controls.Add(b)
        End Sub

        Protected MustOverride Sub Browse()

        Protected Shared Sub Fill(box As Control, value As String)
            If box Is Nothing OrElse String.IsNullOrEmpty(value) Then Return
            box.Text = value
            ' The box's Validated handler stores the value when the focus leaves it.
            box.Focus()
        End Sub
    End Class

    Public Class FolderLink
        Inherits BrowseLink

        Public Property FolderTextBox As Control

        Protected Overrides Sub Browse()
            Using d As New FolderBrowserDialog
                If FolderTextBox IsNot Nothing Then d.SelectedPath = FolderTextBox.Text
                If d.ShowDialog() = DialogResult.OK Then Fill(FolderTextBox, d.SelectedPath)
            End Using
        End Sub
    End Class

    Public Class URLLink
        Inherits BrowseLink

        Public Property URLTextBox As Control
        Public Property Extension As String
        Public Property ExtensionDesc As String
        Public Property Title As String

        Protected Overrides Sub Browse()
            Fill(URLTextBox, FileServices.AskImportFileName(ExtensionDesc, Extension, Title))
        End Sub
    End Class

End Namespace
