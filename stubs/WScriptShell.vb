' Stand-in for the COM object WScript.Shell (not available here): found by CreateObject("WScript.Shell") through
' its ProgId; gives the desktop folder, expands %VAR% variables and writes shortcut files (as plain text lines).

Namespace WScript

    <System.Runtime.InteropServices.ProgId("WScript.Shell")>
    Public Class Shell
        Public Sub New()
        End Sub

        ''' <summary>"Desktop" gives the desktop folder (the XDG desktop directory or ~/Desktop), created if missing.</summary>
        Public Function SpecialFolders(name As String) As String
            If Not String.Equals(name, "Desktop", StringComparison.OrdinalIgnoreCase) Then Return ""
            Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            If folder = "" Then
                folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Desktop")
            End If
            IO.Directory.CreateDirectory(folder)
            Return folder
        End Function

        Public Function ExpandEnvironmentStrings(text As String) As String
            Return Environment.ExpandEnvironmentVariables(text)
        End Function

        Public Function CreateShortcut(path As String) As Shortcut
            Return New Shortcut(path)
        End Function
    End Class

    ''' <summary>A shortcut file; Save writes its settings as "Name=value" lines.</summary>
    Public Class Shortcut
        Private ReadOnly _path As String

        Public Sub New(path As String)
            ' The callers build Windows paths; use this system's separator.
            _path = path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Sub

        Public Property TargetPath As String = ""
        Public Property WorkingDirectory As String = ""
        Public Property WindowStyle As Integer = 1
        Public Property IconLocation As String = ""

        Public Sub Save()
            IO.File.WriteAllLines(_path, {"TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory,
                                          "WindowStyle=" & WindowStyle, "IconLocation=" & IconLocation})
        End Sub
    End Class

End Namespace
