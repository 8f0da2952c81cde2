Namespace UI

    ''' <summary>
    ''' Base of the dialogs built in code: a caption, Escape cancels, and helpers that dock the
    ''' content and add a bar of buttons, each closing the form with its DialogResult.
    ''' </summary>
    Public Class DialogBase
        Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

        ''' <summary>When True, Enter closes the form with OK.</summary>
        Protected AcceptOnEnter As Boolean = True

        Public Sub New()
            Text = "Phoebus"
            StartPosition = FormStartPosition.CenterParent
            KeyPreview = True
            ShowInTaskbar = False
            MinimizeBox = False
            MaximizeBox = False
            FormBorderStyle = FormBorderStyle.FixedDialog
            ClientSize = New Size(420, 170)
        End Sub

        ''' <summary>Docks c; the Fill control is laid out last, so it takes what the edges leave.</summary>
        Protected Sub Place(c As Control, dock As DockStyle)
            c.Dock = dock
            Controls.Add(c)
            If dock = DockStyle.Fill Then c.BringToFront() Else c.SendToBack()
        End Sub

        Protected Sub AddLabel(text As String, Optional dock As DockStyle = DockStyle.Top)
            Place(New ComponentFactory.Krypton.Toolkit.KryptonLabel With {.AutoSize = False, .Text = text, .Height = 48, .Padding = New Padding(8)}, dock)
        End Sub

        ''' <summary>A bottom bar with one button per result, right-aligned; the first one has the focus first.</summary>
        Protected Sub AddButtons(ParamArray results() As DialogResult)
            Dim bar As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .Height = 38, .Padding = New Padding(4)}
            For Each r As DialogResult In results.Reverse()
                Dim res As DialogResult = r
                Dim b As New ComponentFactory.Krypton.Toolkit.KryptonButton With {.Text = Helper.SatResourceProxy.ResStr(r.ToString), .Size = New Size(84, 28),
                                                                                .TabIndex = Array.IndexOf(results, r)}
                AddHandler b.Click, Sub() DialogResult = res
                bar.Controls.Add(b)
            Next
            Place(bar, DockStyle.Bottom)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Escape Then
                DialogResult = DialogResult.Cancel
            ElseIf e.KeyCode = Keys.Enter AndAlso AcceptOnEnter Then
                DialogResult = DialogResult.OK
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ''' <summary>
    ''' The message box of the program (OK/Cancel) and its error box. An instance is the registered
    ''' confirm service.
    ''' </summary>
    Public Class ConfirmDialog
        Inherits DialogBase
        Implements Helper.UIServices.IConfirmService

        ''' <summary>msg formatted with args (String.Format), or msg as it is when there are none.</summary>
        Public Shared Function FormatMessage(msg As String, ParamArray args() As Object) As String
            If args Is Nothing OrElse args.Length = 0 Then Return msg
            Return String.Format(msg, args)
        End Function

        Public Shared Function Confirm(msg As String, ParamArray args() As Object) As DialogResult
            Using f As New ConfirmDialog
                f.AddLabel(FormatMessage(msg, args), DockStyle.Fill)
                f.AddButtons(DialogResult.OK, DialogResult.Cancel)
                Return f.ShowDialog()
            End Using
        End Function

        ''' <summary>The message above the details that Exceptions.Dump gives.</summary>
        Public Shared Sub ShowError(ex As Exception)
            Dim details As String = String.Empty
            Helper.Extensions.Exceptions.Dump(ex, details)
            Using f As New ConfirmDialog
                f.FormBorderStyle = FormBorderStyle.Sizable
                f.ClientSize = New Size(560, 320)
                f.Place(New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox With {.ReadOnly = True, .Text = details}, DockStyle.Fill)
                f.AddLabel(ex.Message)
                f.AddButtons(DialogResult.OK)
                f.ShowDialog()
            End Using
        End Sub
    End Class

    ''' <summary>About: the program's version and the serial content.</summary>
    Public Class infoDialog
        Inherits DialogBase

        Public Property SerialMsg As String

        Protected Overrides Sub OnLoad(e As EventArgs)
            ClientSize = New Size(460, 300)
            Place(New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox With {.ReadOnly = True, .Text = SerialMsg}, DockStyle.Fill)
            AddLabel("Phoebus " & My.Application.Info.Version.ToString)
            AddButtons(DialogResult.OK)
            MyBase.OnLoad(e)
        End Sub
    End Class

    ''' <summary>A four-function calculator; keys and buttons both work, Enter is "=".</summary>
    Public Class Calculator
        Inherits DialogBase

        Private ReadOnly _display As New ComponentFactory.Krypton.Toolkit.KryptonTextBox With {.Text = "0", .TabStop = False}
        Private _acc As Double
        Private _op As String = String.Empty
        Private _fresh As Boolean = True

        Public Sub New()
            Text = Helper.SatResourceProxy.ResStr("Calculator")
            AcceptOnEnter = False
            ClientSize = New Size(252, 260)
            Dim pad As New FlowLayoutPanel With {.Padding = New Padding(4)}
            For Each k As String In {"7", "8", "9", "/", "4", "5", "6", "*", "1", "2", "3", "-", "0", ".", "=", "+", "C"}
                Dim key As String = k
                Dim b As New ComponentFactory.Krypton.Toolkit.KryptonButton With {.Text = k, .Size = New Size(54, 36), .Margin = New Padding(3)}
                AddHandler b.Click, Sub() Press(key)
                pad.Controls.Add(b)
            Next
            Place(pad, DockStyle.Fill)
            Place(_display, DockStyle.Top)
        End Sub

        Public Shared Function Compute(a As Double, op As String, b As Double) As Double
            Select Case op
                Case "+" : Return a + b
                Case "-" : Return a - b
                Case "*" : Return a * b
                Case "/" : Return a / b
            End Select
            Return b
        End Function

        Private Sub Press(key As String)
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Select Case key
                Case "C"
                    _acc = 0 : _op = String.Empty : _fresh = True : _display.Text = "0"
                Case "+", "-", "*", "/", "="
                    Dim cur As Double = 0
                    Double.TryParse(_display.Text, Globalization.NumberStyles.Float, inv, cur)
                    ' An operator right after another one only replaces it.
                    If _op = String.Empty Then
                        _acc = cur
                    ElseIf Not _fresh Then
                        _acc = Compute(_acc, _op, cur)
                    End If
                    _display.Text = _acc.ToString("G15", inv)
                    _op = If(key = "=", String.Empty, key)
                    _fresh = True
                Case Else
                    If _fresh OrElse _display.Text = "0" Then _display.Text = If(key = ".", "0", String.Empty)
                    _fresh = False
                    If Not (key = "." AndAlso _display.Text.Contains(".")) Then _display.Text &= key
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            Dim k As String = If(e.KeyChar = ChrW(13), "=", e.KeyChar.ToString.ToUpperInvariant)
            If "0123456789.+-*/=C".Contains(k) Then
                Press(k)
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    ''' <summary>Shows a list of names (the imagelist command).</summary>
    Public Class ListSelector
        Inherits DialogBase

        Public _theList As List(Of String)

        Protected Overrides Sub OnLoad(e As EventArgs)
            FormBorderStyle = FormBorderStyle.Sizable
            ClientSize = New Size(360, 420)
            Dim lst As New ListBox
            If _theList IsNot Nothing Then lst.Items.AddRange(_theList.ToArray())
            Place(lst, DockStyle.Fill)
            AddButtons(DialogResult.OK)
            MyBase.OnLoad(e)
        End Sub
    End Class

    ''' <summary>Picks one value of a list; the size the user gives it is kept for the next time.</summary>
    Public Class ValueSelector
        Inherits DialogBase

        Public Shared MyWidth As Integer
        Public Shared MyHeight As Integer
        Public Shared mySizeChanged As Boolean

        Private ReadOnly _list As New ListBox

        Public Sub New()
            FormBorderStyle = FormBorderStyle.Sizable
            Size = If(MyWidth > 0 AndAlso MyHeight > 0, New Size(MyWidth, MyHeight), New Size(360, 320))
            AddHandler _list.DoubleClick, Sub() If _list.SelectedItem IsNot Nothing Then DialogResult = DialogResult.OK
            Place(_list, DockStyle.Fill)
        End Sub

        ''' <summary>The chosen value when the user answers OK with a selection, else defaultValue.</summary>
        Public Shared Function SelectValue(list As IEnumerable(Of String), question As String, defaultValue As String) As String
            Using f As New ValueSelector
                f.AddLabel(question)
                f.AddButtons(DialogResult.OK, DialogResult.Cancel)
                If list IsNot Nothing Then f._list.Items.AddRange(list.ToArray())
                f._list.SelectedItem = defaultValue
                If f.ShowDialog() = DialogResult.OK AndAlso f._list.SelectedItem IsNot Nothing Then Return CStr(f._list.SelectedItem)
            End Using
            Return defaultValue
        End Function

        Protected Overrides Sub OnResizeEnd(e As EventArgs)
            MyWidth = Width
            MyHeight = Height
            mySizeChanged = True
            MyBase.OnResizeEnd(e)
        End Sub
    End Class

    ''' <summary>Edits an object's public properties in a PropertyGrid.</summary>
    Public Class PropertiesDialog
        Inherits DialogBase

        Public Shared Sub ShowPropertiesOf(o As Object)
            Using f As New PropertiesDialog
                f.FormBorderStyle = FormBorderStyle.Sizable
                f.ClientSize = New Size(380, 480)
                f.Place(New PropertyGrid With {.SelectedObject = o}, DockStyle.Fill)
                f.AddButtons(DialogResult.OK)
                f.ShowDialog()
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Shows a help topic: the text file "&lt;topic&gt;.txt" in the folder "Help" under
    ''' FileRepository.RootFolder. The size the user gives it is kept.
    ''' </summary>
    Public Class HelpViewer
        Inherits DialogBase

        Public Shared MyWidth As Integer
        Public Shared MyHeight As Integer
        Public Shared mySizeChanged As Boolean

        Public Shared Sub ShowTopic(topic As String)
            ShowTopic(topic, False)
        End Sub

        ''' <summary>With edit, the text can be changed and is saved when the user answers OK.</summary>
        Friend Shared Sub ShowTopic(topic As String, edit As Boolean)
            Dim fn As String = IO.Path.Combine(Helper.FileRepository.RootFolder, "Help", topic & ".txt")
            Dim box As New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox With {.ReadOnly = Not edit}
            If IO.File.Exists(fn) Then
                box.Text = IO.File.ReadAllText(fn)
            ElseIf Not edit Then
                box.Text = String.Format(Helper.SatResourceProxy.ResStr("There is no help on {0} yet"), topic)
            End If
            Using f As New HelpViewer
                f.Text = Helper.SatResourceProxy.ResStr("Help") & ": " & topic
                f.AcceptOnEnter = False
                f.FormBorderStyle = FormBorderStyle.Sizable
                f.Size = If(MyWidth > 0 AndAlso MyHeight > 0, New Size(MyWidth, MyHeight), New Size(600, 480))
                f.Place(box, DockStyle.Fill)
                If edit Then f.AddButtons(DialogResult.OK, DialogResult.Cancel) Else f.AddButtons(DialogResult.OK)
                If f.ShowDialog() = DialogResult.OK AndAlso edit Then
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(fn))
                    IO.File.WriteAllText(fn, box.Text)
                End If
            End Using
        End Sub

        Protected Overrides Sub OnResizeEnd(e As EventArgs)
            MyWidth = Width
            MyHeight = Height
            mySizeChanged = True
            MyBase.OnResizeEnd(e)
        End Sub
    End Class

    ''' <summary>Edits and saves the help topics that HelpViewer shows.</summary>
    Public Class HelpWriter

        Public Shared ReadOnly Property isPermited As Boolean
            Get
                Return UsrMan.Permission.isPermited("pbs.BO.HelpWriter")
            End Get
        End Property

        Public Shared Sub ShowTopic(topic As String)
            HelpViewer.ShowTopic(topic, True)
        End Sub
    End Class

    ''' <summary>Asks for one line of text.</summary>
    Public Class InputDialog
        Inherits DialogBase

        Public ReadOnly txtInput As New ComponentFactory.Krypton.Toolkit.KryptonTextBox

        Public Sub New(prompt As String, defaultValue As String)
            ClientSize = New Size(420, 110)
            txtInput.Text = defaultValue
            Place(txtInput, DockStyle.Top)
            AddLabel(prompt)
            AddButtons(DialogResult.OK, DialogResult.Cancel)
        End Sub
    End Class

    Public Module InputFunctions

        ''' <summary>
        ''' Asks for a line of text; gives it when the user answers OK and the whole text matches
        ''' pattern (case-insensitive), else "" (cancelled or not matching).
        ''' </summary>
        Public Function GetStringMatchRegexCaseInsensitive(pattern As String, defaultValue As String, prompt As String, title As String) As String
            Using f As New InputDialog(prompt, defaultValue)
                If Not String.IsNullOrEmpty(title) Then f.Text = title
                If f.ShowDialog() = DialogResult.OK AndAlso
                    System.Text.RegularExpressions.Regex.IsMatch(f.txtInput.Text, "^(?:" & pattern & ")$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                    Return f.txtInput.Text
                End If
            End Using
            Return String.Empty
        End Function
    End Module

End Namespace
