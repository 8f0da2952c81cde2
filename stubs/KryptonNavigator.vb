' Stand-in for ComponentFactory.Krypton.Navigator and ComponentFactory.Krypton.Workspace (not available here):
' a navigator of pages built on WinForms controls, with only the members Phoebus uses. It shows the selected
' page and a button per page: an Outlook header and button stack, a bar of buttons on one side, or the page alone.

Namespace ComponentFactory.Krypton.Navigator

    ''' <summary>13 is the value the designer stores for the module navigator (Outlook, full).</summary>
    Public Enum NavigatorMode
        BarTabGroup = 0
        BarCheckButtonGroupInside = 1
        Group = 2
        OutlookFull = 13
        OutlookMini = 14
    End Enum

    Public Enum CloseButtonAction
        None
    End Enum

    Public Enum ButtonDisplayLogic
        None
    End Enum

    Public Enum ButtonDisplay
        Logic
    End Enum

    Public Enum MapKryptonPageText
        Text
    End Enum

    Public Enum MapKryptonPageImage
        None
    End Enum

    ''' <summary>
    ''' CloseActionEventArgs carries nothing in this stub, while Krypton's carries the page being
    ''' closed and the action to take.
    ''' </summary>
    Public Class CloseActionEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A page of a navigator; its button shows Text (and ImageSmall in the Outlook modes).</summary>
    Public Class KryptonPage
        Inherits Panel

        Private _imageSmall As Image
        Private _shown As Boolean = True
        Friend Owner As KryptonNavigator

        Public Property TextTitle As String

        Public Property ImageSmall As Image
            Get
                Return _imageSmall
            End Get
            Set(value As Image)
                _imageSmall = value
                Owner?.RefreshButtons()
            End Set
        End Property

        ''' <summary>The page's own Visible setting (Visible also depends on whether the page is shown).</summary>
        Friend ReadOnly Property Shown As Boolean
            Get
                Return _shown
            End Get
        End Property

        Protected Overrides Sub SetVisibleCore(value As Boolean)
            _shown = value
            MyBase.SetVisibleCore(value)
            Owner?.RefreshButtons()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Owner?.RefreshButtons()
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Owner?.RefreshButtons()
        End Sub
    End Class

    Public Class KryptonPageCollection
        Implements IEnumerable(Of KryptonPage)

        Private ReadOnly _owner As KryptonNavigator
        Friend ReadOnly List As New List(Of KryptonPage)

        Friend Sub New(owner As KryptonNavigator)
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub Add(page As KryptonPage)
            List.Add(page)
            _owner.PageAdded(page)
        End Sub

        Public Function Remove(page As KryptonPage) As Boolean
            Dim index As Integer = List.IndexOf(page)
            If index < 0 Then Return False
            List.RemoveAt(index)
            _owner.PageRemoved(page, index)
            Return True
        End Function

        Public Sub Clear()
            Dim old = List.ToArray()
            List.Clear()
            For Each p In old
                p.Owner = Nothing
            Next
            _owner.SelectPage(Nothing)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of KryptonPage) Implements IEnumerable(Of KryptonPage).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ButtonSpecNavigator
        Inherits ComponentFactory.Krypton.Toolkit.ButtonSpec
    End Class

    Public Class NavigatorButton
        Public Property ButtonDisplayLogic As ButtonDisplayLogic
        Public ReadOnly Property CloseButton As New ButtonSpecNavigator
        Public ReadOnly Property ContextButton As New ButtonSpecNavigator
        Public ReadOnly Property NextButton As New ButtonSpecNavigator
        Public ReadOnly Property PreviousButton As New ButtonSpecNavigator
        Public Property CloseButtonAction As CloseButtonAction
        Public Property CloseButtonDisplay As ButtonDisplay
    End Class

    Public Class HeaderValuesSecondary
        Public Property Description As String
        Public Property Heading As String
        Public Property Image As Image
    End Class

    Public Class HeaderValuesPrimary
        Inherits HeaderValuesSecondary
        Public Property MapHeading As MapKryptonPageText
    End Class

    Public Class NavigatorHeader
        Public ReadOnly Property HeaderValuesPrimary As New HeaderValuesPrimary
        Public ReadOnly Property HeaderValuesSecondary As New HeaderValuesSecondary
    End Class

    Public Class NavigatorGroup
        Public Property GroupBackStyle As ComponentFactory.Krypton.Toolkit.PaletteBackStyle
        Public Property GroupBorderStyle As ComponentFactory.Krypton.Toolkit.PaletteBorderStyle
    End Class

    Public Class NavigatorBar
        Private ReadOnly _owner As KryptonNavigator
        Private _orientation As ComponentFactory.Krypton.Toolkit.VisualOrientation = ComponentFactory.Krypton.Toolkit.VisualOrientation.Top

        Friend Sub New(owner As KryptonNavigator)
            _owner = owner
        End Sub

        ''' <summary>The side of the navigator where the bar of page buttons is placed (bar modes).</summary>
        Public Property BarOrientation As ComponentFactory.Krypton.Toolkit.VisualOrientation
            Get
                Return _orientation
            End Get
            Set(value As ComponentFactory.Krypton.Toolkit.VisualOrientation)
                _orientation = value
                _owner.PerformLayout()
            End Set
        End Property

        ''' <summary>
        ''' TabBorderStyle and BarMapImage are stored but never read here, while Krypton uses them
        ''' to shape the tabs and choose the images on the bar.
        ''' </summary>
        Public Property TabBorderStyle As ComponentFactory.Krypton.Toolkit.TabBorderStyle
        Public Property BarMapImage As MapKryptonPageImage
    End Class

    Public Class PaletteRibbonTabContent
        Public ReadOnly Property TabDraw As New ComponentFactory.Krypton.Toolkit.PaletteRibbonDouble
    End Class

    Public Class PaletteNavigatorState
        Public ReadOnly Property RibbonTab As New PaletteRibbonTabContent
    End Class

    Public Class KryptonNavigator
        Inherits ContainerControl
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 26
        Private Const ButtonHeight As Integer = 28
        Private Const SideBarWidth As Integer = 120

        Private _mode As NavigatorMode = NavigatorMode.BarTabGroup
        Private _selected As KryptonPage
        Private ReadOnly _headerPanel As New Panel
        Private ReadOnly _heading As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly _close As New System.Windows.Forms.Button With {.Dock = DockStyle.Right, .Width = HeaderHeight, .Text = "X"}
        Private ReadOnly _barPanel As New FlowLayoutPanel With {.WrapContents = False, .Margin = Padding.Empty}

        Public Event SelectedPageChanged As EventHandler
        Public Event CloseAction As EventHandler(Of CloseActionEventArgs)

        Public ReadOnly Property Pages As KryptonPageCollection
        ''' <summary>
        ''' Button, Header and Group only keep what is set on them: none of Button's or Group's
        ''' settings is read here. Of Header, only HeaderValuesPrimary.Heading is used, as the
        ''' heading when no page is selected. In Krypton these settings change the drawing and the
        ''' buttons shown.
        ''' </summary>
        Public ReadOnly Property Button As New NavigatorButton
        Public ReadOnly Property Header As New NavigatorHeader
        Public ReadOnly Property Group As New NavigatorGroup
        Public ReadOnly Property Bar As NavigatorBar
        ''' <summary>
        ''' These palette states are kept only so designer code can set them and nothing here reads
        ''' them, whereas Krypton paints the navigator from them.
        ''' </summary>
        Public ReadOnly Property OverrideFocus As New PaletteNavigatorState
        Public ReadOnly Property StateCommon As New PaletteNavigatorState
        Public ReadOnly Property StateDisabled As New PaletteNavigatorState
        Public ReadOnly Property StateNormal As New PaletteNavigatorState
        Public ReadOnly Property StatePressed As New PaletteNavigatorState
        Public ReadOnly Property StateSelected As New PaletteNavigatorState
        Public ReadOnly Property StateTracking As New PaletteNavigatorState

        Public Sub New()
            Pages = New KryptonPageCollection(Me)
            Bar = New NavigatorBar(Me)
            _headerPanel.Controls.Add(_heading)
            _headerPanel.Controls.Add(_close)
            ' The close button here only raises CloseAction with empty arguments and leaves the
            ' pages untouched, unlike Krypton, where the close action can remove or hide the page.
            AddHandler _close.Click, Sub() RaiseEvent CloseAction(Me, New CloseActionEventArgs())
            Controls.Add(_headerPanel)
            Controls.Add(_barPanel)
            RefreshButtons()
        End Sub

        Public Property AutoSizeMode As AutoSizeMode
            Get
                Return GetAutoSizeMode()
            End Get
            Set(value As AutoSizeMode)
                SetAutoSizeMode(value)
            End Set
        End Property

        Public Property NavigatorMode As NavigatorMode
            Get
                Return _mode
            End Get
            Set(value As NavigatorMode)
                _mode = value
                RefreshButtons()
            End Set
        End Property

        Public Property SelectedPage As KryptonPage
            Get
                Return _selected
            End Get
            Set(value As KryptonPage)
                SelectPage(value)
            End Set
        End Property

        Private ReadOnly Property IsOutlook As Boolean
            Get
                Return _mode = NavigatorMode.OutlookFull OrElse _mode = NavigatorMode.OutlookMini
            End Get
        End Property

        Friend Sub SelectPage(page As KryptonPage)
            If page Is _selected Then Exit Sub
            If _selected IsNot Nothing AndAlso _selected.Parent Is Me Then Controls.Remove(_selected)
            _selected = page
            If page IsNot Nothing Then Controls.Add(page)
            RefreshButtons()
            RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub PageAdded(page As KryptonPage)
            page.Owner = Me
            If _selected Is Nothing Then SelectPage(page) Else RefreshButtons()
        End Sub

        ''' <summary>Removing the selected page selects the page that took its place (or the last one).</summary>
        Friend Sub PageRemoved(page As KryptonPage, index As Integer)
            page.Owner = Nothing
            If page Is _selected Then
                SelectPage(If(Pages.Count = 0, Nothing, Pages.List(Math.Min(index, Pages.Count - 1))))
            Else
                RefreshButtons()
            End If
        End Sub

        ''' <summary>Rebuilds the page buttons and the header after a change of pages, selection or mode.</summary>
        Friend Sub RefreshButtons()
            Dim mini As Boolean = _mode = NavigatorMode.OutlookMini
            _barPanel.SuspendLayout()
            For Each c In _barPanel.Controls.Cast(Of Control).ToList()
                c.Dispose()
            Next
            For Each p In Pages
                If Not p.Shown Then Continue For
                ' Page buttons are plain WinForms check buttons, disposed and rebuilt on every
                ' refresh, unlike Krypton, which draws its own buttons.
                Dim b As New CheckBox With {.Appearance = Appearance.Button, .AutoCheck = False, .Tag = p,
                    .Checked = p Is _selected, .Enabled = p.Enabled, .Margin = New Padding(1),
                    .AutoSize = Not IsOutlook, .TextImageRelation = TextImageRelation.ImageBeforeText,
                    .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft}
                If IsOutlook Then b.Image = p.ImageSmall
                b.Text = If(Not mini, p.Text, If(p.ImageSmall Is Nothing, Strings.Left(p.Text, 2), ""))
                AddHandler b.Click, AddressOf PageButton_Click
                _barPanel.Controls.Add(b)
            Next
            _barPanel.ResumeLayout()
            _heading.Text = If(_selected IsNot Nothing, _selected.Text, Header.HeaderValuesPrimary.Heading)
            _heading.Visible = Not mini
            _headerPanel.Visible = IsOutlook
            _barPanel.Visible = _mode <> NavigatorMode.Group
            _barPanel.FlowDirection = If(IsOutlook OrElse Bar.BarOrientation = ComponentFactory.Krypton.Toolkit.VisualOrientation.Left OrElse
                Bar.BarOrientation = ComponentFactory.Krypton.Toolkit.VisualOrientation.Right, FlowDirection.TopDown, FlowDirection.LeftToRight)
            PerformLayout()
        End Sub

        Private Sub PageButton_Click(sender As Object, e As EventArgs)
            SelectPage(DirectCast(DirectCast(sender, Control).Tag, KryptonPage))
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If _barPanel Is Nothing Then Exit Sub
            Dim r As Rectangle = ClientRectangle
            If IsOutlook Then
                _headerPanel.SetBounds(r.X, r.Y, r.Width, HeaderHeight)
                Dim h As Integer = _barPanel.Controls.Count * (ButtonHeight + 2)
                _barPanel.SetBounds(r.X, Math.Max(r.Y + HeaderHeight, r.Bottom - h), r.Width, h)
                For Each b As Control In _barPanel.Controls
                    b.Size = New Size(Math.Max(0, r.Width - 2), ButtonHeight)
                Next
                r = Rectangle.FromLTRB(r.Left, r.Top + HeaderHeight, r.Right, _barPanel.Top)
            ElseIf _mode <> NavigatorMode.Group Then
                Dim thick As Integer = ButtonHeight + 2
                Select Case Bar.BarOrientation
                    Case ComponentFactory.Krypton.Toolkit.VisualOrientation.Top
                        _barPanel.SetBounds(r.X, r.Y, r.Width, thick)
                        r = Rectangle.FromLTRB(r.Left, r.Top + thick, r.Right, r.Bottom)
                    Case ComponentFactory.Krypton.Toolkit.VisualOrientation.Bottom
                        _barPanel.SetBounds(r.X, r.Bottom - thick, r.Width, thick)
                        r = Rectangle.FromLTRB(r.Left, r.Top, r.Right, r.Bottom - thick)
                    Case ComponentFactory.Krypton.Toolkit.VisualOrientation.Right
                        _barPanel.SetBounds(r.Right - SideBarWidth, r.Y, SideBarWidth, r.Height)
                        r = Rectangle.FromLTRB(r.Left, r.Top, r.Right - SideBarWidth, r.Bottom)
                    Case Else
                        _barPanel.SetBounds(r.X, r.Y, SideBarWidth, r.Height)
                        r = Rectangle.FromLTRB(r.Left + SideBarWidth, r.Top, r.Right, r.Bottom)
                End Select
            End If
            If _selected IsNot Nothing Then
                _selected.SetBounds(r.X, r.Y, Math.Max(0, r.Width), Math.Max(0, r.Height))
            End If
        End Sub

        ''' <summary>Narrow in the mini Outlook mode (header button and page icons only), wider otherwise.</summary>
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            ' The width is fixed at 48 or 220 and proposedSize is ignored, whereas Krypton works
            ' the preferred size out from its content.
            Return New Size(If(_mode = NavigatorMode.OutlookMini, 48, 220), Height)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshButtons()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each p In Pages.List.ToArray()
                    p.Dispose()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace ComponentFactory.Krypton.Workspace

    ''' <summary>Placeholder: Phoebus imports this namespace but uses nothing from it.</summary>
    Public Class KryptonWorkspace
    End Class

End Namespace
