' Stand-in for Csla (CSLA .NET, not available here): the shared application context Phoebus uses (the user
' principal and the three context dictionaries) and the registration of the application-server information.

Namespace Csla

    ''' <summary>A dictionary of context values; a missing key gives Nothing.</summary>
    Public Class ContextDictionary
        Inherits Collections.Specialized.HybridDictionary
    End Class

    Public Class ApplicationContext
        Private Shared _user As System.Security.Principal.IPrincipal

        ''' <summary>The current user: an unauthenticated principal until a login sets one.</summary>
        Public Shared Property User As System.Security.Principal.IPrincipal
            Get
                If _user Is Nothing Then
                    Return New System.Security.Principal.GenericPrincipal(New System.Security.Principal.GenericIdentity(""), New String() {})
                End If
                Return _user
            End Get
            Set(value As System.Security.Principal.IPrincipal)
                _user = value
            End Set
        End Property

        Public Shared ReadOnly Property GlobalContext As New ContextDictionary
        Public Shared ReadOnly Property ClientContext As New ContextDictionary
        Public Shared ReadOnly Property LocalContext As New ContextDictionary
    End Class

End Namespace

Namespace Csla.DataPortalClient

    Public Class AppServerInfoService
        Private Shared _config As Object

        ''' <summary>Keeps the application-server configuration the program registers at start.</summary>
        Public Shared Sub RegisterAppServerInfoService(config As Object)
            _config = config
        End Sub
    End Class

End Namespace
