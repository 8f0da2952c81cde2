' Stand-in for the maker's SPC library (not available here): the service container, the service interfaces,
' the shared-memory module registration, the resource lister, and the SPC namespaces Phoebus imports.

Namespace SPC

    ''' <summary>One service instance per service type.</summary>
    Public Class ServicesContainer
        Private Shared ReadOnly _services As New Dictionary(Of Type, Object)

        Public Shared Sub Register(Of T)(instance As T)
            SyncLock _services
                _services(GetType(T)) = instance
            End SyncLock
        End Sub

        ''' <summary>The instance registered for T, or Nothing.</summary>
        Public Shared Function Resolve(Of T)() As T
            SyncLock _services
                Dim found As Object = Nothing
                Return If(_services.TryGetValue(GetType(T), found), DirectCast(found, T), Nothing)
            End SyncLock
        End Function
    End Class

End Namespace

Namespace SPC.Services.UI
    Public Interface IFileActions
    End Interface
End Namespace

Namespace SPC.Services.Info
    ''' <summary>A module's initializer: adds the module's services when the program starts.</summary>
    Public Interface IModuleServices
        Sub AddModuleServices()
    End Interface
End Namespace

Namespace SPC.Cache.SharedMemory
    Public Class ModuleRegister
        ''' <summary>The maker's shared-memory cache registers its module here; this stand-in keeps no
        ''' shared-memory cache, so there is nothing to register.</summary>
        Public Shared Sub Register()
        End Sub
    End Class
End Namespace

Namespace SPC.Localizator

    ''' <summary>Lists the program's own resources (pbs.Resources, the resources of My.Resources).</summary>
    Public Class ResourcesProxy
        Private Const ResourceName As String = "pbs.Resources"

        ''' <summary>The names of the image resources, sorted.</summary>
        Public Shared Function GetImageList() As List(Of String)
            Return (From e In Entries() Where TypeOf e.Value Is Image OrElse TypeOf e.Value Is Icon
                    Select Name = CStr(e.Key) Order By Name).ToList()
        End Function

        ''' <summary>An XML text listing the string resources: &lt;TextList&gt;&lt;Text Name="..."&gt;value&lt;/Text&gt;...</summary>
        Public Shared Function GetTextList() As String
            Return New XElement("TextList",
                From e In Entries() Where TypeOf e.Value Is String Order By CStr(e.Key)
                Select New XElement("Text", New XAttribute("Name", e.Key), e.Value)).ToString()
        End Function

        ''' <summary>The entries of pbs.Resources, from the entry assembly or (under a test host) the loaded
        ''' assembly that holds them; none when no such assembly is loaded.</summary>
        Private Shared Function Entries() As List(Of Collections.DictionaryEntry)
            Dim candidates = {Reflection.Assembly.GetEntryAssembly()}.Concat(AppDomain.CurrentDomain.GetAssemblies())
            Dim asm = candidates.FirstOrDefault(Function(a) a IsNot Nothing AndAlso Not a.IsDynamic AndAlso
                                                    a.GetManifestResourceNames().Contains(ResourceName & ".resources"))
            Dim list As New List(Of Collections.DictionaryEntry)
            If asm Is Nothing Then Return list
            Dim rm As New Resources.ResourceManager(ResourceName, asm)
            For Each e As Collections.DictionaryEntry In rm.GetResourceSet(Globalization.CultureInfo.InvariantCulture, True, True)
                list.Add(e)
            Next
            Return list
        End Function
    End Class

End Namespace

' Namespaces Phoebus imports but uses nothing from: each needs one public type.
Namespace SPC.Helper
    Public Class SPCHelperPlaceholder
    End Class
End Namespace

Namespace SPC.Helper.Generic
    Public Class SPCHelperGenericPlaceholder
    End Class
End Namespace

Namespace SPC.Helper.FunctionCustomException
    Public Class SPCFunctionCustomExceptionPlaceholder
    End Class
End Namespace

Namespace SPC.Context
    Public Class SPCContextPlaceholder
    End Class
End Namespace
