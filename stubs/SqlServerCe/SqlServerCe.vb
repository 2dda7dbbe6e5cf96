' A small working replacement for SQL Server Compact (System.Data.SqlServerCe), a Windows-only engine that no
' registry serves for this machine. It holds only the members the game calls and hands the SQL to SQLite through
' Mono.Data.Sqlite, so the high scores live in a real SQLite file at the path the connection string names.
Namespace System.Data.SqlServerCe

    Friend Module SqlCePath
        ''' <summary>
        ''' The file named by "Data Source=". Its backslashes become this system's separator, so that it is the
        ''' file System.IO sees under MONO_IOMAP=all ("\My Documents\x.sdf" is "/My Documents/x.sdf").
        ''' </summary>
        Function FromConnectionString(ByVal connectionString As String) As String
            Dim source As Match = Regex.Match(connectionString, "data source\s*=\s*([^;]+)", RegexOptions.IgnoreCase)
            Return source.Groups(1).Value.Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function
    End Module

    Public Class SqlCeEngine
        Private ReadOnly path As String

        Public Sub New(ByVal connectionString As String)
            path = SqlCePath.FromConnectionString(connectionString)
        End Sub

        ''' <summary>
        ''' Makes an empty database file. The device always has its folder, so it is made here when absent.
        ''' </summary>
        Public Sub CreateDatabase()
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            SqliteConnection.CreateFile(path)
        End Sub
    End Class

    Public Class SqlCeConnection
        Friend ReadOnly Connection As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Connection = New SqliteConnection("Data Source=" & SqlCePath.FromConnectionString(connectionString))
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class SqlCeCommand
        Private ReadOnly command As SqliteCommand

        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As SqlCeParameterCollection

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            command = New SqliteCommand(commandText, connection.Connection)
            Parameters = New SqlCeParameterCollection(command)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            command.CommandText = WithIdentity(command.CommandText)
            Return command.ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Return New SqlCeDataReader(command.ExecuteReader())
        End Function

        ''' <summary>
        ''' SQL Server Compact fills an IDENTITY(seed, increment) column that an INSERT leaves out, where SQLite
        ''' would leave it NULL. The seed and increment are read from the table's own CREATE TABLE text, and the
        ''' next value is the largest so far plus the increment, or the seed in an empty table.
        ''' </summary>
        Private Function WithIdentity(ByVal sql As String) As String
            Dim insert As Match = Regex.Match(sql, "^\s*INSERT\s+INTO\s+(\w+)\s*\(([^)]*)\)\s*VALUES\s*\(", RegexOptions.IgnoreCase)
            If Not insert.Success Then Return sql
            Dim table As String = insert.Groups(1).Value
            Dim lookup As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @name COLLATE NOCASE", command.Connection)
            lookup.Parameters.AddWithValue("@name", table)
            Dim identity As Match = Regex.Match(Convert.ToString(lookup.ExecuteScalar()), "[(,]\s*(\w+)\s+\w+\s+IDENTITY\s*\(\s*(-?\d+)\s*,\s*(-?\d+)\s*\)", RegexOptions.IgnoreCase)
            Dim column As String = identity.Groups(1).Value
            If Not identity.Success OrElse Regex.IsMatch(insert.Groups(2).Value, "\b" & column & "\b", RegexOptions.IgnoreCase) Then Return sql
            Dim nextValue As String = String.Format("(SELECT COALESCE(MAX({0}) + {1}, {2}) FROM {3}), ", column, identity.Groups(3).Value, identity.Groups(2).Value, table)
            Return sql.Substring(0, insert.Groups(2).Index) & column & ", " & sql.Substring(insert.Groups(2).Index, insert.Length - insert.Groups(2).Index) & nextValue & sql.Substring(insert.Length)
        End Function
    End Class

    Public Class SqlCeParameterCollection
        Private ReadOnly command As SqliteCommand

        Friend Sub New(ByVal command As SqliteCommand)
            Me.command = command
        End Sub

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            command.Parameters.AddWithValue(parameterName, value)
        End Sub
    End Class

    Public Class SqlCeDataReader
        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return reader(name)
            End Get
        End Property

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

End Namespace
