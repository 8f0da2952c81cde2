Namespace Helper
    ''' <summary>
    ''' The connection list, read from Connections.PhoebusConfig beside the pbs assembly.
    ''' </summary>
    Public Class Connections
        ''' <summary>The code of the entry to use; empty or unknown gives the first entry.</summary>
        Public Shared _forceConnectionCode As String = String.Empty
        Private Shared _entries As List(Of XElement)

        Private Shared Function Entries() As List(Of XElement)
            If _entries Is Nothing Then
                ' CodeBase, not Location: a shadow-copied assembly (test runners) is read from its own folder.
                Dim p As String = IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(Connections).Assembly.CodeBase).LocalPath), "Connections.PhoebusConfig")
                _entries = XElement.Parse(My.Computer.FileSystem.ReadAllText(p))...<Connection>.ToList()
            End If
            Return _entries
        End Function

        Friend Shared Function Current() As XElement
            Dim all = Entries()
            Return If(all.FirstOrDefault(Function(e) String.Equals(e.@Code, _forceConnectionCode, StringComparison.OrdinalIgnoreCase)), all.First())
        End Function

        Public Shared Function GetConnectionList() As List(Of String)
            Return Entries().Select(Function(e) e.@Code).ToList()
        End Function

        Friend Shared Function ConnectionString() As String
            Dim e = Current()
            Return New Npgsql.NpgsqlConnectionStringBuilder With {.Host = e.@Server, .Port = CInt(e.@Port), .Database = e.@Database,
                                                                  .Username = e.@User, .Password = e.@Password}.ConnectionString
        End Function
    End Class

    ''' <summary>Data access on the current connection; values bind to @p0, @p1, ... by position.</summary>
    Public Class ConnectionFactory
        Public Shared Function GetDBConnection(openIt As Boolean) As IDbConnection
            Dim cn As New Npgsql.NpgsqlConnection(Connections.ConnectionString())
            If openIt Then cn.Open()
            Return cn
        End Function

        Private Shared Function NewCommand(cn As IDbConnection, sql As String, values() As Object) As IDbCommand
            Dim cmd = cn.CreateCommand()
            cmd.CommandText = sql
            ' A single Nothing argument arrives as a Nothing array: it is one NULL value.
            If values Is Nothing Then values = {Nothing}
            For i = 0 To values.Length - 1
                Dim p = cmd.CreateParameter()
                p.ParameterName = "p" & i
                p.Value = If(values(i), DBNull.Value)
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        Public Shared Function ExecuteNonQuery(sql As String, ParamArray values() As Object) As Integer
            Using cn = GetDBConnection(True), cmd = NewCommand(cn, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Nothing when there is no row or the value is NULL.</summary>
        Public Shared Function ExecuteScalar(sql As String, ParamArray values() As Object) As Object
            Using cn = GetDBConnection(True), cmd = NewCommand(cn, sql, values)
                Dim v = cmd.ExecuteScalar()
                Return If(IsDBNull(v), Nothing, v)
            End Using
        End Function

        Public Shared Function GetTable(sql As String, ParamArray values() As Object) As DataTable
            Using cn = GetDBConnection(True), cmd = NewCommand(cn, sql, values), rd = cmd.ExecuteReader()
                Dim dt As New DataTable
                dt.Load(rd)
                Return dt
            End Using
        End Function
    End Class
End Namespace

Namespace Helper.ConfigService
    ''' <summary>Key/value settings of the installation, in table pbs_INSTAL.</summary>
    Public Class INSTALRepository
        Public Function DataExists(key As String) As Boolean
            Return ConnectionFactory.ExecuteScalar("SELECT 1 FROM pbs_INSTAL WHERE inst_key = @p0", key) IsNot Nothing
        End Function

        ''' <summary>A missing key gives "", or throws when throwIfMissing is set.</summary>
        Public Function LoadFromRepository(key As String, throwIfMissing As Boolean) As String
            Dim v = ConnectionFactory.ExecuteScalar("SELECT inst_value FROM pbs_INSTAL WHERE inst_key = @p0", key)
            If v Is Nothing AndAlso throwIfMissing Then Throw New ApplicationException(key & " does not exist")
            Return If(v, String.Empty).ToString()
        End Function
    End Class
End Namespace
