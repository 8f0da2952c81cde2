Namespace Helper.UIServices
    ''' <summary>
    ''' This is the contract for showing messages to the user, and the main Phoebus form implements
    ''' it.
    ''' </summary>
    Public Interface IAlertService
        Sub Alert(pFormatString As String, ParamArray params() As Object)
        Sub QuickAlert(pFormatString As String, ParamArray params() As Object)
        Sub ShowError(ex As Exception)
        Sub Alert(e As pbsCmdArgs)
        Function GetChildAlertable() As IAlertService
    End Interface

    Public Interface IWaitingPanelService
        Sub Done()
        Sub WaitMore(pTitle As String, Msg As String)
    End Interface

    Public Interface IRunURLService
        Sub Run(Args As pbsCmdArgs)
    End Interface

    ''' <summary>
    ''' These interfaces declare no members, so any class can implement one and be registered
    ''' through the matching registrar below.
    ''' </summary>
    Public Interface IConfirmService
    End Interface
    Public Interface IFileUploadService
    End Interface
    Public Interface ITableViewService
    End Interface
    Public Interface IUserInputService
    End Interface
    Public Interface IPrintPreviewService
    End Interface
    Public Interface IOpenFileService
    End Interface
    Public Interface IValueSelectorService
    End Interface

    ''' <summary>Keeps the one registered UI service of type T.</summary>
    Public MustInherit Class UIServiceRegistrar(Of T As Class)
        ''' <summary>
        ''' Each closed type, such as UIServiceRegistrar(Of IAlertService), has its own copy of this
        ''' shared field. Every subclass below therefore keeps a separate slot even though they
        ''' share this base. The slot is Nothing until RegisterUIService is called.
        ''' </summary>
        Private Shared _service As T

        Public Shared Sub RegisterUIService(svc As T)
            ' There is no check here: a later call replaces the earlier service, and passing
            ' Nothing clears the slot.
            _service = svc
        End Sub

        Public Shared ReadOnly Property Service As T
            Get
                Return _service
            End Get
        End Property
    End Class

    Public Class AlertService : Inherits UIServiceRegistrar(Of IAlertService)
        ''' <summary>Shows the error through the registered service; logs it when none is registered.</summary>
        Public Shared Sub ShowError(ex As Exception)
            ' With nothing registered, the error only goes into TextLogger's buffer and reaches
            ' the log file at the next TextLogger.Flush.
            If Service Is Nothing Then TextLogger.Log(ex) Else Service.ShowError(ex)
        End Sub
    End Class

    Public Class RunURLService : Inherits UIServiceRegistrar(Of IRunURLService)
        Public Shared Sub Run(args As pbsCmdArgs)
            ' Unlike AlertService.ShowError there is no fallback, so a service must be registered
            ' before Run is called.
            Service.Run(args)
        End Sub
    End Class

    ''' <summary>
    ''' These subclasses add no members. Each gives its interface a named class whose Service and
    ''' RegisterUIService are reached without writing the generic type.
    ''' </summary>
    Public Class ConfirmService : Inherits UIServiceRegistrar(Of IConfirmService) : End Class
    Public Class FileUploadService : Inherits UIServiceRegistrar(Of IFileUploadService) : End Class
    Public Class TableViewService : Inherits UIServiceRegistrar(Of ITableViewService) : End Class
    Public Class UserInputService : Inherits UIServiceRegistrar(Of IUserInputService) : End Class
    Public Class PrintPreviewService : Inherits UIServiceRegistrar(Of IPrintPreviewService) : End Class
    Public Class OpenFileService : Inherits UIServiceRegistrar(Of IOpenFileService) : End Class
    Public Class ValueSelectorService : Inherits UIServiceRegistrar(Of IValueSelectorService) : End Class
    Public Class WaitingPanelService : Inherits UIServiceRegistrar(Of IWaitingPanelService) : End Class
End Namespace

Namespace Helper.DataServices
    Public Interface ILogService
        ''' <summary>
        ''' Log and LogAsync take the same two argument shapes: a source object with an activity, or
        ''' type, key, message and activity strings. DTB defaults to an empty string.
        ''' </summary>
        Sub LogAsync(source As Object, pActivity As String, Optional DTB As String = "")
        Sub LogAsync(LogType As String, logKey As String, Msg As String, pActivity As String)
        Sub Log(source As Object, pActivity As String, Optional DTB As String = "")
        Sub Log(LogType As String, logKey As String, Msg As String, pActivity As String)
    End Interface

    Public Interface IFileStorageService
    End Interface
    Public Interface IVariablesService
    End Interface
    Public Interface IDBConnectionService
    End Interface
    Public Interface IFormulaService
    End Interface

    ''' <summary>Keeps the one registered data service of type T.</summary>
    Public MustInherit Class DataServiceRegistrar(Of T As Class)
        ''' <summary>
        ''' This is the same per-type shared slot as UIServiceRegistrar, kept apart so that data
        ''' services register through RegisterService rather than RegisterUIService.
        ''' </summary>
        Private Shared _service As T

        Public Shared Sub RegisterService(svc As T)
            _service = svc
        End Sub

        Public Shared ReadOnly Property Service As T
            Get
                Return _service
            End Get
        End Property
    End Class

    Public Class FileStorageService : Inherits DataServiceRegistrar(Of IFileStorageService)
        Public Shared ReadOnly Property NotRegistered As Boolean
            Get
                ' This lets callers test for a missing storage service before touching Service,
                ' which is Nothing until RegisterService runs.
                Return Service Is Nothing
            End Get
        End Property
    End Class

    Public Class LogService : Inherits DataServiceRegistrar(Of ILogService) : End Class
    Public Class VariablesService : Inherits DataServiceRegistrar(Of IVariablesService) : End Class
    Public Class DBConnectionService : Inherits DataServiceRegistrar(Of IDBConnectionService) : End Class
    Public Class FormulaService : Inherits DataServiceRegistrar(Of IFormulaService) : End Class
End Namespace

Namespace Helper.ParserService
    ''' <summary>
    ''' IFormulaService declares no members, so this empty class satisfies it and can be passed to
    ''' FormulaService.RegisterService.
    ''' </summary>
    Public Class PhoebusFormulaService
        Implements DataServices.IFormulaService
    End Class
End Namespace
