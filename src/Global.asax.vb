''' <summary>The site's application class (Global.asax): counts the live sessions in Application("UserCount"),
''' which the master page's footer shows.</summary>
Public Class Global_asax
    Inherits System.Web.HttpApplication

    Protected Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
        CountSession(1)
    End Sub

    Protected Sub Session_End(ByVal sender As Object, ByVal e As EventArgs)
        CountSession(-1)
    End Sub

    Private Sub CountSession(ByVal change As Integer)
        Application.Lock()
        Application("UserCount") = CInt(Application("UserCount")) + change
        Application.UnLock()
    End Sub

End Class

Public Class AssemblyInfo

    ''' <summary>The version that src/App.vbproj sets.</summary>
    Public Shared Function GetVersionNumber() As String
        Return GetType(AssemblyInfo).Assembly.GetName().Version.ToString()
    End Function

End Class
