' Stand-in for the ComponentFactory.Krypton.Toolkit UI library (not available here): the controls of the
' Settings, Skin and Warning dialogs and the main window's split container, each built on the WinForms control
' it resembles. Values.Text is the control's Text; Values.Image shows on labels and buttons.
Namespace ComponentFactory.Krypton.Toolkit

    Public Class LabelValues
        Private ReadOnly _owner As Control
        Private _image As Image

        Friend Sub New(owner As Control)
            _owner = owner
        End Sub

        Public Property Text As String
            Get
                Return _owner.Text
            End Get
            Set(value As String)
                _owner.Text = value
            End Set
        End Property

        Public Property ExtraText As String

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                If TypeOf _owner Is Label Then DirectCast(_owner, Label).Image = value
                If TypeOf _owner Is ButtonBase Then DirectCast(_owner, ButtonBase).Image = value
            End Set
        End Property
    End Class

    Public Class ButtonImageStates
        Public Property ImageCheckedNormal As Image
        Public Property ImageCheckedPressed As Image
        Public Property ImageCheckedTracking As Image
    End Class

    Public Class ButtonValues
        Inherits LabelValues

        Friend Sub New(owner As Control)
            MyBase.New(owner)
        End Sub

        Public ReadOnly Property ImageStates As New ButtonImageStates
    End Class

    Public Class KryptonLabel
        Inherits Label

        Public Sub New()
            AutoSize = True
            _Values = New LabelValues(Me)
        End Sub

        Public Property LabelStyle As LabelStyle
        Public ReadOnly Property Values As LabelValues
    End Class

    Public Class KryptonCheckBox
        Inherits CheckBox

        Public Sub New()
            AutoSize = True
            _Values = New LabelValues(Me)
        End Sub

        Public ReadOnly Property Values As LabelValues

        ''' <summary>Set through CheckState, so CheckStateChanged is raised too (Mono's Checked raises only CheckedChanged).</summary>
        Public Shadows Property Checked As Boolean
            Get
                Return MyBase.Checked
            End Get
            Set(value As Boolean)
                CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
            End Set
        End Property
    End Class

    Public Class KryptonButton
        Inherits Button

        Public Sub New()
            _Values = New ButtonValues(Me)
        End Sub

        Public ReadOnly Property Values As ButtonValues
    End Class

    Public Class KryptonTextBox
        Inherits TextBox
    End Class

    Public Class KryptonRichTextBox
        Inherits RichTextBox
    End Class

    Public Class KryptonListBox
        Inherits ListBox
    End Class

    ''' <summary>An entry of a KryptonListBox.</summary>
    Public Class KryptonListItem
    End Class

    Public Class PaletteBorderEdge
        Public Property Color2 As Color
        Public Property ColorAngle As Single
        Public Property ColorStyle As PaletteColorStyle
    End Class

    ''' <summary>A thin separator line.</summary>
    Public Class KryptonBorderEdge
        Inherits Control

        Public ReadOnly Property StateCommon As New PaletteBorderEdge

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.FillRectangle(SystemBrushes.ControlDark, ClientRectangle)
        End Sub
    End Class

    Public Class KryptonPanel
        Inherits Panel
        Implements ISupportInitialize

        Public Property PanelBackStyle As PaletteBackStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class KryptonSplitterPanel
        Inherits KryptonPanel
    End Class

    ''' <summary>
    ''' Panel1 docked left, a Splitter, Panel2 filling the rest. SplitterDistance is Panel1's width (never below
    ''' Panel1MinSize); SplitterMoved is raised when the user drags the splitter, not when the code sets the distance.
    ''' On resize, FixedPanel.None scales Panel1 with the width, Panel1 keeps its width, Panel2 keeps its width.
    ''' </summary>
    Public Class KryptonSplitContainer
        Inherits ContainerControl
        Implements ISupportInitialize

        Private ReadOnly _splitter As New Splitter With {.Dock = DockStyle.Left, .MinSize = 0}
        Private _minSize As Integer
        Private _distance As Integer
        Private _lastWidth As Integer

        Public Event SplitterMoved As SplitterEventHandler

        Public Sub New()
            _Panel1 = New KryptonSplitterPanel With {.Dock = DockStyle.Left, .Width = 0}
            _Panel2 = New KryptonSplitterPanel With {.Dock = DockStyle.Fill}
            Controls.Add(_Panel2)
            Controls.Add(_splitter)
            Controls.Add(_Panel1)
            AddHandler _splitter.SplitterMoved, Sub(s, e)
                                                    _distance = Panel1.Width
                                                    RaiseEvent SplitterMoved(Me, e)
                                                End Sub
        End Sub

        Public ReadOnly Property Panel1 As KryptonSplitterPanel
        Public ReadOnly Property Panel2 As KryptonSplitterPanel
        Public Property FixedPanel As FixedPanel
        Public Property SeparatorStyle As SeparatorStyle

        Public Property SplitterDistance As Integer
            Get
                Return _distance
            End Get
            Set(value As Integer)
                ' Kept apart from Panel1.Width, which a window system may not let reach 0. A change
                ' made in code raises SplitterMoved, as a drag does.
                Dim before As Integer = _distance
                _distance = Math.Max(value, _minSize)
                Panel1.Width = _distance
                If _distance <> before Then RaiseEvent SplitterMoved(Me, New SplitterEventArgs(0, 0, _distance, 0))
            End Set
        End Property

        Public Property Panel1MinSize As Integer
            Get
                Return _minSize
            End Get
            Set(value As Integer)
                _minSize = value
                _splitter.MinSize = value
            End Set
        End Property

        Public Property IsSplitterFixed As Boolean
            Get
                Return Not _splitter.Enabled
            End Get
            Set(value As Boolean)
                _splitter.Enabled = Not value
            End Set
        End Property

        Protected Overrides Sub OnResize(e As EventArgs)
            Dim w As Integer = Width
            If _lastWidth > 0 AndAlso w > 0 Then
                Select Case FixedPanel
                    Case FixedPanel.None : SplitterDistance = CInt(_distance * w / _lastWidth)
                    Case FixedPanel.Panel2 : SplitterDistance = Math.Max(0, _distance + w - _lastWidth)
                End Select
            End If
            _lastWidth = w
            MyBase.OnResize(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
