' Stand-in for the ComponentFactory.Krypton.Toolkit UI library (not available here): KryptonManager,
' KryptonPalette and the style trees the designers set. The style classes only keep their values; the palette
' gives one back colour per base mode (GetBackColor1) and imports skin files.
'
' Skin file format read by KryptonPalette.Import (XML):
'   <KryptonPalette>
'     <Properties>
'       <BasePaletteMode>Office2007Blue</BasePaletteMode>
'     </Properties>
'   </KryptonPalette>
' BasePaletteMode is a PaletteMode name (ProfessionalSystem, ProfessionalOffice2003, Office2007Blue,
' Office2007Silver, Office2007Black, SparkleBlue, SparkleOrange, SparklePurple, Custom; case-sensitive).
' A missing file, text that is not XML, another root element, a missing BasePaletteMode or an unknown mode
' name throws. The imported mode becomes BasePaletteMode, and stays the colour source when BasePaletteMode is
' later set to Custom, until ResetToDefaults.
Namespace ComponentFactory.Krypton.Toolkit

    ''' <summary>What KryptonManager.GlobalPalette holds.</summary>
    Public Interface IPalette
        Function GetBackColor1(style As PaletteBackStyle, state As PaletteState) As Color
    End Interface

    Public Class KryptonManager
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' The stub only stores these values; the real KryptonManager applies the chosen global
        ''' palette or mode to the Krypton controls of the application.
        ''' </summary>
        Public Property GlobalPalette As IPalette
        Public Property GlobalPaletteMode As PaletteModeManager
    End Class

    Public Class KryptonPalette
        Inherits Component
        Implements IPalette

        Private Shared ReadOnly BackColors As New Dictionary(Of PaletteMode, Color) From {
            {PaletteMode.ProfessionalSystem, SystemColors.Control},
            {PaletteMode.ProfessionalOffice2003, Color.FromArgb(227, 239, 255)},
            {PaletteMode.Office2007Blue, Color.FromArgb(191, 219, 255)},
            {PaletteMode.Office2007Silver, Color.FromArgb(208, 212, 221)},
            {PaletteMode.Office2007Black, Color.FromArgb(83, 83, 83)},
            {PaletteMode.SparkleBlue, Color.FromArgb(63, 84, 122)},
            {PaletteMode.SparkleOrange, Color.FromArgb(255, 196, 122)},
            {PaletteMode.SparklePurple, Color.FromArgb(132, 104, 170)},
            {PaletteMode.Custom, Color.WhiteSmoke}}

        Private _imported As PaletteMode?

        Public Sub New(container As IContainer)
            container.Add(Me)
            ResetToDefaults(True)
        End Sub

        Public Property BasePaletteMode As PaletteMode
        Public ReadOnly Property LabelStyles As KryptonPaletteLabels
        Public ReadOnly Property HeaderStyles As KryptonPaletteHeaders
        Public ReadOnly Property DragDrop As New KryptonPaletteDragDrop
        Public ReadOnly Property GridStyles As New KryptonPaletteGrids
        Public ReadOnly Property Ribbon As New KryptonPaletteRibbon

        ''' <summary>Back to the system mode, no imported skin and no fonts.</summary>
        Public Sub ResetToDefaults(silent As Boolean)
            ' The silent argument is not used, and only the mode, the import and the label and
            ' header styles are reset; DragDrop, GridStyles and Ribbon keep their values. The real
            ' ResetToDefaults resets every palette value.
            BasePaletteMode = PaletteMode.ProfessionalSystem
            _imported = Nothing
            _LabelStyles = New KryptonPaletteLabels
            _HeaderStyles = New KryptonPaletteHeaders
        End Sub

        ''' <summary>Reads a skin file (format at the top of this file); throws on a bad one.</summary>
        Public Function Import(filename As String) As String
            ' Only BasePaletteMode is taken from the file, whereas the real Import loads every
            ' palette setting stored in it.
            Dim root As XElement = XDocument.Load(filename).Root
            If root.Name.LocalName <> "KryptonPalette" Then
                Throw New ArgumentException("Not a palette file (root element " & root.Name.LocalName & "): " & filename)
            End If
            Dim modeName As String = CStr(root.Element("Properties")?.Element("BasePaletteMode"))
            If modeName Is Nothing Then Throw New ArgumentException("No BasePaletteMode in palette file: " & filename)
            If Not [Enum].GetNames(GetType(PaletteMode)).Contains(modeName.Trim) Then
                Throw New ArgumentException("Unknown BasePaletteMode '" & modeName & "' in palette file: " & filename)
            End If
            Dim mode = CType([Enum].Parse(GetType(PaletteMode), modeName.Trim), PaletteMode)
            _imported = mode
            BasePaletteMode = mode
            Return filename
        End Function

        ''' <summary>
        ''' Style and state are ignored: each base mode gives a single colour, and an imported mode
        ''' stands in for Custom. The real palette gives colours that differ with the style and
        ''' state asked for.
        ''' </summary>
        Public Function GetBackColor1(style As PaletteBackStyle, state As PaletteState) As Color Implements IPalette.GetBackColor1
            Dim mode As PaletteMode = BasePaletteMode
            If mode = PaletteMode.Custom AndAlso _imported.HasValue Then mode = _imported.Value
            Return BackColors(mode)
        End Function
    End Class

    ''' <summary>
    ''' These style classes only keep what is set on them; unlike the real toolkit, nothing in this
    ''' stub draws with them.
    ''' </summary>
    Public Class PaletteContentText
        Public Property Font As Font
    End Class

    Public Class PaletteContent
        Public ReadOnly Property ShortText As New PaletteContentText
    End Class

    Public Class KryptonPaletteLabel
        Public ReadOnly Property StateCommon As New PaletteContent
    End Class

    Public Class KryptonPaletteLabels
        Public ReadOnly Property LabelNormalControl As New KryptonPaletteLabel
        Public ReadOnly Property LabelNormalPanel As New KryptonPaletteLabel
    End Class

    Public Class PaletteHeader
        Public ReadOnly Property Content As New PaletteContent
    End Class

    Public Class KryptonPaletteHeader
        Public ReadOnly Property StateCommon As New PaletteHeader
    End Class

    Public Class KryptonPaletteHeaders
        Public ReadOnly Property HeaderPrimary As New KryptonPaletteHeader
    End Class

    Public Class KryptonPaletteDragDrop
        Public Property DropDockActive As Color
        Public Property DropDockBack As Color
        Public Property DropDockBorder As Color
        Public Property DropDockInactive As Color
        Public Property SolidBack As Color
        Public Property SolidBorder As Color
    End Class

    Public Class PaletteDataGridViewAll
        Public Property BackStyle As PaletteBackStyle
    End Class

    Public Class KryptonPaletteGrid
        Public ReadOnly Property StateCommon As New PaletteDataGridViewAll
    End Class

    Public Class KryptonPaletteGrids
        Public ReadOnly Property GridCommon As New KryptonPaletteGrid
        Public ReadOnly Property GridCustom1 As New KryptonPaletteGrid
        Public ReadOnly Property GridList As New KryptonPaletteGrid
        Public ReadOnly Property GridSheet As New KryptonPaletteGrid
    End Class

    Public Class PaletteRibbonBack
        Public Property BackColor1 As Color
        Public Property BackColor2 As Color
        Public Property BackColor3 As Color
        Public Property BackColor4 As Color
        Public Property BackColor5 As Color
    End Class

    Public Class PaletteRibbonText
        Public Property TextColor As Color
    End Class

    Public Class PaletteRibbonDouble
        Inherits PaletteRibbonBack
        Public Property TextColor As Color
    End Class

    Public Class KryptonPaletteRibbonAppButton
        Public ReadOnly Property StateCommon As New PaletteRibbonBack
        Public ReadOnly Property StateNormal As New PaletteRibbonBack
        Public ReadOnly Property StatePressed As New PaletteRibbonBack
        Public ReadOnly Property StateTracking As New PaletteRibbonBack
    End Class

    Public Class KryptonPaletteRibbonGeneral
        Public Property DisabledDark As Color
        Public Property DisabledLight As Color
        Public Property GroupDialogDark As Color
        Public Property GroupDialogLight As Color
        Public Property GroupSeparatorDark As Color
        Public Property GroupSeparatorLight As Color
        Public Property MinimizeBarDarkColor As Color
        Public Property MinimizeBarLightColor As Color
        Public Property QATButtonDarkColor As Color
        Public Property QATButtonLightColor As Color
        Public Property TabSeparatorColor As Color
        Public Property TabSeparatorContextColor As Color
    End Class

    Public Class KryptonPaletteRibbonGroupArea
        Public ReadOnly Property StateCheckedNormal As New PaletteRibbonBack
        Public ReadOnly Property StateCommon As New PaletteRibbonBack
        Public ReadOnly Property StateContextCheckedNormal As New PaletteRibbonBack
    End Class

    Public Class KryptonPaletteRibbonGroupText3
        Public ReadOnly Property StateCommon As New PaletteRibbonText
        Public ReadOnly Property StateDisabled As New PaletteRibbonText
        Public ReadOnly Property StateNormal As New PaletteRibbonText
    End Class

    Public Class KryptonPaletteRibbonGroupBack5
        Public ReadOnly Property StateCommon As New PaletteRibbonBack
        Public ReadOnly Property StateContextNormal As New PaletteRibbonBack
        Public ReadOnly Property StateContextTracking As New PaletteRibbonBack
        Public ReadOnly Property StateNormal As New PaletteRibbonBack
        Public ReadOnly Property StateTracking As New PaletteRibbonBack
    End Class

    Public Class KryptonPaletteRibbonGroupText5
        Public ReadOnly Property StateCommon As New PaletteRibbonText
        Public ReadOnly Property StateContextNormal As New PaletteRibbonText
        Public ReadOnly Property StateContextTracking As New PaletteRibbonText
        Public ReadOnly Property StateNormal As New PaletteRibbonText
        Public ReadOnly Property StateTracking As New PaletteRibbonText
    End Class

    Public Class KryptonPaletteRibbonGroupDouble5
        Public ReadOnly Property StateCommon As New PaletteRibbonDouble
        Public ReadOnly Property StateContextNormal As New PaletteRibbonDouble
        Public ReadOnly Property StateContextTracking As New PaletteRibbonDouble
        Public ReadOnly Property StateNormal As New PaletteRibbonDouble
        Public ReadOnly Property StateTracking As New PaletteRibbonDouble
    End Class

    Public Class KryptonPaletteRibbonQATMinibar
        Public ReadOnly Property StateActive As New PaletteRibbonBack
        Public ReadOnly Property StateCommon As New PaletteRibbonBack
        Public ReadOnly Property StateInactive As New PaletteRibbonBack
    End Class

    Public Class KryptonPaletteRibbonTab
        Public ReadOnly Property OverrideFocus As New PaletteRibbonDouble
        Public ReadOnly Property StateCheckedNormal As New PaletteRibbonDouble
        Public ReadOnly Property StateCheckedTracking As New PaletteRibbonDouble
        Public ReadOnly Property StateCommon As New PaletteRibbonDouble
        Public ReadOnly Property StateContextCheckedNormal As New PaletteRibbonDouble
        Public ReadOnly Property StateContextCheckedTracking As New PaletteRibbonDouble
        Public ReadOnly Property StateContextTracking As New PaletteRibbonDouble
        Public ReadOnly Property StateNormal As New PaletteRibbonDouble
        Public ReadOnly Property StateTracking As New PaletteRibbonDouble
    End Class

    Public Class KryptonPaletteRibbon
        Public ReadOnly Property RibbonAppButton As New KryptonPaletteRibbonAppButton
        Public ReadOnly Property RibbonAppMenuDocs As New PaletteRibbonBack
        Public ReadOnly Property RibbonAppMenuDocsEntry As New PaletteRibbonText
        Public ReadOnly Property RibbonAppMenuDocsTitle As New PaletteRibbonText
        Public ReadOnly Property RibbonAppMenuInner As New PaletteRibbonBack
        Public ReadOnly Property RibbonAppMenuOuter As New PaletteRibbonBack
        Public ReadOnly Property RibbonGalleryBack As New PaletteRibbonBack
        Public ReadOnly Property RibbonGalleryBorder As New PaletteRibbonBack
        Public ReadOnly Property RibbonGeneral As New KryptonPaletteRibbonGeneral
        Public ReadOnly Property RibbonGroupArea As New KryptonPaletteRibbonGroupArea
        Public ReadOnly Property RibbonGroupButtonText As New KryptonPaletteRibbonGroupText3
        Public ReadOnly Property RibbonGroupCheckBoxText As New KryptonPaletteRibbonGroupText3
        Public ReadOnly Property RibbonGroupLabelText As New KryptonPaletteRibbonGroupText3
        Public ReadOnly Property RibbonGroupRadioButtonText As New KryptonPaletteRibbonGroupText3
        Public ReadOnly Property RibbonGroupCollapsedBack As New KryptonPaletteRibbonGroupBack5
        Public ReadOnly Property RibbonGroupCollapsedBorder As New KryptonPaletteRibbonGroupBack5
        Public ReadOnly Property RibbonGroupCollapsedFrameBack As New KryptonPaletteRibbonGroupBack5
        Public ReadOnly Property RibbonGroupCollapsedFrameBorder As New KryptonPaletteRibbonGroupBack5
        Public ReadOnly Property RibbonGroupNormalBorder As New KryptonPaletteRibbonGroupBack5
        Public ReadOnly Property RibbonGroupCollapsedText As New KryptonPaletteRibbonGroupText5
        Public ReadOnly Property RibbonGroupNormalTitle As New KryptonPaletteRibbonGroupDouble5
        Public ReadOnly Property RibbonQATFullbar As New PaletteRibbonBack
        Public ReadOnly Property RibbonQATOverflow As New PaletteRibbonBack
        Public ReadOnly Property RibbonQATMinibar As New KryptonPaletteRibbonQATMinibar
        Public ReadOnly Property RibbonTab As New KryptonPaletteRibbonTab
    End Class

End Namespace
