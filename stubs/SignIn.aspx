<%@ Page Inherits="SignIn" %>
<%-- Stand-in for the hospital system's sign-in: see SignIn.aspx.vb. --%>
