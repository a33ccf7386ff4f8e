<%@ Page Language="vb" %>
<%
Dim db As New voter_list()
Response.Write(db.db_exec("INSERT INTO candidate_master (c_id, c_name) VALUES (10, 'Kim'), (11, 'Lou')"))
Response.Write("," & db.db_exec("INSERT INTO no_such_table VALUES (1)"))
Dim other As New voter_list("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Server.MapPath("voting.mdb") & ";")
Response.Write("," & other.db_exec_scalar("SELECT c_name FROM candidate_master WHERE c_id = 11"))
Dim dt As New System.Data.DataTable()
other.db_fill_table(dt, "SELECT c_name FROM candidate_master WHERE c_id >= 10")
Response.Write("," & dt.Rows.Count)
%>
