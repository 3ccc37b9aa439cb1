' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), a Windows DLL that can't be had
' here. It keeps the System.Data.OleDb names and members that pictureview2 calls and hands the work
' on to Mono.Data.Sqlite, on the file that the connection string's Data Source names.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend Sqlite As SqliteConnection

        Public Property ConnectionString As String

        Public Sub Open()
            Dim builder As New SqliteConnectionStringBuilder()
            For Each strPart As String In ConnectionString.Split(";"c)
                Dim intEq As Integer = strPart.IndexOf("="c)
                If intEq > 0 AndAlso String.Equals(strPart.Substring(0, intEq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    builder.DataSource = strPart.Substring(intEq + 1).Trim().Replace("\"c, Path.DirectorySeparatorChar)
                End If
            Next
            ' Jet does not create a missing database file, and neither does this. "Default" keeps the
            ' journal mode that the file sets (WAL, from pictureview.sql).
            builder.FailIfMissing = True
            Sqlite = New SqliteConnection(builder.ConnectionString & ";Journal Mode=Default")
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand With {.Connection = Me}
        End Function
    End Class

    Public Class OleDbCommand
        Friend Connection As OleDbConnection

        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Prepare().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Prepare()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Function Prepare() As SqliteCommand
            Dim cmd As SqliteCommand = Connection.Sqlite.CreateCommand()
            cmd.CommandText = ToSqlite(CommandText)
            For Each objValue As Object In Parameters.Values
                cmd.Parameters.Add(New SqliteParameter With {.Value = objValue})
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Jet's LEFT(x,n) and MID(x,s,n) become SQLite's substr(x,1,n) and substr(x,s,n). Text
        ''' between single quotes stays as it is. Jet gives the rows of a SELECT DISTINCT sorted,
        ''' SQLite in the order it meets them: one without ORDER BY gets ORDER BY 1, as the
        ''' program's DISTINCT queries select one column.
        ''' </summary>
        Friend Shared Function ToSqlite(ByVal strSql As String) As String
            Dim strParts() As String = strSql.Split("'"c)
            For intIdx As Integer = 0 To strParts.Length - 1 Step 2
                strParts(intIdx) = Regex.Replace(strParts(intIdx), "\bLEFT\s*\(([^,()]+),", "substr($1,1,", RegexOptions.IgnoreCase)
                strParts(intIdx) = Regex.Replace(strParts(intIdx), "\bMID\s*\(", "substr(", RegexOptions.IgnoreCase)
            Next
            strSql = String.Join("'", strParts)
            If Regex.IsMatch(strSql, "^\s*SELECT\s+DISTINCT\b", RegexOptions.IgnoreCase) AndAlso Not Regex.IsMatch(strSql, "\bORDER\s+BY\b", RegexOptions.IgnoreCase) Then
                strSql &= " ORDER BY 1"
            End If
            Return strSql
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>
        ''' The ? marks are bound by position, as OLE DB binds them; the name is not used.
        ''' </summary>
        Public Sub AddWithValue(ByVal strName As String, ByVal objValue As Object)
            Values.Add(objValue)
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Reader As SqliteDataReader

        Friend Sub New(ByVal p_Reader As SqliteDataReader)
            Reader = p_Reader
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Object
            Get
                Return Reader.GetValue(intIndex)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal strName As String) As Object
            Get
                Return Reader.GetValue(Reader.GetOrdinal(strName))
            End Get
        End Property

        Public Sub Close()
            Reader.Close()
        End Sub
    End Class

End Namespace
