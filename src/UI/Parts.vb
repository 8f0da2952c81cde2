Namespace UI

    ''' <summary>The window that hosts parts (the main window, or a PartHostingForm).</summary>
    Public Interface IPartHost
        ''' <summary>
        ''' UIPart.Close calls this with the part itself; PartHostingForm closes its whole window
        ''' whatever part is passed.
        ''' </summary>
        Sub PartClose(part As UIPart)
        ''' <summary>
        ''' PartHostingForm implements these three update calls as empty methods, so they only have
        ''' an effect when the main window is the host.
        ''' </summary>
        Sub Update_User_Defined_Forms()
        Sub Update_DDB_TreeNode()
        Sub Update_WF_Nodes()
    End Interface

    ''' <summary>
    ''' Base of every part the workspace hosts in a tab or a window of its own. The id is the page
    ''' name the shell looks the part up by.
    ''' </summary>
    Public Class UIPart
        Inherits UserControl

        Public _callingArg As Helper.pbsCmdArgs
        Public _manualRefreshWhenTooMuchData As Boolean

        ''' <summary>
        ''' Set by WireUpTo and cleared by UnWire; while it is Nothing, Close does nothing.
        ''' </summary>
        Private _host As IPartHost
        Private ReadOnly _id As String
        Private ReadOnly _title As String
        Private ReadOnly _key As String
        ' The English text of each label, the vocabulary key its translation is stored under.
        Private ReadOnly _labelKeys As New Dictionary(Of Label, String)

        Protected Sub New()
            ' With all three Nothing, the id falls back to the runtime type name, the title to
            ' that id and the key stays Nothing, so a subclass X built this way gets the id, Name
            ' and title "X".
            Me.New(Nothing, Nothing, Nothing)
        End Sub

        Protected Sub New(id As String, title As String, key As String)
            _id = If(id, Me.GetType().Name)
            _title = If(title, _id)
            _key = key
            ' The control's Name is the id, so the part can be found by that name among its
            ' parent's controls.
            Name = _id
        End Sub

        Public Function GetIdValue() As Object
            Return _id
        End Function

        Public Overridable ReadOnly Property PartTitle As String
            Get
                ' The title is translated on every read, so a language change shows the next time
                ' the title is read.
                Return Helper.SatResourceProxy.ResStr(_title)
            End Get
        End Property

        Public Overridable ReadOnly Property Image As System.Drawing.Image
            Get
                Return Nothing
            End Get
        End Property

        Public Overridable ReadOnly Property SecurityKey As String
            Get
                Return _key
            End Get
        End Property

        Public ReadOnly Property isPermited As Boolean
            Get
                ' This goes through the overridable SecurityKey, so a subclass that overrides the
                ' key also changes this check.
                Return UsrMan.Permission.isPermited(SecurityKey)
            End Get
        End Property

        Public Sub WireUpTo(host As IPartHost)
            _host = host
        End Sub

        Public Sub UnWire()
            _host = Nothing
        End Sub

        Public Overridable Sub RefreshUIPart()
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            ' Localizing before the base OnLoad raises Load means Load handlers already see the
            ' translated texts.
            LocalizeUIPart()
            MyBase.OnLoad(e)
        End Sub

        Public Overridable Sub LocalizeUIPart()
            ' Labels are recorded before Localize changes their text, so the stored key is the
            ' untranslated text.
            RememberLabels()
            Localization.Localize(Me)
        End Sub

        Public Overridable Sub LaunchPartCommand(action As String)
        End Sub

        Public Overridable Sub KeyDownHandler(sender As Object, e As KeyEventArgs)
        End Sub

        Public Sub Close()
            If _host IsNot Nothing Then _host.PartClose(Me)
        End Sub

        Public Sub WireLabelLocalizator()
            ' Removing first keeps repeated calls from attaching LabelClick twice; removing a
            ' handler that is not attached does nothing.
            For Each lbl In RememberLabels()
                RemoveHandler lbl.Click, AddressOf LabelClick
                AddHandler lbl.Click, AddressOf LabelClick
            Next
        End Sub

        Public Sub UnWireLabelLocalizator()
            For Each lbl In RememberLabels()
                RemoveHandler lbl.Click, AddressOf LabelClick
            Next
        End Sub

        Private Function RememberLabels() As List(Of Label)
            Dim lst As New List(Of Label)
            ' An explicit stack walks the whole control tree depth-first, so labels inside panels
            ' and other containers are found too, including Label subclasses.
            Dim todo As New Stack(Of Control)(New Control() {Me})
            While todo.Count > 0
                For Each c As Control In todo.Pop.Controls
                    todo.Push(c)
                    If TypeOf c Is Label Then lst.Add(c)
                Next
            End While
            For Each lbl In lst
                ' Only the first text seen is kept: later calls, made after Localize has
                ' translated the label, do not overwrite the key.
                If Not _labelKeys.ContainsKey(lbl) Then _labelKeys(lbl) = lbl.Text
            Next
            Return lst
        End Function

        ''' <summary>In debug mode, asks the translation of the clicked label and stores it in the vocabulary.</summary>
        Private Sub LabelClick(sender As Object, e As EventArgs)
            ' Outside debug mode a click on a wired label does nothing.
            If Not Helper.Context.pbsContext.DebugMode Then Exit Sub
            Guard(Sub()
                      Dim lbl As Label = sender
                      ' The label was recorded when WireLabelLocalizator wired it, so its key is
                      ' in the dictionary.
                      Dim key As String = _labelKeys(lbl)
                      ' The prompt is the key and the title the current language; ".*" accepts any
                      ' single line, so an empty result means the user cancelled or cleared the
                      ' box.
                      Dim txt As String = GetStringMatchRegexCaseInsensitive(".*", lbl.Text, key, Helper.Context.pbsContext.CurrentLanguage)
                      If String.IsNullOrEmpty(txt) Then Exit Sub
                      BO.PS.VOCAs.SetText(key, Helper.Context.pbsContext.CurrentLanguage, txt)
                      ' Re-localizing the label applies the text just stored, so it shows the new
                      ' translation at once.
                      Localization.Localize(lbl)
                  End Sub)
        End Sub

        ''' <summary>Runs a user action, showing its error instead of letting it escape.</summary>
        Protected Sub Guard(act As Action)
            Try
                act()
            Catch ex As Exception
                ' Any error from the action is shown in the error box instead of escaping the
                ' event handler.
                ConfirmDialog.ShowError(ex)
            End Try
        End Sub

        Protected Function AddGrid(isReadOnly As Boolean) As DataGridView
            Dim g As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = isReadOnly, .AllowUserToAddRows = False,
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
            Controls.Add(g)
            ' WinForms lays out docked controls from the back of the z-order to the front, so
            ' bringing the Fill grid to the front lets it take only what the edge controls leave.
            g.BringToFront()
            Return g
        End Function

        Protected Function AddButton(text As String, click As Action) As Button
            Dim b As New Button With {.Text = text, .Dock = DockStyle.Bottom}
            ' The click runs through Guard, so a failing action shows its error.
            AddHandler b.Click, Sub() Guard(click)
            Controls.Add(b)
            Return b
        End Function

        Protected Function AddLabel(name As String, dock As DockStyle) As Label
            Dim l As New Label With {.Name = name, .Dock = dock, .AutoSize = False, .Height = 28}
            Controls.Add(l)
            ' Each label is brought to the front, so calling order decides where it lands: one
            ' added later is laid out after the controls already there.
            l.BringToFront()
            Return l
        End Function
    End Class

    ''' <summary>Parts that open only in a window of their own.</summary>
    Public Class AnalyserUI
        Inherits UIPart
    End Class

    ''' <summary>A window hosting one part; it is the part's host while the part is there.</summary>
    Public Class PartHostingForm
        Inherits Form
        Implements IPartHost

        Public Shared Sub ShowPartForm(part As UIPart, modal As Boolean, action As String, closingHandler As FormClosingEventHandler, owner As Form)
            ' KeyPreview lets the form's KeyDown see keys before the focused control, and they are
            ' passed on to the part's KeyDownHandler.
            Dim f As New PartHostingForm With {.Text = part.PartTitle, .Size = New Size(800, 600), .KeyPreview = True}
            part.Dock = DockStyle.Fill
            f.Controls.Add(part)
            ' The form becomes the part's host, so the part's Close closes this window.
            part.WireUpTo(f)
            AddHandler f.KeyDown, AddressOf part.KeyDownHandler
            ' The host is cleared once the form is closed, so a later Close call on the part does
            ' nothing.
            AddHandler f.FormClosed, Sub() part.UnWire()
            If closingHandler IsNot Nothing Then AddHandler f.FormClosing, closingHandler
            ' The action runs on Shown, after the part has loaded and the window is visible.
            If Not String.IsNullOrEmpty(action) Then AddHandler f.Shown, Sub() part.LaunchPartCommand(action)
            If modal Then
                f.ShowDialog(owner)
                ' A modal form must be disposed after ShowDialog returns; one shown with Show is
                ' disposed by WinForms when it closes.
                f.Dispose()
            Else
                f.Show(owner)
            End If
        End Sub

        Public Sub PartClose(part As UIPart) Implements IPartHost.PartClose
            Close()
        End Sub

        Public Sub Update_User_Defined_Forms() Implements IPartHost.Update_User_Defined_Forms
        End Sub

        Public Sub Update_DDB_TreeNode() Implements IPartHost.Update_DDB_TreeNode
        End Sub

        Public Sub Update_WF_Nodes() Implements IPartHost.Update_WF_Nodes
        End Sub
    End Class

    Public Class UIPartFactory
        ''' <summary>A new part for each shortcut the shell launches; Nothing for any other.</summary>
        Public Shared Function GetPart(shortCut As String, args As Helper.pbsCmdArgs) As UIPart
            ' With no args the id is "", which the cases below pass on as it is, except WFTQ.
            Dim id As String = If(args Is Nothing, "", args.ID)
            Select Case shortCut
                Case "CD_EXE" : Return New CDUI()
                Case "CB" : Return New CBUI()
                Case "CP" : Return New CPUI()
                Case "VOCA" : Return New VOCAUI()
                Case "DDB" : Return New Gadget.DDBUI(id)
                Case "FORM" : Return New PBFUI(id)
                ' A WFTQ launch with no id opens the pending ("PEN") queue.
                Case "WFTQ" : Return New WFTQUI(If(String.IsNullOrEmpty(id), "PEN", id))
                Case "WFPENDING" : Return New WFTQUI("PEN")
                Case "WFDONE" : Return New WFTQUI("DONE")
                Case "WFALL" : Return New WFTQUI("ALL")
            End Select
            ' Any other shortcut starting with "WFTQ." opens the queue named by the rest, so
            ' "WFTQ.DONE" gives WFTQUI("DONE"); the match is case-sensitive.
            If shortCut IsNot Nothing AndAlso shortCut.StartsWith("WFTQ.") Then Return New WFTQUI(shortCut.Substring(5))
            Return Nothing
        End Function
    End Class

    ' The three module factories below are asked before UIPartFactory. This program holds no
    ' real-estate (RE), fixed-asset (FA) or human-resource (HR) parts, so they give Nothing.
    Public Class REUIPartFactory
        ''' <summary>
        ''' Always Nothing, so the shell falls through to the next factory.
        ''' </summary>
        Public Shared Function GetPart(shortCut As String, args As Helper.pbsCmdArgs) As UIPart
            Return Nothing
        End Function
    End Class

    Public Class FAUIPartFactory
        Public Shared Function GetPart(shortCut As String, args As Helper.pbsCmdArgs) As UIPart
            Return Nothing
        End Function
    End Class

    Public Class HRUIPartFactory
        Public Shared Function GetPart(shortCut As String, args As Helper.pbsCmdArgs) As UIPart
            Return Nothing
        End Function
    End Class

End Namespace
