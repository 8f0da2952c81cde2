Namespace Helper
    ''' <summary>The arguments of a command: the shortcut, the id and how to show the part.</summary>
    Public Class pbsCmdArgs
        Public _shortCut As String
        Public _ID As String
        Public _window As String
        Public _entity As String
        Public _RelatedData As Object
        Public _AlertText As String
        Public _BO As Object

        Public Sub New()
        End Sub

        Public Sub New(shortCut As String)
            _shortCut = shortCut
        End Sub

        Public Sub New(shortCut As String, id As String)
            _shortCut = shortCut
            _ID = id
        End Sub

        Public ReadOnly Property ShortCut As String
            Get
                Return _shortCut
            End Get
        End Property

        Public ReadOnly Property ID As String
            Get
                Return _ID
            End Get
        End Property

        Public ReadOnly Property BO As Object
            Get
                Return _BO
            End Get
        End Property

        ''' <summary>True when _window asks for a dialog (dialog, 2) or a popup (popup, 1).</summary>
        Public ReadOnly Property ShowInSeperateWindow As Boolean
            Get
                Return _window.MatchesRegExp("dialog|2|popup|1", True)
            End Get
        End Property

        ''' <summary>True when the shortcut is a module code (switches the navigator).</summary>
        Public ReadOnly Property IsCallingModule As Boolean
            Get
                Return _shortCut.MatchesRegExp("^(LA|SO|PO|IC|FA|RE|CM|WF|HR|CS|AM|PS)$", True)
            End Get
        End Property

        ''' <summary>The index-th part of the shortcut split on "/": "DDB/HOME" gives "DDB" for 0.</summary>
        Public Function GetShortCutSegment(index As Integer) As String
            Return _shortCut.Split("/"c)(index)
        End Function
    End Class
End Namespace
