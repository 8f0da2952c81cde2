Namespace Helper
    Public Class StrUtilities
        ''' <summary>The file name without its folder ("\" or "/").</summary>
        Public Shared Function FileName(path As String) As String
            ' LastIndexOfAny gives -1 when there is no separator, so +1 starts at 0 and the whole
            ' string comes back. For example, "a/b\c.xls" gives "c.xls".
            Return path.Substring(path.LastIndexOfAny({"\"c, "/"c}) + 1)
        End Function

        ''' <summary>Replaces the characters not allowed in a file name (on any system) by "_".</summary>
        Public Shared Function NormalizeFileName(name As String) As String
            ' Concat treats the string as a sequence of Char, adding the Windows-reserved
            ' characters even where the platform's list is shorter, and repeats are harmless. For
            ' example, "a:b?.txt" gives "a_b_.txt".
            For Each c In IO.Path.GetInvalidFileNameChars().Concat("\/:*?""<>|")
                name = name.Replace(c, "_"c)
            Next
            Return name
        End Function

        Public Shared Function Nz(value As String, defaultValue As String) As String
            ' Only Nothing and "" take the default, and whitespace such as " " is returned as it
            ' is.
            Return If(String.IsNullOrEmpty(value), defaultValue, value)
        End Function

        ''' <summary>As Nz, also for DBNull.</summary>
        Public Shared Function DNz(value As Object, defaultValue As String) As String
            ' The DBNull test is needed because DBNull.Value is not Nothing. A value whose
            ' ToString is empty also falls through Nz to the default, while DNz(0, "x") gives "0".
            If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
            Return Nz(value.ToString(), defaultValue)
        End Function

        Public Shared ReadOnly Property ConvertVNI2Unicode As Boolean
            Get
                Return BO.SettingsProvider.Convert_VNI_To_Unicode
            End Get
        End Property
    End Class

    ''' <summary>Settings read under these names; they are stored by BO.SettingsProvider.</summary>
    Public Class jalratoExtensions
        Public Shared ReadOnly Property UsingUnicode As Boolean
            Get
                Return BO.SettingsProvider.Using_Unicode
            End Get
        End Property

        Public Shared ReadOnly Property InfoListSize As Integer
            Get
                Return BO.SettingsProvider.InfoListSize
            End Get
        End Property
    End Class

    Public Module StringExtensions
        ''' <summary>False for a Nothing receiver.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function MatchesRegExp(s As String, pattern As String, ignoreCase As Boolean) As Boolean
            If s Is Nothing Then Return False
            ' IsMatch is not anchored, so the pattern can match anywhere in s. ".*" accepts any
            ' non-Nothing string, including "".
            Return System.Text.RegularExpressions.Regex.IsMatch(s, pattern, If(ignoreCase, System.Text.RegularExpressions.RegexOptions.IgnoreCase, System.Text.RegularExpressions.RegexOptions.None))
        End Function

        ''' <summary>0 when the text is not an integer.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function ToInteger(s As String) As Integer
            Dim v As Integer
            ' TryParse leaves v at 0 on failure, so "abc", "", Nothing and the out-of-range
            ' "99999999999" all give 0, the same as "0".
            Integer.TryParse(s, v)
            Return v
        End Function

        ''' <summary>The template family: the file name without folder and extension.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function Family(s As String) As String
            ' Both separators are stripped first, then only the last extension is removed. For
            ' example, "x/y\rep.v2.xls" gives "rep.v2".
            Return IO.Path.GetFileNameWithoutExtension(StrUtilities.FileName(s))
        End Function

        ''' <summary>For example 20260131_235959 (safe in a file name).</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function ToDateTimeString(d As Date) As String
            Return d.ToString("yyyyMMdd_HHmmss")
        End Function

        ''' <summary>For example "Tahoma, 8.25pt, Bold".</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function ToText(f As Font) As String
            ' FontStyle is a flags enum, so Bold and Italic together print as "Bold, Italic".
            ' SizeInPoints is formatted with the current culture and may use a comma.
            Return f.Name & ", " & f.SizeInPoints & "pt" & If(f.Style = FontStyle.Regular, String.Empty, ", " & f.Style.ToString())
        End Function
    End Module

    Public Class SmartDate
        Private ReadOnly _date As Date

        Public Sub New(d As Date)
            _date = d
        End Sub

        Public ReadOnly Property Text As String
            Get
                Return _date.ToString("dd-MMM-yyyy")
            End Get
        End Property
    End Class

    Public Class SmartPeriod
        Private ReadOnly _month As Date

        ''' <summary>
        ''' The constructor is private, so CurrentPeriod is the only way to get an instance. The
        ''' whole day is stored, though Text shows only the year and month.
        ''' </summary>
        Private Sub New(d As Date)
            _month = d
        End Sub

        Public Shared ReadOnly Property CurrentPeriod As SmartPeriod
            Get
                Return New SmartPeriod(Today)
            End Get
        End Property

        ''' <summary>yyyy/MM, e.g. 2026/12.</summary>
        Public ReadOnly Property Text As String
            Get
                ' The slash is quoted because an unquoted / is replaced by the current culture's
                ' date separator.
                Return _month.ToString("yyyy'/'MM")
            End Get
        End Property
    End Class

    Public Class pbsAssemblies
        ''' <summary>The program's classes implementing IModuleServices, by full name.</summary>
        Public Shared Function GetModuleInitializers() As Dictionary(Of String, Type)
            ' Only the assembly holding pbsAssemblies is scanned, and interfaces and abstract
            ' classes are left out, so each value is a concrete class.
            Return GetType(pbsAssemblies).Assembly.GetTypes().
                Where(Function(t) t.IsClass AndAlso Not t.IsAbstract AndAlso GetType(SPC.Services.Info.IModuleServices).IsAssignableFrom(t)).
                ToDictionary(Function(t) t.FullName)
        End Function
    End Class
End Namespace

Namespace Helper.Apps
    Public Class AppServerConfig
    End Class
End Namespace

Namespace Helper.Params
End Namespace
