<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The running site (FA_BASE_URL) and its database and log (FA_APP_DATA), as scripts/site.sh test sets them.</summary>
Public Module Site

    Public ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("FA_BASE_URL"), "http://127.0.0.1:8089/")
    Public ReadOnly AppData As String = If(Environment.GetEnvironmentVariable("FA_APP_DATA"),
                                           Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../App_Data")))

    ''' <summary>Signs in through the stand-in, which redirects to FA/Home.aspx, and returns that page.</summary>
    Public Function OpenHome(ByVal userCode As String, ByVal userName As String, Optional ByVal realName As String = "",
                             Optional ByVal designation As String = "", Optional ByVal doCode As String = "") As String
        Dim query As String = String.Format("stubs/SignIn.aspx?UserCode={0}&UserName={1}&UserRealName={2}&Designation={3}&DoCode={4}&OutletCode=OU9",
                                            Uri.EscapeDataString(userCode), Uri.EscapeDataString(userName), Uri.EscapeDataString(realName),
                                            Uri.EscapeDataString(designation), Uri.EscapeDataString(doCode))
        Dim response As HttpResponseMessage = NewClient().GetAsync(query).Result
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.EndsWith("/FA/Home.aspx", response.RequestMessage.RequestUri.AbsolutePath)
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>A client of its own, with its own cookies and so its own session.</summary>
    Public Function NewClient() As HttpClient
        Return New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(BaseUrl)}
    End Function

    ''' <summary>Runs statements on the site's database; values are @p0, @p1, ...</summary>
    Public Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(AppData, "fa.db"))
            connection.Open()
            Using command As New SqliteCommand(sql, connection)
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Makes the installation's hospital record central or not; the address's third line is empty.</summary>
    Public Sub SetInstallation(ByVal central As Boolean)
        Execute("DELETE FROM Hospital; INSERT INTO Hospital VALUES ('Test Installation', @p0, '1 Main Road', 'Fort', NULL, '600009')", If(central, 1, 0))
    End Sub

    ''' <summary>A user of the given hospitals, each one made with its name and address lines.</summary>
    Public Sub AddUser(ByVal userCode As String, ByVal ParamArray hospitals()() As Object)
        For Each hospital As Object() In hospitals
            Execute("INSERT OR REPLACE INTO MultiHospital VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", hospital)
            Execute("INSERT OR REPLACE INTO UserHospital VALUES (@p0, @p1)", userCode, hospital(0))
        Next
    End Sub

    ''' <summary>The value of the hidden input with that id.</summary>
    Public Function HiddenValue(ByVal page As String, ByVal id As String) As String
        Dim input As Match = Regex.Match(page, "<input [^>]*id=""" & id & """[^>]*>")
        Assert.True(input.Success, id)
        Return Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value
    End Function

End Module
