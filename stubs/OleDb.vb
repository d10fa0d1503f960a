' Stand-in for the System.Data.OleDb members that cls_Access calls: Mono does not implement OLE DB
' and there is no Jet provider here. It hands on to Mono.Data.Sqlite: the file named by the
' connection string's Data Source holds an SQLite database.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Implements IDisposable
        Friend Inner As New SqliteConnection
        Private m_ConnectionString As String = ""

        Public Property ConnectionString() As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                m_ConnectionString = value
                ' Only Data Source reaches SQLite. Provider and every other key of the OLE DB
                ' string are dropped.
                Inner.ConnectionString = "Data Source=" & DataSource
            End Set
        End Property

        Public ReadOnly Property DataSource() As String
            Get
                Dim builder As New DbConnectionStringBuilder
                builder.ConnectionString = m_ConnectionString
                Return CStr(builder("Data Source"))
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        ''' <summary>The database's tables, TABLE_NAME at column 2 as in an OLE DB tables schema.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions() As Object) As DataTable
            ' The schema and restrictions arguments are ignored, so every table SQLite reports
            ' comes back, with none of the filtering OLE DB applies.
            Return Inner.GetSchema("Tables")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Friend Inner As SqliteCommand

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            Inner = New SqliteCommand(CommandText, Connection.Inner)
        End Sub

        Friend Sub New(ByVal Command As SqliteCommand)
            Inner = Command
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Friend Inner As SqliteDataAdapter

        Public Sub New(ByVal SelectCommandText As String, ByVal Connection As OleDbConnection)
            Inner = New SqliteDataAdapter(SelectCommandText, Connection.Inner)
        End Sub

        Public WriteOnly Property InsertCommand() As OleDbCommand
            Set(ByVal value As OleDbCommand)
                Inner.InsertCommand = value.Inner
            End Set
        End Property

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Update(dataSet, srcTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>Builds the insert command, which takes each value as a parameter.</summary>
    Public Class OleDbCommandBuilder
        Implements IDisposable
        Private Inner As SqliteCommandBuilder

        Public Sub New(ByVal Adapter As OleDbDataAdapter)
            Inner = New SqliteCommandBuilder(Adapter.Inner)
        End Sub

        Public Function GetInsertCommand() As OleDbCommand
            Return New OleDbCommand(Inner.GetInsertCommand())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class
End Namespace
