<%@ Page Language="vb" AutoEventWireup="false" Inherits="voter_list" %>
<%@ Register TagPrefix="uc" TagName="header_html" Src="header_html.ascx" %>
<%@ Register TagPrefix="uc" TagName="header" Src="header.ascx" %>
<%@ Register TagPrefix="uc" TagName="left_menu" Src="left_menu.ascx" %>
<html>
<head><uc:header_html id="Header_html1" runat="server" /></head>
<body>
<uc:header id="Header1" runat="server" />
<uc:left_menu id="Left_menu1" runat="server" />
<h2>Votes for <%: candidate_name %></h2>
<table>
<tr><th>User name</th><th>Name</th><th>Voted on</th></tr>
<% For Each dr1 In dt_list.Rows %>
<tr><td><%: dr1("voter_user_name") %></td><td><%: dr1("voter_name") %></td><td><%: dr1("dt_created") %></td></tr>
<% Next %>
</table>
</body>
</html>
