' Stand-in for the Jet OLE DB provider and the Access ODBC driver, which Mono lacks. It declares
' the classes of System.Data.OleDb and System.Data.Odbc that the program uses, with only the
' members it calls, and hands them on to SQLite through Mono.Data.Sqlite: the file named by
' "Data Source=" or "DBQ=" opens as a SQLite database and the program's SQL runs on it unchanged.
' A connection whose Extended Properties name Excel opens no file: its statements go to Excel.vb.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Implements IDisposable
        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection
        Friend Excel As Boolean

        Public Sub Open()
            Excel = Regex.IsMatch(ConnectionString, "Extended Properties=""?Excel", RegexOptions.IgnoreCase)
            If Excel Then Return
            Dim file As String = Regex.Match(ConnectionString, "(Data Source|DBQ)=([^;]*)", RegexOptions.IgnoreCase).Groups(2).Value
            Sqlite = New SqliteConnection("Data Source=" & file.Replace("\", "/") & ";FailIfMissing=True")
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Friend ReadOnly Sqlite As SqliteCommand
        Private conn As OleDbConnection

        Public Sub New()
            Me.New(New SqliteCommand())
        End Sub

        Friend Sub New(ByVal command As SqliteCommand)
            Sqlite = command
        End Sub

        Public Property CommandText As String
            Get
                Return Sqlite.CommandText
            End Get
            Set(ByVal value As String)
                Sqlite.CommandText = value
            End Set
        End Property

        Public Property CommandType As CommandType
            Get
                Return Sqlite.CommandType
            End Get
            Set(ByVal value As CommandType)
                Sqlite.CommandType = value
            End Set
        End Property

        Public Property Connection As OleDbConnection
            Get
                Return conn
            End Get
            Set(ByVal value As OleDbConnection)
                conn = value
                ' The real OleDbCommand accepts Nothing here. In this stub, setting Nothing throws
                ' a NullReferenceException when it reads value.Sqlite.
                Sqlite.Connection = value.Sqlite
            End Set
        End Property

        Public Function ExecuteNonQuery() As Integer
            ' With no Connection set, conn is Nothing and this line throws a
            ' NullReferenceException. The real OleDbCommand throws an InvalidOperationException
            ' instead.
            If conn.Excel Then Return ExcelDriver.Execute(CommandText)
            Return Sqlite.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand
        Public Property DeleteCommand As OleDbCommand
        Public Property UpdateCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Friend Function Sqlite() As SqliteDataAdapter
            Return New SqliteDataAdapter(SelectCommand.Sqlite)
        End Function

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Sqlite().Fill(dataSet)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Sqlite().Fill(dataSet, srcTable)
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Sqlite().Fill(dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Private ReadOnly builder As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            builder = New SqliteCommandBuilder(adapter.Sqlite())
        End Sub

        Public Function GetInsertCommand() As OleDbCommand
            ' The real builder hands back commands tied to the adapter's connection. This wrapper
            ' leaves conn unset, so the command's Connection is Nothing and ExecuteNonQuery throws
            ' until a Connection is assigned.
            Return New OleDbCommand(builder.GetInsertCommand())
        End Function

        Public Function GetDeleteCommand() As OleDbCommand
            Return New OleDbCommand(builder.GetDeleteCommand())
        End Function

        Public Function GetUpdateCommand() As OleDbCommand
            Return New OleDbCommand(builder.GetUpdateCommand())
        End Function
    End Class
End Namespace

Namespace Global.System.Data.Odbc
    Public Class OdbcConnection
        Inherits OleDb.OleDbConnection
    End Class

    Public Class OdbcCommand
        Inherits OleDb.OleDbCommand
    End Class

    Public Class OdbcDataAdapter
        Inherits OleDb.OleDbDataAdapter
    End Class
End Namespace
