<%@ Control Language="vb" Inherits="header_html" %>
<title>Online Voting</title>
