' Stand-in for the ComponentFactory.Krypton.Toolkit UI library (not available here): KryptonForm, a plain Form
' that shows its ButtonSpecs as buttons in a strip across its top (right-aligned, one button per spec, its
' Text/ExtraText/Image or a glyph for the min/max/close types); pressing one raises the spec's Click. The strip
' is hidden while there are no specs. The buttons are WinForms Buttons whose Tag is their ButtonSpec.
Namespace ComponentFactory.Krypton.Toolkit

    Public Class KryptonForm
        Inherits Form

        Private ReadOnly _strip As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True,
            .FlowDirection = FlowDirection.RightToLeft, .WrapContents = False, .Visible = False}

        Public Sub New()
            _ButtonSpecs = New FormButtonSpecCollection(Me)
            Controls.Add(_strip)
        End Sub

        Public ReadOnly Property ButtonSpecs As FormButtonSpecCollection
        Public ReadOnly Property StateCommon As New PaletteFormRedirect

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' Last in the z-order is docked first, so the strip spans the top above docked children.
            If e.Control IsNot _strip Then _strip.SendToBack()
        End Sub

        Friend Sub RefreshButtons()
            For Each c As Control In _strip.Controls.Cast(Of Control).ToList
                RemoveHandler DirectCast(c.Tag, ButtonSpec).Changed, AddressOf SpecChanged
                c.Dispose()
            Next
            For i As Integer = ButtonSpecs.Count - 1 To 0 Step -1
                Dim spec As ButtonSpecAny = ButtonSpecs(i)
                Dim b As New Button With {.AutoSize = True, .Tag = spec, .TextImageRelation = TextImageRelation.ImageBeforeText}
                AddHandler b.Click, Sub() spec.PerformClick()
                AddHandler spec.Changed, AddressOf SpecChanged
                _strip.Controls.Add(b)
                ShowSpec(b, spec)
            Next
            _strip.Visible = ButtonSpecs.Count > 0
        End Sub

        Private Sub SpecChanged(sender As Object, e As EventArgs)
            For Each b As Button In _strip.Controls
                If b.Tag Is sender Then ShowSpec(b, DirectCast(sender, ButtonSpecAny))
            Next
        End Sub

        Private Shared Sub ShowSpec(b As Button, spec As ButtonSpecAny)
            b.Image = spec.Image
            b.Text = (spec.Text & " " & spec.ExtraText).Trim
            If b.Text = "" Then
                Select Case spec.Type
                    Case PaletteButtonSpecStyle.FormMin : b.Text = "_"
                    Case PaletteButtonSpecStyle.FormMax : b.Text = "[ ]"
                    Case PaletteButtonSpecStyle.FormClose : b.Text = "X"
                End Select
            End If
        End Sub
    End Class

    ''' <summary>KryptonForm.ButtonSpecs: every change redraws the form's button strip.</summary>
    Public Class FormButtonSpecCollection
        Inherits System.Collections.ObjectModel.Collection(Of ButtonSpecAny)

        Private ReadOnly _owner As KryptonForm

        Friend Sub New(owner As KryptonForm)
            _owner = owner
        End Sub

        Public Sub AddRange(specs As ButtonSpecAny())
            For Each s In specs
                Items.Add(s)
            Next
            _owner.RefreshButtons()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ButtonSpecAny)
            MyBase.InsertItem(index, item)
            _owner.RefreshButtons()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As ButtonSpecAny)
            MyBase.SetItem(index, item)
            _owner.RefreshButtons()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _owner.RefreshButtons()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.RefreshButtons()
        End Sub
    End Class

    Public Class PaletteFormBorder
        Public Property DrawBorders As PaletteDrawBorders
        Public Property Rounding As Integer
    End Class

    Public Class PaletteHeaderRedirect
        Public ReadOnly Property Border As New PaletteFormBorder
    End Class

    Public Class PaletteFormRedirect
        Public ReadOnly Property Border As New PaletteFormBorder
        Public ReadOnly Property Header As New PaletteHeaderRedirect
    End Class

End Namespace
