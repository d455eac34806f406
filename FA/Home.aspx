<%@ Page MasterPageFile="~/FA/FAHome.master" %>
<asp:Content ContentPlaceHolderID="Masterhead" runat="server"><meta name="description" content="Finance home" /></asp:Content>
<asp:Content ContentPlaceHolderID="DoctorContentPlaceHolder" runat="server"><div id="divFinanceHome">Finance home</div></asp:Content>
