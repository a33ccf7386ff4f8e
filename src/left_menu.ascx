<%@ Control Language="vb" Inherits="left_menu" %>
<ul><li><a href="voter_list.aspx">Voter list</a></li></ul>
