Imports System.Configuration
Imports System.IO
Imports System.Web.Hosting
Imports Mono.Data.Sqlite

Namespace Cylaza.Sysatro.CAS.Core
    ' The data store: the SQLite database named by the connection string "CAS" in web.config.
    ' A missing database file is created from App_Data/schema.sql, which also holds the seed data.
    Friend Module Db
        Private ReadOnly CreateLock As New Object

        Public Function Open() As SqliteConnection
            Dim dataSource As String = HostingEnvironment.MapPath("~/App_Data/")
            Dim connectionString As String = ConfigurationManager.ConnectionStrings("CAS").ConnectionString.Replace("|DataDirectory|", dataSource)
            Dim connection As New SqliteConnection(connectionString)
            SyncLock CreateLock
                Dim isNew As Boolean = Not File.Exists(New SqliteConnectionStringBuilder(connectionString).DataSource)
                connection.Open()
                If isNew Then Execute(connection, Nothing, File.ReadAllText(dataSource & "schema.sql"))
            End SyncLock
            Return connection
        End Function

        Public Function GetTable(ByVal Sql As String, ParamArray Values() As Object) As DataTable
            Using connection As SqliteConnection = Open(), command As SqliteCommand = CreateCommand(connection, Nothing, Sql, Values)
                ' The rows are read as they are: the key and not-null rules of the tables behind a query are not the result's.
                Dim data As New DataSet With {.EnforceConstraints = False}
                data.Load(command.ExecuteReader(), LoadOption.OverwriteChanges, "Result")
                Return data.Tables(0)
            End Using
        End Function

        Public Function Execute(ByVal Connection As SqliteConnection, ByVal Transaction As SqliteTransaction, ByVal Sql As String, ParamArray Values() As Object) As Integer
            Using command As SqliteCommand = CreateCommand(Connection, Transaction, Sql, Values)
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function Scalar(ByVal Connection As SqliteConnection, ByVal Transaction As SqliteTransaction, ByVal Sql As String, ParamArray Values() As Object) As Object
            Using command As SqliteCommand = CreateCommand(Connection, Transaction, Sql, Values)
                Return command.ExecuteScalar()
            End Using
        End Function

        ' Values bind in order to @p0, @p1, ...; dates as text in the stored form yyyy-MM-dd HH:mm:ss.
        Private Function CreateCommand(ByVal Connection As SqliteConnection, ByVal Transaction As SqliteTransaction, ByVal Sql As String, ByVal Values() As Object) As SqliteCommand
            Dim command As New SqliteCommand(Sql, Connection, Transaction)
            For index As Integer = 0 To If(Values Is Nothing, 0, Values.Length) - 1
                Dim value As Object = Values(index)
                If TypeOf value Is Date Then value = CDate(value).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                command.Parameters.AddWithValue("@p" & index, IIf(value Is Nothing, DBNull.Value, value))
            Next
            Return command
        End Function
    End Module
End Namespace
