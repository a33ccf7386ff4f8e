' Stand-in for the Jet OLE DB provider: opens the Data Source file with Mono.Data.Sqlite.
Namespace System.Data.OleDb
    Public Class OleDbConnection
        Friend Inner As SqliteConnection

        Public Sub New(ByVal connstring As String)
            Dim jet As New Common.DbConnectionStringBuilder With {.ConnectionString = connstring}
            ' Only the Data Source key is kept; Provider and every other key are dropped and the
            ' file is opened by SQLite, unlike OleDbConnection, which loads the named OLE DB
            ' provider. A string without Data Source makes the builder's indexer throw here.
            Inner = New SqliteConnection("Data Source=" & CStr(jet("Data Source")))
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend Inner As SqliteCommand

        Public Sub New(ByVal query As String, ByVal conn As OleDbConnection)
            Inner = New SqliteCommand(query, conn.Inner)
        End Sub

        Public Property CommandText As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                Inner.CommandText = value
            End Set
        End Property

        Public ReadOnly Property Parameters As SqliteParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return Inner.ExecuteScalar()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader With {.Inner = Inner.ExecuteReader()}
        End Function
    End Class

    Public Class OleDbDataReader
        Friend Inner As SqliteDataReader

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return Inner.IsClosed
            End Get
        End Property

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(ByVal query As String, ByVal conn As OleDbConnection)
            SelectCommand = New OleDbCommand(query, conn)
        End Sub

        ' DbDataAdapter.Fill opens a closed connection itself and closes it again.
        Public Sub Fill(ByVal dt As DataTable)
            Call New SqliteDataAdapter(SelectCommand.Inner).Fill(dt)
        End Sub
    End Class
End Namespace
