' Connects the Phoebus main form and several small helper classes to the shared UI service
' interfaces, so other code can reach alerts, a wait indicator, URL commands and module start-up
' without referring to the form directly. The form implements the alert service by sending every
' message to DisplayMsg or DisplayException, and it registers the UI services once it is first
' shown. WaitingPanelService moves its calls onto the default Phoebus form's UI thread.
' KryptonNavigatorProxy cycles the workspace navigator through a fixed set of layouts kept in
' My.Settings. ModuleInitilizers starts the business modules, and RunURLService passes commands to
' the main form it finds in the CSLA global context.
Imports System.ComponentModel
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Toolkit
Imports pbs.Helper
Imports pbs.BO
Imports Csla
Imports pbs.Helper.UIServices

Partial Public Class Phoebus
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm
    Implements pbs.Helper.UIServices.IAlertService

    ''' <summary>
    ''' Process_Launcher opens the folder in the system's file browser. Any failure, such as a
    ''' missing folder, is only written to the log and never shown to the user.
    ''' </summary>
    Private Sub OpenLogFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLogFolderToolStripMenuItem.Click
        Try
            Dim log_folder As String = FileRepository.GetLogFolder

            UI.Process_Launcher.Process_Start(log_folder)

        Catch ex As Exception
            TextLogger.Log(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Both Alert overloads and QuickAlert end up in the same status display, so a quick alert
    ''' looks no different from a normal one.
    ''' </summary>
    Public Sub Alert(pFormatString As String, ParamArray params() As Object) Implements IAlertService.Alert
        DisplayMsg(pFormatString, params)
    End Sub
    Public Sub QuickAlert(pFormatString As String, ParamArray [params]() As Object) Implements IAlertService.QuickAlert
        DisplayMsg(pFormatString, [params])
    End Sub
    Public Sub ShowError(ex As Exception) Implements IAlertService.ShowError
        DisplayException(ex)
    End Sub
    ''' <summary>
    ''' The text comes from the command arguments and is shown without format arguments.
    ''' </summary>
    Private Sub IAlertServiceAlert(e As pbsCmdArgs) Implements UIServices.IAlertService.Alert
        DisplayMsg(e._AlertText)
    End Sub


    Public Function GetChildAlertable() As UIServices.IAlertService Implements UIServices.IAlertService.GetChildAlertable
    End Function

    ''' <summary>
    ''' Shown is raised only the first time the form is displayed, so services are registered once,
    ''' after the form's handle and controls exist.
    ''' </summary>
    Private Sub Phoebus_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        RegisterUIServices()
    End Sub


End Class
Public Class WaitingPanelService
    Implements IWaitingPanelService
    ''' <summary>
    ''' BeginInvoke queues the call and returns at once, so a worker thread calling Done does not
    ''' wait for the cursor to reset.
    ''' </summary>
    Public Sub Done() Implements IWaitingPanelService.Done
        With Phoebus
            If .InvokeRequired Then
                Call .BeginInvoke(Sub() Call Done())
            Else
                .Cursor = Cursors.Arrow
                .DisplayMsg(".:| Done |:.")
                ' DoEvents lets the cursor change and the message repaint even when the caller
                ' keeps the UI thread busy afterwards.
                System.Windows.Forms.Application.DoEvents()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Invoke blocks until the UI thread has run the update, so the wait cursor and message are in
    ''' place before the caller goes on.
    ''' </summary>
    Public Sub WaitMore(pTitle As String, Msg As String) Implements IWaitingPanelService.WaitMore
        With Phoebus
            If .InvokeRequired Then
                Call .Invoke(Sub() Call WaitMore(pTitle, Msg))
            Else
                .Cursor = Cursors.WaitCursor
                .DisplayMsg($"{pTitle}:{Msg}")
                System.Windows.Forms.Application.DoEvents()
            End If
        End With
    End Sub

End Class
''' <summary>
''' Wraps a KryptonNavigator so its layout can be read and set through three attributed properties,
''' and applies the stored workspace styles.
''' </summary>
Public Class KryptonNavigatorProxy

    Private _navigator As KryptonNavigator

    Public Sub New(ByVal navigator As ComponentFactory.Krypton.Navigator.KryptonNavigator)
        Me._navigator = navigator
    End Sub


    <Category("Visuals"), Description("Overrides for defining bar settings.")>
    Public Property Bar As VisualOrientation
        Get
            Return Me._navigator.Bar.BarOrientation
        End Get
        Set(ByVal value As VisualOrientation)
            Me._navigator.Bar.BarOrientation = value
        End Set
    End Property

    <Category("Visuals"), Description("Overrides for defining bar settings.")>
    Public Property Border As TabBorderStyle
        Get
            Return Me._navigator.Bar.TabBorderStyle
        End Get
        Set(ByVal value As TabBorderStyle)
            Me._navigator.Bar.TabBorderStyle = value
        End Set
    End Property

    <Category("Visuals"), Description("Display mode of the control instance."),
     DefaultValue(GetType(NavigatorMode), "Bar - CheckButton - Group - Outside")>
    Public Property NavigatorMode As NavigatorMode
        Get
            Return Me._navigator.NavigatorMode
        End Get
        Set(ByVal value As NavigatorMode)
            Me._navigator.NavigatorMode = value
        End Set
    End Property

    ''' <summary>
    ''' Adds one to the stored style. SetNavigatorStyle wraps it, so repeated calls step through
    ''' every option in turn.
    ''' </summary>
    Friend Shared Sub SetNextWorkSpaceStyle(navigator As KryptonNavigator)
        Dim proxy = New KryptonNavigatorProxy(navigator)

        proxy.SetNavigatorStyle(My.Settings.NavigatorStyle + 1)
    End Sub
    Friend Shared Sub SetWorkSpaceStyle(navigator As KryptonNavigator)
        Dim proxy = New KryptonNavigatorProxy(navigator)

        proxy.SetNavigatorStyle(My.Settings.NavigatorStyle)
    End Sub

    ''' <summary>
    ''' Each call resets the image mapping and tab border before choosing the mode, so settings from
    ''' the previous style do not carry over.
    ''' </summary>
    Private Sub SetNavigatorStyle(StyleSelection As NavigatorStyleOption)
        ' Keeps the value in range. If the enum has N values and N is passed, N Mod N gives 0.
        StyleSelection = StyleSelection Mod [Enum].GetValues(GetType(NavigatorStyleOption)).Length

        Me._navigator.Bar.BarMapImage = MapKryptonPageImage.None
        Me._navigator.Bar.TabBorderStyle = TabBorderStyle.SlantEqualFar
        ' The wrapped value is saved so the next call to SetNextWorkSpaceStyle starts from this
        ' style.
        My.Settings.NavigatorStyle = StyleSelection
        Select Case StyleSelection
            Case NavigatorStyleOption.Hide
                Me._navigator.NavigatorMode = NavigatorMode.Group
            Case NavigatorStyleOption.SmallBelow
                Me._navigator.NavigatorMode = NavigatorMode.BarTabGroup
                Me._navigator.Bar.BarOrientation = VisualOrientation.Bottom
            Case NavigatorStyleOption.SmallRight
                Me._navigator.NavigatorMode = NavigatorMode.BarTabGroup
                Me._navigator.Bar.BarOrientation = VisualOrientation.Right
            Case NavigatorStyleOption.SmallTop
                Me._navigator.NavigatorMode = NavigatorMode.BarTabGroup
                Me._navigator.Bar.BarOrientation = VisualOrientation.Top
            ' Any value not matched above gets an inside check-button bar at the bottom.
            Case Else
                Me._navigator.NavigatorMode = NavigatorMode.BarCheckButtonGroupInside
                Me._navigator.Bar.BarOrientation = VisualOrientation.Bottom
        End Select
    End Sub
End Class
Class ModuleInitilizers
    Shared Sub Initialize()
        pbs.BO.HR.ModuleInitializer.Register()
        SPC.Cache.SharedMemory.ModuleRegister.Register()
        pbs.BO.PFAModuleInitializer.Register()
        pbs.BO.PBOModuleInitializer.Register()
        pbs.UsrMan.ModuleInitializer.Register()
    End Sub
    ''' <summary>
    ''' Registers the application server configuration first, then creates one instance of each
    ''' discovered module initializer type.
    ''' </summary>
    Shared Sub Register()
        DataPortalClient.AppServerInfoService.RegisterAppServerInfoService(New Apps.AppServerConfig)

        Try
            Dim initializerTypes = pbsAssemblies.GetModuleInitializers.Values
            For Each tp In initializerTypes
                ' Each type has its own Try, so one failing initializer is reported and the rest
                ' still run.
                Try
                    ' TryCast gives Nothing for types that do not implement IModuleServices, and
                    ' the ?. call then skips them.
                    Dim moduleServices = TryCast(Activator.CreateInstance(tp), SPC.Services.Info.IModuleServices)
                    moduleServices?.AddModuleServices()
                Catch ex As Exception
                    pbs.Helper.UIServices.AlertService.ShowError(ex)
                End Try
            Next
        Catch ex As Exception
            pbs.Helper.UIServices.AlertService.ShowError(ex)
        End Try
    End Sub
End Class

Public Class RunURLService
    Implements UIServices.IRunURLService
    Public Sub Run(Args As pbsCmdArgs) Implements UIServices.IRunURLService.Run
        ' If the global context holds no Phoebus form under this key, the command is silently
        ' ignored.
        Dim PhoebusMainForm = TryCast(Csla.ApplicationContext.GlobalContext("_PhoebusMainForm_"), Phoebus)
        ' The first shortcut segment is taken as the command name, and the full arguments are
        ' passed with it.
        PhoebusMainForm?.LaunchCmd(Args.GetShortCutSegment(0), Args, Nothing)
    End Sub
End Class
