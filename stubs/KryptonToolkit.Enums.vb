' Stand-in for the ComponentFactory.Krypton.Toolkit UI library (not available here): the enums the program
' uses, and ButtonSpec/ButtonSpecAny (the buttons a KryptonForm shows in its header strip).
' The designers also store raw numbers (CType(57, PaletteBackStyle) ...); any value is kept as given.
Namespace ComponentFactory.Krypton.Toolkit

    Public Enum PaletteBackStyle
        PanelClient
    End Enum

    Public Enum PaletteBorderStyle
        ControlClient
    End Enum

    Public Enum PaletteState
        Normal
    End Enum

    Public Enum PaletteMode
        ProfessionalSystem
        ProfessionalOffice2003
        Office2007Blue
        Office2007Silver
        Office2007Black
        SparkleBlue
        SparkleOrange
        SparklePurple
        Custom
    End Enum

    Public Enum PaletteModeManager
        SparkleOrange
        Custom
    End Enum

    Public Enum PaletteButtonSpecStyle
        Generic
        FormClose
        FormMin
        FormMax
    End Enum

    <Flags>
    Public Enum PaletteDrawBorders
        None = 0
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
    End Enum

    Public Enum PaletteColorStyle
        Solid
    End Enum

    Public Enum LabelStyle
        NormalControl
    End Enum

    Public Enum SeparatorStyle
        LowProfile
        HighProfile
    End Enum

    Public Enum VisualOrientation
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum TabBorderStyle
        SquareEqualSmall
        SlantEqualFar
    End Enum

    ''' <summary>A button shown by a control (form header, navigator); raises Click when pressed.</summary>
    Public Class ButtonSpec
        Inherits Component

        Private _text As String = ""
        Private _extraText As String = ""
        Private _image As Image

        Public Event Click As EventHandler
        ''' <summary>Raised when Text, ExtraText or Image change, so the owner can redraw the button.</summary>
        Friend Event Changed As EventHandler

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                OnChanged()
            End Set
        End Property

        Public Property ExtraText As String
            Get
                Return _extraText
            End Get
            Set(value As String)
                _extraText = value
                OnChanged()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                OnChanged()
            End Set
        End Property

        Public Property UniqueName As String

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ButtonSpecAny
        Inherits ButtonSpec

        Private _type As PaletteButtonSpecStyle

        Public Property Type As PaletteButtonSpecStyle
            Get
                Return _type
            End Get
            Set(value As PaletteButtonSpecStyle)
                _type = value
                OnChanged()
            End Set
        End Property
    End Class

End Namespace
