' The WinForms implementations that Phoebus.RegisterUIServices registers; nothing calls members on
' their (empty) interfaces yet. ConfirmDialog (Dialogs.vb) is the confirm service.
Namespace UI

    Public Class WinFormFileUploader35
        Implements Helper.UIServices.IFileUploadService
    End Class

    Public Class PreviewGrid
        Implements Helper.UIServices.ITableViewService
    End Class

    Public Class WinFormUserInput35
        Implements Helper.UIServices.IUserInputService
    End Class

    Public Class PrintPreviewService
        Implements Helper.UIServices.IPrintPreviewService
    End Class

    Public Class OpenUrlService35
        Implements Helper.UIServices.IOpenFileService
    End Class

    Public Class ValueSelectorUIService35
        Implements Helper.UIServices.IValueSelectorService
    End Class

End Namespace

Namespace UI.Services

    Public Class FileActions
        Implements SPC.Services.UI.IFileActions
    End Class

End Namespace
