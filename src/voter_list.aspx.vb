' Lists the votes cast for one candidate, chosen by an integer c_id in the query string, together
' with that candidate's name. The constructor builds one connection, and a command and data
' adapter that share it. Page_Load fills dt_list with each vote joined to its voter, then reuses
' the same command for a parameterised scalar lookup of the name. Each helper opens the connection
' only when needed and closes it again, except db_exec_reader, which leaves it open for reading.
Imports System.Data.OleDb

Partial Public Class voter_list


    Inherits System.Web.UI.Page
    Protected WithEvents Header_html1 As header_html
    Protected WithEvents Header1 As header
    Protected WithEvents Left_menu1 As left_menu


    ''' <summary>
    ''' One row per vote for the requested candidate; stays empty when c_id is missing or not an
    ''' integer.
    ''' </summary>
    Protected dt_list As DataTable = New DataTable()

    Protected dr1 As DataRow

    Protected candidate_name As String = ""

    Private tmp_obj As Object
    Private conn As OleDbConnection ' connection to db
    Private comm As OleDbCommand ' command to excute
    Private dr As OleDbDataReader ' datareader to read the data
    Private da As OleDbDataAdapter ' data adapter
    Private tmp_int As Integer
    ''' <summary>
    ''' Evaluated during construction, before initialise reads it; the string constructor then
    ''' overwrites it.
    ''' </summary>
    Private cs As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
                       Server.MapPath("voting.mdb") & ";"

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        Try

            Dim query(2) As String
            Dim c_id As Integer

            query(1) = "SELECT voter_master.voter_user_name, voter_master.voter_name, vote_master.dt_created, vote_master.c_id, vote_master.vote_id FROM vote_master INNER JOIN voter_master ON vote_master.voter_id = voter_master.voter_id Where vote_master.c_id ={0}"
            ' OleDb binds parameters by position, so the ? takes the first parameter on the
            ' command whatever its name.
            query(2) = "SELECT c_name FROM candidate_master WHERE c_id = ?"


            If Request.QueryString("c_id") <> Nothing Then
                ' A value such as "abc" skips both queries, leaving the table empty and the name
                ' "".
                If Integer.TryParse(Request.QueryString("c_id"), c_id) Then
                    db_fill_table(dt_list, String.Format(query(1), c_id))
                    ' db_exec_scalar replaces only the command text, so this parameter stays on
                    ' the shared command and binds to the ?.
                    comm.Parameters.AddWithValue("c_id", c_id)
                    ' Yields Nothing when no candidate row matches.
                    candidate_name = db_exec_scalar(query(2))
                End If
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "DB functions"
    Public Sub New()
        initialise()
    End Sub

    Public Sub New(ByVal connstring As String)
        cs = connstring
        initialise()
    End Sub
    ''' <summary>
    ''' The command and the adapter both use this one connection, so every helper depends on the
    ''' constructor having run.
    ''' </summary>
    Private Sub initialise()
        conn = New OleDbConnection(cs)
        comm = New OleDbCommand("", conn)
        da = New OleDbDataAdapter("", conn)
    End Sub

    Public Sub openconn()
        If conn.State <> ConnectionState.Open Then
            conn.Open()
        End If
    End Sub

    Public Sub closeconn()
        If Not (dr Is Nothing) AndAlso dr.IsClosed = False Then
            dr.Close()
        End If

        If conn.State <> ConnectionState.Closed Then
            conn.Close()
        End If
    End Sub

    Public Function db_exec(ByVal query As String) As Integer
        Try
            openconn()
            comm.CommandText = query
            tmp_int = comm.ExecuteNonQuery()
            closeconn()
            Return tmp_int
        Catch ex As Exception
            closeconn()
        End Try
    End Function


    Public Function db_exec_scalar(ByVal query As String)
        Try
            openconn()
            comm.CommandText = query
            tmp_obj = comm.ExecuteScalar() ' run query to return a value and store into a var of type object
            closeconn() ' close connection
            Return tmp_obj ' return it
        Catch ex As Exception
            Throw
        Finally
            closeconn() ' close connection
        End Try
    End Function


    Public Sub db_exec_reader(ByVal query As String)
        Try
            openconn()
            comm.CommandText = query
            ' The connection stays open so that dr can be read; closeconn later closes dr and then
            ' the connection.
            dr = comm.ExecuteReader
        Catch ex As Exception
            closeconn()
        End Try
    End Sub


    Public Sub db_fill_table(ByRef dt As DataTable, ByVal query As String)
        Try
            comm.CommandText = query
            da.SelectCommand = comm ' set the query to the data adapter
            ' Fill opens and closes a closed connection itself, and appends rows to whatever dt
            ' already holds.
            da.Fill(dt) ' run the query and store the result in dt
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
