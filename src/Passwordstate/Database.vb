Imports System.Configuration
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Passwordstate
    ''' <summary>
    ''' The site's SQLite database, at the place that the "Passwordstate" connection string names. A missing
    ''' database file is made from the schema and seed in App_Data/Passwordstate.sql.
    ''' </summary>
    Friend Module Database
        ''' <summary>
        ''' Held across the existence test, the open and the schema script, so two first requests at
        ''' once can't both find the file missing, and neither can open it before the other has
        ''' filled it.
        ''' </summary>
        Private ReadOnly CreateLock As New Object

        ''' <summary>
        ''' Returns an open connection that the caller must dispose. The existence test comes before
        ''' Open because opening a missing SQLite file creates it empty, and after that it would no
        ''' longer look new.
        ''' </summary>
        Private Function OpenConnection() As SqliteConnection
            Dim Settings As New SqliteConnectionStringBuilder(ConfigurationManager.ConnectionStrings("Passwordstate").ConnectionString)
            Dim Connection As New SqliteConnection(Settings.ConnectionString)
            Dim DataDirectory As String = AppDomain.CurrentDomain.GetData("DataDirectory")
            SyncLock CreateLock
                ' The placeholder becomes the DataDirectory path plus a separator, so a Data
                ' Source of |DataDirectory|x.db is tested as that directory's x.db.
                Dim IsNew = Not File.Exists(Settings.DataSource.Replace("|DataDirectory|", DataDirectory & Path.DirectorySeparatorChar))
                Connection.Open()
                If IsNew Then
                    Using Command As New SqliteCommand(File.ReadAllText(Path.Combine(DataDirectory, "Passwordstate.sql")), Connection)
                        Command.ExecuteNonQuery()
                    End Using
                End If
            End SyncLock
            Return Connection
        End Function

        ' Parameters come as name and value pairs: Query(Sql, "@UserID", UserID, ...).
        Private Function CreateCommand(Connection As SqliteConnection, Sql As String, Parameters() As Object) As SqliteCommand
            Dim Command As New SqliteCommand(Sql, Connection)
            ' Items are taken two at a time, as a name and then a value. With five items, the
            ' pairs start at 0 and 2 and the fifth item is left out. An empty array adds no
            ' parameters.
            For Index = 0 To Parameters.Length - 2 Step 2
                Command.Parameters.AddWithValue(Parameters(Index), Parameters(Index + 1))
            Next
            Return Command
        End Function

        Function Query(Sql As String, ParamArray Parameters() As Object) As DataTable
            Dim Table As New DataTable()
            Using Connection = OpenConnection(), Adapter As New SqliteDataAdapter(CreateCommand(Connection, Sql, Parameters))
                Adapter.Fill(Table)
            End Using
            Return Table
        End Function

        ''' <summary>
        ''' Returns the count of rows changed. ToggleEmailNotificationStatus relies on it: a 0 from
        ''' its delete means there was no block, so it inserts one.
        ''' </summary>
        Function Execute(Sql As String, ParamArray Parameters() As Object) As Integer
            Using Connection = OpenConnection(), Command = CreateCommand(Connection, Sql, Parameters)
                Return Command.ExecuteNonQuery()
            End Using
        End Function
    End Module
End Namespace
