' STAND-IN for SQL Server Compact (System.Data.SqlServerCe), whose engine cannot run on this machine.
' Only the members that IdentityVault calls, each handing the real work to SQLite through Mono.Data.Sqlite.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Enum ResultSetOptions
        Scrollable = 2
    End Enum

    Friend Module SqlCeFile
        'The vault file named by the connection string's Data Source; its other keys are not SQLite's
        Friend Function DataSource(ByVal connectionString As String) As String
            For Each strPart As String In connectionString.Split(";"c)
                Dim intPos As Integer = strPart.IndexOf("="c)
                If intPos > 0 AndAlso String.Equals(strPart.Substring(0, intPos).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return IO.Path.GetFullPath(strPart.Substring(intPos + 1).Trim())
                End If
            Next
            Throw New ArgumentException("The connection string names no Data Source.")
        End Function

        Friend Function Open(ByVal strFile As String) As SqliteConnection
            If Not IO.File.Exists(strFile) Then
                ' A missing file raises FileNotFoundException in this stub, whereas SQL Server
                ' Compact raises SqlCeException.
                Throw New IO.FileNotFoundException("The database file cannot be found.", strFile)
            End If
            Dim objConnection As New SqliteConnection("Data Source=" & strFile)
            objConnection.Open()
            Return objConnection
        End Function
    End Module

    Public Class SqlCeEngine
        Implements IDisposable
        Private ReadOnly mstrFile As String

        Public Sub New(ByVal connectionString As String)
            mstrFile = DataSource(connectionString)
        End Sub

        Public Sub CreateDatabase()
            If IO.File.Exists(mstrFile) Then
                ' An existing file raises IOException in this stub, whereas SQL Server Compact's
                ' CreateDatabase raises SqlCeException.
                Throw New IO.IOException("The database file already exists: " & mstrFile)
            End If
            SqliteConnection.CreateFile(mstrFile)
        End Sub

        'The engine keeps no file open between calls, so there is nothing to release
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeConnection
        Private ReadOnly mstrFile As String
        Friend Connection As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            mstrFile = DataSource(connectionString)
        End Sub

        Public Sub Open()
            Connection = SqlCeFile.Open(mstrFile)
        End Sub

        Public Sub Close()
            If Connection IsNot Nothing Then
                Connection.Close()
                Connection = Nothing
            End If
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Friend ReadOnly Values As New Dictionary(Of String, Object)

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values(parameterName) = value
        End Sub
    End Class

    Public Class SqlCeCommand
        Private ReadOnly mstrSQL As String
        Private ReadOnly mobjParameters As New SqlCeParameterCollection

        Public Property Connection As SqlCeConnection

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            mstrSQL = commandText
            Me.Connection = connection
        End Sub

        Public ReadOnly Property Parameters As SqlCeParameterCollection
            Get
                Return mobjParameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Using objCommand As SqliteCommand = CreateCommand()
                Dim intRows As Integer = objCommand.ExecuteNonQuery()
                'SQL Server Compact counts rows for INSERT, UPDATE and DELETE, and answers -1 to anything else
                If Regex.IsMatch(mstrSQL, "^\s*(INSERT|UPDATE|DELETE)\b", RegexOptions.IgnoreCase) Then Return intRows
                Return -1
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using objCommand As SqliteCommand = CreateCommand()
                Return objCommand.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteResultSet(ByVal options As ResultSetOptions) As SqlCeDataReader
            ' The options argument is ignored: this gives a forward-only reader, whereas SQL
            ' Server Compact returns a scrollable SqlCeResultSet.
            Return New SqlCeDataReader(CreateCommand().ExecuteReader())
        End Function

        Private Function CreateCommand() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Connection Is Nothing Then
                Throw New InvalidOperationException("The connection is not open.")
            End If
            Dim objCommand As New SqliteCommand(Translate(mstrSQL), Connection.Connection)
            For Each objPair As KeyValuePair(Of String, Object) In mobjParameters.Values
                objCommand.Parameters.AddWithValue(objPair.Key, objPair.Value)
            Next
            Return objCommand
        End Function

        'Rewrites the two SQL Server Compact forms the program sends that SQLite does not know
        Private Shared Function Translate(ByVal strSQL As String) As String
            strSQL = Regex.Replace(strSQL, "\bint\s+identity\s*\(\s*1\s*,\s*1\s*\)\s+PRIMARY\s+KEY", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            Return Regex.Replace(strSQL, "\bINFORMATION_SCHEMA\.TABLES\b", "(SELECT name COLLATE NOCASE AS TABLE_NAME FROM sqlite_master WHERE type='table')", RegexOptions.IgnoreCase)
        End Function
    End Class

    Public Class SqlCeDataReader
        Private ReadOnly mobjReader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            mobjReader = reader
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return mobjReader.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return mobjReader.Read()
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return mobjReader.GetString(ordinal)
        End Function

        Public Function GetInt32(ByVal ordinal As Integer) As Integer
            Return mobjReader.GetInt32(ordinal)
        End Function

        Public Sub Close()
            mobjReader.Close()
        End Sub
    End Class

End Namespace
