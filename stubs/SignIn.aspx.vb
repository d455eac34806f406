''' <summary>
''' Stand-in for the hospital system's sign-in, which is not part of this module: it puts the user's
''' values from its query string into a fresh session, under the keys that the master page reads, and
''' opens the finance home page. It checks no password.
''' </summary>
Public Class SignIn
    Inherits System.Web.UI.Page

    Private Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Session.Clear()
        For Each key As String In New String() {"UserCode", "UserName", "UserRealName", "Designation", "DoCode", "OutletCode"}
            Session(key) = If(Request.QueryString(key), "")
        Next
        Response.Redirect("~/FA/Home.aspx")
    End Sub

End Class
