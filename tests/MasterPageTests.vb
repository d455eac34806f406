Public Class MasterPageTests

    ''' <summary>
    ''' One hospital whose MultiHospital columns are code, name and four address lines. Two tests
    ''' add it, which INSERT OR REPLACE allows.
    ''' </summary>
    Private Shared ReadOnly Hospital9 As Object() = {"T9H", "Ninth Hospital", "9 Bay Road", Nothing, Nothing, Nothing}

    ' The signed-in user's page with its content, user panel, date, footer and scripts.
    <Fact>
    Public Sub SignedInUserGetsTheWholePage()
        ' The real name and designation go in upper case and are expected back title-cased, so the
        ' assertion below also checks that conversion.
        Dim page As String = OpenHome("T1U", "pmenon", "PRIYA MENON", "ACCOUNTS OFFICER")
        Assert.Contains("<div id=""divFinanceHome"">Finance home</div>", page)
        Assert.Matches("<span class=""TextBold"">\s*Priya Menon</span><br />\s*<span class=""TextNormal"">\s*Accounts Officer\s*</span>", page)
        ' Uses the invariant culture, so the expected text reads, for example, "05 Monday, Jan
        ' 2026" whatever the test machine's culture is.
        Assert.Contains(DateTime.Today.ToString("dd dddd, MMM yyyy", Globalization.CultureInfo.InvariantCulture) & "</span>", page)
        ' Reads the version from the site's built assembly, the same one that
        ' AssemblyInfo.GetVersionNumber reports in the footer.
        Dim version As Version = Reflection.AssemblyName.GetAssemblyName(Path.Combine(AppData, "../bin/App.dll")).Version
        Assert.Matches("Version\s+" & Regex.Escape(version.ToString) & "\s+\|", page)
        ' Session_Start has already counted this sign-in's own session, so the counter is at least
        ' 1.
        Assert.True(CInt(Regex.Match(page, "Counter :\s+(\d+)</span>").Groups(1).Value) >= 1)
        Dim scripts As MatchCollection = Regex.Matches(page, "<script [^>]*src=""([^""]+)""")
        Assert.True(scripts.Count >= 4)
        For Each script As Match In scripts
            ' Each src is HTML-decoded (for example &amp; becomes &) and resolved against
            ' FA/Home.aspx, so relative paths are fetched from where the browser would fetch them.
            Dim url As New Uri(New Uri(BaseUrl & "FA/Home.aspx"), WebUtility.HtmlDecode(script.Groups(1).Value))
            Dim response As HttpResponseMessage = NewClient().GetAsync(url).Result
            Assert.True(response.IsSuccessStatusCode, url.ToString)
            ' A body longer than 1000 characters shows that each script is a real file, not an
            ' empty reply.
            Assert.True(response.Content.ReadAsStringAsync().Result.Length > 1000, url.ToString)
        Next
    End Sub

    <Fact>
    Public Sub EmptyRealNameShowsTheUserName()
        Dim page As String = OpenHome("T1V", "kavya", "", "CLERK")
        ' With no real name, the user name is title-cased ("kavya" becomes "Kavya") and shown
        ' twice: in the bold user-info span and before the user-menu image.
        Assert.Equal(2, Regex.Matches(page, "\n\s*Kavya\s*(</span>|<img)").Count)
    End Sub

    ' A user of one hospital.
    <Fact>
    Public Sub OneHospitalUserGetsItsHeaderAndSettings()
        ' A non-central installation, so the header's address comes from the installation record
        ' rather than the hospital.
        SetInstallation(False)
        AddUser("T2U", New Object() {"T2H", "Second Hospital", "2 Beach Road", Nothing, Nothing, Nothing})
        Execute("UPDATE HospitalSettings SET HideDrHomePageData = 'Y'")
        Try
            Dim page As String = OpenHome("T2U", "user2")
            ' A user of only one hospital gets that hospital as HoCode without choosing it.
            Assert.Contains("var HoCode = 'T2H';", page)
            Assert.Contains(">Second Hospital</h1>", page)
            ' The installation's third address line is NULL and is expected to be left out of the
            ' joined address, with no doubled comma.
            Assert.Contains(">1 Main Road, Fort, 600009</h2>", page)
            Assert.Equal("Y", HiddenValue(page, "hidHideHome"))
        Finally
            Execute("UPDATE HospitalSettings SET HideDrHomePageData = 'N'")
        End Try
        ' With the setting at N, the hidden field is expected empty, not "N".
        Assert.Equal("", HiddenValue(OpenHome("T2U", "user2"), "hidHideHome"))
    End Sub

    ' A central-hospital installation takes the address lines of the session's hospital.
    ' Unless HideDrHomePageData is Y, the hospital's first address line then replaces them.
    <Fact>
    Public Sub CentralInstallationShowsTheHospitalsAddress()
        SetInstallation(True)
        AddUser("T3U", New Object() {"T3H", "Third Hospital", "3 Hill Road", Nothing, "Salem", "636001"})
        Execute("UPDATE HospitalSettings SET HideDrHomePageData = 'Y'")
        Try
            Dim page As String = OpenHome("T3U", "user3")
            Assert.Contains(">Third Hospital</h1>", page)
            Assert.Contains(">3 Hill Road, Salem, 636001</h2>", page)
        Finally
            Execute("UPDATE HospitalSettings SET HideDrHomePageData = 'N'")
            ' Restores the non-central record that the other tests expect.
            SetInstallation(False)
        End Try
    End Sub

    ' A user of several hospitals chooses one.
    <Fact>
    Public Sub SeveralHospitalsUserGetsTheHospitalList()
        AddUser("T4U", New Object() {"T4A", "Fourth North", Nothing, Nothing, Nothing, Nothing},
                       New Object() {"T4B", "Fourth South", Nothing, Nothing, Nothing, Nothing})
        Dim page As String = OpenHome("T4U", "user4")
        ' Two hospitals produce a list with a "0" placeholder first, then the hospitals in MH_CODE
        ' order, T4A before T4B.
        Assert.Matches("<select [^>]*id=""DdlHospital""[^>]*>\s*<option value=""0"">--Select--</option>\s*" &
                       "<option value=""T4A"">Fourth North</option>\s*<option value=""T4B"">Fourth South</option>\s*</select>", page)
        ' HoCode stays empty until the user picks a hospital.
        Assert.Contains("var HoCode = '';", page)
    End Sub

    ' The session's doctor, with and without settings.
    <Fact>
    Public Sub DoctorGetsNameIdleTimerAndAutoRefresh()
        ' Doctor columns are code, salutation and name. T5E gets no settings row, so it exercises
        ' the defaults.
        Execute("INSERT OR REPLACE INTO Doctor VALUES ('T5D', 'Dr.', 'SUNIL KUMAR'), ('T5E', 'Dr.', 'LATA DEV')")
        ' DoctorSettings columns are doctor code, idle minutes and AutoRefresh: 3 minutes with
        ' auto-refresh on.
        Execute("INSERT OR REPLACE INTO DoctorSettings VALUES ('T5D', 3, 1)")
        AddUser("T5U", New Object() {"T5H", "Fifth Hospital", Nothing, Nothing, Nothing, Nothing})
        Dim page As String = OpenHome("T5U", "user5", "", "", "T5D")
        Assert.Contains("$(document).ready(function() {   $('#lblDocName').text('Dr. Sunil Kumar');});", page)
        ' 3 idle minutes become 3 × 60 × 1000 = 180000 milliseconds.
        Assert.Contains("$.idleTimer(180000);", page)
        Assert.Equal("Y", HiddenValue(page, "hdnPageAutoRefresh"))
        Assert.Equal("T5D", HiddenValue(page, "hdnDocCode"))
        page = OpenHome("T5U", "user5", "", "", "T5E")
        Assert.Contains("'Dr. Lata Dev'", page)
        ' With no settings row, IdleTimoutMinutes defaults to 0 and no idle timer is written.
        ' AutoRefresh defaults to False, which gives "N".
        Assert.DoesNotContain("$.idleTimer(", page)
        Assert.Equal("N", HiddenValue(page, "hdnPageAutoRefresh"))
    End Sub

    ' The marked IP and unmarked doctors, not the OP ones.
    <Fact>
    Public Sub MarkedDoctorsFillDocCodeTemp()
        AddUser("T6U", New Object() {"T6H", "Sixth Hospital", Nothing, Nothing, Nothing, Nothing})
        Execute("INSERT OR REPLACE INTO Doctor VALUES ('T6A', 'Dr.', 'A'), ('T6B', 'Dr.', 'B'), ('T6C', 'Dr.', 'C')")
        ' MarkedDoctor columns are user, hospital, doctor and UserOpIp: one I, one O and one NULL.
        Execute("INSERT OR REPLACE INTO MarkedDoctor VALUES ('T6U', 'T6H', 'T6A', 'I'), ('T6U', 'T6H', 'T6B', 'O'), ('T6U', 'T6H', 'T6C', NULL)")
        Dim codes As String() = HiddenValue(OpenHome("T6U", "user6"), "hdnDocCodeTemp").Split(","c)
        ' Sorted so that the assertion does not rest on the order of the codes in the hidden
        ' field.
        Array.Sort(codes)
        Assert.Equal({"T6A", "T6C"}, codes)
    End Sub

    ' The user's FA menu, and the text for a user with no menu rights.
    <Fact>
    Public Sub MenuHoldsTheUsersItems()
        AddUser("T7U", New Object() {"T7H", "Seventh Hospital", Nothing, Nothing, Nothing, Nothing})
        AddUser("T7N", New Object() {"T7H", "Seventh Hospital", Nothing, Nothing, Nothing, Nothing})
        Execute("INSERT OR REPLACE INTO MenuGroup VALUES (71, 'Ledgers'), (72, 'Statements')")
        ' Menu columns are id, group, name, URL, report code and module. Item 7202 belongs to
        ' module PH, so the FA menu query filters it out even though the user has a right to it.
        Execute("INSERT OR REPLACE INTO Menu VALUES (7101, 71, 'Day Book', 'DayBook.aspx?ou=@Ou_Code&u=@usercode&n=@username&h=@HoCode&d=@DoCode', 0, 'FA'), " &
                "(7102, 71, 'Bank', 'https://bank.invalid/exturl', 0, 'FA'), (7201, 72, 'Balance Sheet', 'Report.aspx', 12, 'FA'), (7202, 72, 'Stock', 'Stock.aspx', 0, 'PH')")
        Execute("INSERT OR REPLACE INTO UserMenuRights VALUES ('T7U', 'T7H', 7101), ('T7U', 'T7H', 7102), ('T7U', 'T7H', 7201), ('T7U', 'T7H', 7202)")
        Dim page As String = OpenHome("T7U", "user7", "", "", "T7D")
        Assert.Matches("<input id='ac-71' name='accordion' type='radio' />\s*<label class='GroupTitle' for='ac-71'>Ledgers</label>", page)
        ' The URL's placeholders are filled from the session: OutletCode OU9 from OpenHome, user
        ' code, user name, hospital and doctor. Because the URL already has a '?', the menu
        ' parameters follow with '&'.
        Assert.Contains("<div id='7101' data-url='DayBook.aspx?ou=OU9&u=T7U&n=user7&h=T7H&d=T7D&Nsubmenuid=7101&Submenuid=71&Module=FA' class='SMenu '>Day Book</div>", page)
        ' A URL with no query gets '?' before the menu parameters, and this http URL is expected
        ' to carry the ExtUrl class.
        Assert.Contains("data-url='https://bank.invalid/exturl?Nsubmenuid=7102&Submenuid=71&Module=FA' class='SMenu ExtUrl'>Bank</div>", page)
        ' The first group's markup closes before the next group's div opens, because rows arrive
        ' ordered by group.
        Assert.Matches("</article>\s*</div>\s*<div class='divMenuGroup'>\s*<input id='ac-72'", page)
        ' A nonzero report code (12) adds Code=12 after Nsubmenuid.
        Assert.Contains("data-url='Report.aspx?Nsubmenuid=7201&Code=12&Submenuid=72&Module=FA'", page)
        Assert.DoesNotContain("Stock.aspx", page)
        Assert.Contains("$(document).ready(function() {   $('#divHomeMenu').show();});", page)
        page = OpenHome("T7N", "user7n")
        ' T7N belongs to the same hospital but has no UserMenuRights rows, so its menu query
        ' returns nothing and it gets the message instead of divHomeMenu.
        Assert.Matches("id=""menuContainer""[^>]*><div [^>]*>There is no menu available for you", page)
        Assert.DoesNotContain("id=""divHomeMenu""", page)
    End Sub

    ' A failure is logged and the page still renders: here the installation has no hospital record.
    <Fact>
    Public Sub FailureIsLoggedAndThePageRenders()
        ' With no Hospital row, HospitalBLL.Retrieve returns an empty list, which makes the page's
        ' hospital step fail.
        Execute("DELETE FROM Hospital")
        Try
            Dim page As String = OpenHome("T8U", "user8")
            Assert.Contains("</html>", page)
        Finally
            ' Restores the installation record that was deleted.
            SetInstallation(False)
        End Try
        ' AddToLogFile writes a yyyy-MM-dd HH:mm:ss stamp and then the message, which is expected
        ' to name FillHospitalInfo.
        Assert.Matches("\d{4}-\d\d-\d\d \d\d:\d\d:\d\d FillHospitalInfo ", File.ReadAllText(Path.Combine(AppData, "fa.log")))
    End Sub

    ' The string resource: the session's values stand inside the head script's literals.
    <Fact>
    Public Sub HeadScriptHoldsTheSessionsValues()
        AddUser("T9U", Hospital9)
        ' The apostrophe in the user name checks escaping inside the script's single-quoted
        ' literals.
        Dim page As String = OpenHome("T9U", "o'hara")
        Assert.Contains("var HoCode = 'T9H';", page)
        Assert.Contains("var MHCode = 'T9H';", page)
        Assert.Contains("var UserCode = 'T9U';", page)
        Dim query As String = "?UserCode=' + 'T9U' + '&Module=' + MenuId + '&Nsubmenuid=' + SubMenuId + '&GroupKey=' + GroupCode + '&UserName=' + 'o\u0027hara'"
        Assert.Contains("CallingPage.aspx" & query & ";" & vbLf & "            $('#CallingPage').show();", page)
        ' Only the report URL adds MHCode.
        Assert.Contains("ReportView.aspx" & query & " + '&MHCode=' + 'T9H';" & vbLf & "            $('#ReportViewIF')", page)
        Assert.Contains("DynamicPage.aspx" & query & ";" & vbLf & "            $('#iframeForDynamicPage')", page)
        Assert.Matches("</script>\s*<meta name=""description"" content=""Finance home"" />\s*</head>", page)
    End Sub

    ' The string resource: each chunk's markup around the controls.
    <Fact>
    Public Sub ChunksSurroundTheControls()
        AddUser("T9U", Hospital9)
        Dim page As String = OpenHome("T9U", "user9", "NINA", "NURSE")
        ' The lock panel's first row is optional. The panel must be followed directly by
        ' hdnIdleTime, which checks how the chunks join.
        Assert.Matches("<div id=""divLockPanel""[^>]*>\s*<table class=""LockTable"">(\s*<tr>\s*<td[^>]*>[^<]*</td>\s*</tr>)?\s*<tr>\s*<td>User</td>\s*<td>\s*" &
                       "<span id=""lblUserName""></span>\s*</td>\s*</tr>\s*<tr>\s*<td>Password</td>\s*<td>\s*<input [^>]*id=""txtPassword"" type=""password"" />\s*" &
                       "</td>\s*</tr>\s*<tr>\s*<td colspan=""2"">\s*<button id=""btnContinue"">\s*Continue</button>\s*</td>\s*</tr>\s*</table>\s*</div>\s*<input [^>]*id=""hdnIdleTime""", page)
        Assert.Matches("<input [^>]*id=""hdnCentralHosp""[^>]*>\s*<div class=""HeaderBand"">\s*<h1 id=""lblHospital""[^>]*>Ninth Hospital</h1>\s*<h2 [^>]*>[^<]*</h2>\s*" &
                       "<h1 id=""lblModuleTitle""[^>]*>Finance Interface</h1>\s*</div>\s*<div class=""TopMenu"">\s*<ul class=""TopMenuList"">\s*</ul>\s*</div>\s*</div>", page)
        ' Title-cased from "NINA" and "NURSE", as in the first test.
        Assert.Matches("<div id=""divUserPanel"" class=""UserPanel"">\s*<input [^>]*id=""hdnRefStatus""[^>]*>\s*<span id=""lblDocName"" class=""DocName""></span>\s*" &
                       "<span class=""UserInfo"">\s*<span class=""TextBold"">\s*Nina</span><br />\s*<span class=""TextNormal"">\s*Nurse\s*</span>\s*</span>\s*" &
                       "<span id=""spnUserMenu"" class=""UserMenu"">\s*Nina\s*<img [^>]*/>\s*</span>", page)
        ' Server time in 12-hour form with AM or PM.
        Assert.Matches("<span id=""spnServerTime"" class=""ServerTime"">\s*\d\d:\d\d [AP]M\s*</span>\s*</div>\s*<div id=""divReportMenuSelector""", page)
        ' For a one-hospital user, the chooser holds a single option whose value is "--Select--",
        ' unlike the "0" value in the several-hospital list.
        Assert.Matches("</div>\s*<div id=""divHospitalChooser""[^>]*>\s*<table>\s*<tr>\s*<td>Hospital</td>\s*<td>\s*<select [^>]*id=""DdlHospital""[^>]*>\s*" &
                       "<option value=""--Select--"">--Select--</option>\s*</select>\s*</td>\s*</tr>\s*</table>\s*<div id=""divMsg""[^>]*>\s*</div>\s*</div>\s*" &
                       "(<div class=""aspNetHidden"">|</form>)", page)
    End Sub

End Class
