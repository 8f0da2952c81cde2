Namespace Helper
    ''' <summary>Buffers log lines; Flush appends them to the day's file in the log folder.</summary>
    Public Class TextLogger
        ''' <summary>
        ''' Holds the lines not yet written. It also serves as the lock, so Log and Flush on
        ''' different threads never add to the list and clear it at the same time.
        ''' </summary>
        Private Shared ReadOnly _lines As New List(Of String)

        Public Shared Sub Log(ex As Exception)
            Dim msg As String = String.Empty
            ' Dump builds the text from each exception in the InnerException chain, outermost
            ' first, and then adds the outer stack trace. Passing no args below keeps any braces
            ' in that text literal.
            Extensions.Exceptions.Dump(ex, msg)
            Log(msg)
        End Sub

        ''' <summary>Without arguments the text is written as it is (braces need no escaping).</summary>
        Public Shared Sub Log(msg As String, ParamArray args As Object())
            ' Formatting only happens when args are given, so Log("a {0}") stores "a {0}" instead
            ' of throwing a FormatException.
            Dim text As String = If(args Is Nothing OrElse args.Length = 0, msg, String.Format(msg, args))
            SyncLock _lines
                _lines.Add(Now.ToString("yyyy-MM-dd HH:mm:ss ") & text)
            End SyncLock
        End Sub

        Public Shared Sub Flush()
            SyncLock _lines
                If _lines.Count = 0 Then Return
                ' The file name uses Today at the time of the flush, so lines buffered before
                ' midnight land in the next day's file. If the append throws, Clear is skipped and
                ' the lines wait for the next Flush.
                IO.File.AppendAllLines(IO.Path.Combine(FileRepository.GetLogFolder(), "Phoebus_" & Today.ToString("yyyyMMdd") & ".log"), _lines)
                _lines.Clear()
            End SyncLock
        End Sub
    End Class

    Public Class FileRepository
        Private Shared _rootFolder As String = String.Empty

        ''' <summary>Empty gives LocalApplicationData/Phoebus.</summary>
        Public Shared Property RootFolder As String
            Get
                ' The default is computed on each read, so assigning an empty string or Nothing
                ' returns to it.
                If String.IsNullOrEmpty(_rootFolder) Then Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Phoebus")
                Return _rootFolder
            End Get
            Set(value As String)
                _rootFolder = value
            End Set
        End Property

        Public Shared Property UserFolder As String = String.Empty

        ''' <summary>RootFolder/Logs, created on demand.</summary>
        Public Shared Function GetLogFolder() As String
            Dim p As String = IO.Path.Combine(RootFolder, "Logs")
            ' CreateDirectory does nothing when the folder already exists, so Flush can call this
            ' every time.
            IO.Directory.CreateDirectory(p)
            Return p
        End Function
    End Class

    Public Class ExceptionThower
        Public Shared Sub BusinessRuleStop(msg As String)
            Throw New ApplicationException(msg)
        End Sub
    End Class
End Namespace

Namespace Helper.Extensions
    Public Module Exceptions
        ''' <summary>Sets msg to the message of ex and of its inner exceptions, then the stack.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub Dump(ex As Exception, ByRef msg As String)
            Dim sb As New System.Text.StringBuilder
            Dim e As Exception = ex
            Do While e IsNot Nothing
                sb.AppendLine(e.GetType().FullName & ": " & e.Message)
                e = e.InnerException
            Loop
            ' Only the outermost stack trace is added, not the inner ones. ex must not be Nothing,
            ' because StackTrace is read from it directly.
            sb.Append(ex.StackTrace)
            msg = sb.ToString()
        End Sub
    End Module
End Namespace
