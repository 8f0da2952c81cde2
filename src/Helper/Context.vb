Namespace Helper.Context
    ''' <summary>The session state shared by the whole program.</summary>
    Public Class pbsContext
        Public Shared Property CurrentUserCode As String = String.Empty
        ''' <summary>
        ''' "***" means no entity is current; DBInfoList.GetDBInfo returns an empty DBInfo for it.
        ''' </summary>
        Public Shared Property CurrentBECode As String = "***"
        Public Shared Property CurrentLDG As String = String.Empty
        Public Shared Property CurrentLanguage As String = "en"
        Public Shared Property DebugMode As Boolean
        Public Shared Property IsServerLayoutMode As Boolean
        Public Shared Property IsNeverLogin As Boolean

        Public Shared ReadOnly Property HostName As String
            Get
                ' HostName and ServerName both read the Server attribute of Connections.Current,
                ' which gives Nothing when the attribute is absent.
                Return Connections.Current.@Server
            End Get
        End Property

        Public Shared ReadOnly Property ServerName As String
            Get
                Return Connections.Current.@Server
            End Get
        End Property

        Public Shared ReadOnly Property SQLDatabase As String
            Get
                ' DBO's Database.DefaultDB reads this value.
                Return Connections.Current.@Database
            End Get
        End Property
    End Class
End Namespace
