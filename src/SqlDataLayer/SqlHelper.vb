Imports System.Configuration
Imports System.Data
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Cylaza.Mediware.CAS.SqlDataLayer

    ''' <summary>
    ''' Runs parameterised SQL against the SQLite database named by the DatabasePath setting
    ''' ("~/" is the application folder). A missing database is created from schema.sql and
    ''' seed.sql in the database's folder. Parameters are given in order as @p0, @p1, ...
    ''' </summary>
    Public NotInheritable Class SqlHelper

        ''' <summary>
        ''' This lock is shared by every thread in the process, so only one thread at a time can
        ''' check for and build the database file.
        ''' </summary>
        Private Shared ReadOnly createLock As New Object

        ''' <summary>
        ''' The constructor is private because every member is Shared.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' A setting that starts with "~/" is joined to the application's base folder. Any other
        ''' relative setting is resolved by GetFullPath against the current directory.
        ''' </summary>
        Public Shared Function DatabasePath() As String
            Dim setting As String = ConfigurationManager.AppSettings("DatabasePath")
            If setting.StartsWith("~/") Then
                setting = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, setting.Substring(2))
            End If
            Return Path.GetFullPath(setting)
        End Function

        ''' <summary>
        ''' Every call checks for the file before opening it, so deleting the file makes the next
        ''' call rebuild the seeded database. The caller owns the open connection and must dispose
        ''' it.
        ''' </summary>
        Public Shared Function OpenConnection() As SqliteConnection
            Dim file As String = DatabasePath()
            SyncLock createLock
                ' A thread that arrives while another is building waits here and then finds the
                ' file, so it never opens a half-made database.
                If Not IO.File.Exists(file) Then CreateDatabase(file)
            End SyncLock
            Dim connection As New SqliteConnection("Data Source=" & file & ";Version=3;")
            connection.Open()
            Return connection
        End Function

        Private Shared Sub CreateDatabase(ByVal file As String)
            Dim folder As String = Path.GetDirectoryName(file)
            ' The database is built under a .new name and moved at the end, so the real path only
            ' ever holds a finished database.
            Dim building As String = file & ".new"
            ' This clears any leftover from an earlier build that failed part way. File.Delete
            ' does nothing when the file is absent.
            IO.File.Delete(building)
            Using connection As New SqliteConnection("Data Source=" & building & ";Version=3;")
                connection.Open()
                ' The schema runs before the seed, because the seed rows need the tables. Both
                ' scripts are read from the database file's own folder.
                For Each script As String In {"schema.sql", "seed.sql"}
                    Using command As New SqliteCommand(IO.File.ReadAllText(Path.Combine(folder, script)), connection)
                        command.ExecuteNonQuery()
                    End Using
                Next
            End Using
            ' The Using block above has already closed the connection, so the file is free to
            ' move.
            IO.File.Move(building, file)
        End Sub

        ''' <summary>The yyyy-MM-dd text that date columns hold.</summary>
        Public Shared Function ToSqlDate(ByVal value As Date) As String
            ' Invariant culture keeps the digits and dashes fixed whatever the thread's culture.
            ' The fixed-width form compares as text in date order, so 14 May 1980 gives
            ' "1980-05-14".
            Return value.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Function CreateCommand(ByVal connection As SqliteConnection, ByVal sql As String, ByVal values() As Object) As SqliteCommand
            Dim command As New SqliteCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                ' Position i becomes @pi, so one name can appear several times in the SQL with a
                ' single value. Nothing binds as DBNull, which is SQL NULL.
                command.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Return command
        End Function

        Public Shared Function ExecuteDataTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim table As New DataTable
            ' The connection and command are disposed when the fill ends, but the filled table
            ' lives on without them.
            Using connection As SqliteConnection = OpenConnection(), command As SqliteCommand = CreateCommand(connection, sql, values)
                Using adapter As New SqliteDataAdapter(command)
                    adapter.Fill(table)
                End Using
            End Using
            Return table
        End Function

        Public Shared Function ExecuteScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using connection As SqliteConnection = OpenConnection(), command As SqliteCommand = CreateCommand(connection, sql, values)
                ' This returns the first column of the first row, or Nothing when the query gives
                ' no rows.
                Return command.ExecuteScalar()
            End Using
        End Function

        Public Shared Function ExecuteNonQuery(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using connection As SqliteConnection = OpenConnection(), command As SqliteCommand = CreateCommand(connection, sql, values)
                ' This returns the count of rows that the statement changed.
                Return command.ExecuteNonQuery()
            End Using
        End Function

    End Class

End Namespace
