' Keeps two process-wide folder paths, a default folder and a user folder, loaded once from an XML
' settings file beside the executable or at the web application root. The shared constructor reads
' the file and assigns the values through the property setters, so each loaded path is also passed
' to FileRepository and its directory is created when missing. Setting a property changes only
' memory and FileRepository, so StoreSettings must be called to write the current values back to
' the file.
Imports System.Xml.Linq
Imports pbs.Helper

Public Class FolderProvider
    Private Shared _defaultFolder As String = String.Empty
    Private Shared _userFolder As String = String.Empty

    ''' <summary>
    ''' Runs once, before the first use of any shared member. If reading or parsing fails, the
    ''' current field values are written out, replacing an unreadable file with a well-formed one.
    ''' </summary>
    Shared Sub New()
        Try
            Dim strXml = LoadFromRepository()
            If Not String.IsNullOrEmpty(strXml) Then
                Dim xRoot = XElement.Parse(strXml)
                ' The descendant axis finds the element at any depth, and when the element is
                ' absent, Value yields Nothing.
                DefaultFolder = StrUtilities.DNz(xRoot...<DefaultFolder>.Value, String.Empty)
                UserFolder = StrUtilities.DNz(xRoot...<UserFolder>.Value, String.Empty)
            End If
        Catch ex As Exception
            TextLogger.Log(ex)
            Try
                StoreSettings()
            Catch exx As Exception
                TextLogger.Log(exx.Message)
            End Try
        End Try
    End Sub

    Public Shared Sub StoreSettings()
        Dim xStore = <Folders>
                         <DefaultFolder><%= _defaultFolder %></DefaultFolder>
                         <UserFolder><%= _userFolder %></UserFolder>
                     </Folders>
        Try
            ' The False argument overwrites rather than appends, so a successful write leaves a
            ' single Folders root in the file.
            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.CombinePath(ExePath, "Folders.PhoebusConfig"), xStore.ToString, False)
        Catch ex As Exception
            TextLogger.Log(ex)
        End Try
    End Sub

    Private Shared Function LoadFromRepository() As String
        Try
            Dim p As String = My.Computer.FileSystem.CombinePath(ExePath, "Folders.PhoebusConfig")
            If Not My.Computer.FileSystem.FileExists(p) Then Return String.Empty
            Return My.Computer.FileSystem.ReadAllText(p)
        Catch ex As Exception
            TextLogger.Log(ex)
        End Try
        Return String.Empty
    End Function

    Friend Shared Function ExePath() As String
        ' Without a current HTTP request the process is treated as a desktop application; within a
        ' request, the site's root directory is used.
        If System.Web.HttpContext.Current Is Nothing Then
            Return IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
        End If
        Return System.Web.HttpContext.Current.Server.MapPath("~")
    End Function


    Public Shared Property DefaultFolder As String
        Get
            Return _defaultFolder
        End Get
        Set(value As String)
            value = StrUtilities.Nz(value, String.Empty)
            ' Null becomes empty before the comparison, and only a changed value is propagated.
            ' Assigning empty at startup, when the field is already empty, leaves FileRepository
            ' untouched.
            If Not _defaultFolder.Equals(value) Then
                _defaultFolder = value
                FileRepository.RootFolder = value
                Try
                    If Not String.IsNullOrEmpty(_defaultFolder) Then
                        If Not My.Computer.FileSystem.DirectoryExists(_defaultFolder) Then
                            My.Computer.FileSystem.CreateDirectory(_defaultFolder)
                        End If
                    End If
                Catch ex As Exception
                    ' A failed directory creation is only logged, and the new path stays assigned.
                    TextLogger.Log(ex)
                End Try
            End If
        End Set
    End Property

    Public Shared Property UserFolder As String
        Get
            Return _userFolder
        End Get
        Set(value As String)
            value = StrUtilities.Nz(value, String.Empty)
            If Not _userFolder.Equals(value) Then
                _userFolder = value
                FileRepository.UserFolder = value
                Try
                    If Not String.IsNullOrEmpty(_userFolder) Then
                        If Not My.Computer.FileSystem.DirectoryExists(_userFolder) Then My.Computer.FileSystem.CreateDirectory(_userFolder)
                    End If
                Catch ex As Exception
                    TextLogger.Log(ex.Message)
                End Try
            End If
        End Set
    End Property
End Class
