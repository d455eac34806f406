Imports System.Linq
Imports Microsoft.VisualBasic
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class FA_FAHome
    Inherits System.Web.UI.MasterPage

#Region "Page Event"

    ''' <summary>
    ''' Runs the hospital, header and menu setup only on the first request, in this order. When the
    ''' user has exactly one hospital, LoadHospital also calls Load_Details, which runs
    ''' FillHospitalInfo and LoadMenu again. Their later assignments are the ones left on the
    ''' controls.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objSBLL As New SettingsBLL
        Dim objSDto As New DoctorSettingsDto
        Dim HstDto As New HospitalSettingsDto
        Dim oUserProfileBLL As New UserProfileBLL

        If Len(Me.Session("UserCode")) <= 0 Then
        End If

        HstDto = objSBLL.GetHospitalSettings

        If Not IsPostBack Then

            LoadHospital()
            FillHospitalInfo()
            LoadMenu()

        End If

    End Sub

#End Region

#Region "Functions/Procedure"

    ''' <summary>
    ''' Fills the header's hospital name and address, the doctor name and the idle timer from the
    ''' settings and session values. Any exception is written to the log file instead of being
    ''' raised, so the page still renders.
    ''' </summary>
    Private Sub FillHospitalInfo()

        Dim gn As New GenFunction
        Dim _doc As New DoctorBLL
        Dim doc As New DoctorDto
        Dim _mst As New HospitalBLL
        Dim _MstDto As New HospitalDto
        Dim _MhospitalBLL As New MultiHospitalBLL
        Dim _splBll As New SpecialityBLL
        Dim _spDto As New SpecialityDto
        Dim _Ctr As New Criteria
        Dim _dtSetttings As New HospitalSettingsDto
        Dim _settingsBll As New SettingsBLL
        Dim _dt As New DataTable
        Dim _dtMultiHosp As New DataTable

        Try

            ' Takes the first hospital record returned for an empty criteria set; that record
            ' decides whether the central-hospital branch below is used.
            _MstDto = _mst.Retrieve(_Ctr).ElementAtOrDefault(0)

            lblHospital.InnerText = _MstDto.HospitalName
            Dim _Address As String = ""

            ' For a non-central hospital, the four address lines are trimmed and joined with ", ",
            ' skipping blank ones. For example, Address1 "A", Address2 "", Address3 "C", Address4
            ' "" gives "A, C".
            If _MstDto.CentralHospital = False Then
                lblHospital.InnerText = _MstDto.HospitalName

                If _MstDto.HospitalAddress1.Trim.Length > 0 Then
                    _Address = _MstDto.HospitalAddress1.Trim
                End If
                If _MstDto.HospitalAddress2.Trim.Length > 0 Then
                    If _Address.Length > 0 Then
                        _Address = _Address & ", " & _MstDto.HospitalAddress2.Trim
                    Else
                        _Address = _MstDto.HospitalAddress2.Trim
                    End If
                End If
                If _MstDto.HospitalAddress3.Trim.Length > 0 Then
                    If _Address.Length > 0 Then
                        _Address = _Address & ", " & _MstDto.HospitalAddress3.Trim
                    Else
                        _Address = _MstDto.HospitalAddress3.Trim
                    End If
                End If
                If _MstDto.HospitalAddress4.Trim.Length > 0 Then
                    If _Address.Length > 0 Then
                        _Address = _Address & ", " & _MstDto.HospitalAddress4.Trim
                    Else
                        _Address = _MstDto.HospitalAddress4.Trim
                    End If
                End If
            Else
                ' The same criteria object is reused, so it is cleared before filtering the
                ' multi-hospital table by the session's HoCode.
                _Ctr.Clear()
                _Ctr.Add("MH_Code", "=", Convert.ToString(Session("HoCode")), "")
                Dim hostDt As DataTable = _MhospitalBLL.RetrieveAsDt(_Ctr)
                If Not IsNothing(hostDt) AndAlso hostDt.Rows.Count > 0 Then
                    lblHospital.InnerText = hostDt.Rows(0).Item("MultiHospitalName")

                    ' Database nulls are skipped here rather than blanks, so a non-null empty
                    ' column still adds a separator.
                    If Not IsDBNull(hostDt.Rows(0).Item("MultiAddress1")) Then

                        _Address = hostDt.Rows(0).Item("MultiAddress1")

                    End If
                    If Not IsDBNull(hostDt.Rows(0).Item("MultiAddress2")) Then

                        If _Address.Length > 0 Then
                            _Address = _Address & ", " & hostDt.Rows(0).Item("MultiAddress2")
                        Else
                            _Address = hostDt.Rows(0).Item("MultiAddress2")
                        End If


                    End If

                    If Not IsDBNull(hostDt.Rows(0).Item("MultiAddress3")) Then


                        If _Address.Length > 0 Then
                            _Address = _Address & ", " & hostDt.Rows(0).Item("MultiAddress3")
                        Else
                            _Address = hostDt.Rows(0).Item("MultiAddress3")
                        End If

                    End If

                    If Not IsDBNull(hostDt.Rows(0).Item("MultiAddress4")) Then


                        If _Address.Length > 0 Then
                            _Address = _Address & ", " & hostDt.Rows(0).Item("MultiAddress4")
                        Else
                            _Address = hostDt.Rows(0).Item("MultiAddress4")
                        End If

                    End If
                End If
            End If

            ' Removes any trailing comma that a blank final part could leave behind.
            _Address = _Address.Trim.TrimEnd(","c)

            lblHospitalAddress.InnerText = _Address.Trim.TrimEnd(","c)

            ' A per-user hospital row, when present, overrides the name set above with MHC_DESC.
            ' Its address replaces the composed one unless the hospital settings hide home page
            ' data; in that case only the "Y" flag is passed to the client.
            _dtMultiHosp = _mst.GetMultiHospital(Session("usercode"), Session("HoCode"))

            If _dtMultiHosp.Rows.Count > 0 Then

                lblHospital.InnerText = _dtMultiHosp.Rows(0).Item("MHC_DESC")
                _dtSetttings = _settingsBll.GetHospitalSettings

                If _dtSetttings.HideDrHomePageData = "Y" Then
                    hidHideHome.Value = _dtSetttings.HideDrHomePageData
                Else
                    If Not IsDBNull(_dtMultiHosp.Rows(0).Item("MHC_ADD1")) Then
                        _Address = _dtMultiHosp.Rows(0).Item("MHC_ADD1")
                        lblHospitalAddress.InnerText = _Address
                    End If
                End If


            End If



            ' A doctor code posted in the hidden field wins and is saved to the session. Otherwise
            ' the session's code is used, so the selection survives later requests.
            Dim _docCode As String = hdnDocCode.Value

            If _docCode.Trim.Length > 0 Then
                Me.Session("DoCode") = _docCode.Trim
            Else
                _docCode = Session("DoCode")

            End If

            ' In IP mode the doctor name and idle timer are not set up; in any other mode they
            ' depend on a doctor code being known.
            If hdnOPIP.Value = "Ip" Then

            Else

                If Len(_docCode) > 0 Then
                    _Ctr.Clear()
                    _Ctr.Add("DoCode", "=", _docCode, "")

                    doc = _doc.Retrieve(_Ctr).ElementAtOrDefault(0)
                    If Not doc Is Nothing Then
                        ' Both parts are JavaScript-string-encoded so quotes in the name cannot
                        ' break the single-quoted literal. The name is shown in proper case, after
                        ' the salutation.
                        RunScript("$('#lblDocName').text('" & HttpUtility.JavaScriptStringEncode(doc.Salutation) & " " & HttpUtility.JavaScriptStringEncode(StrConv(doc.DocName, vbProperCase)) & "');", True)

                        Dim objSBLLOUT As New SettingsBLL
                        Dim objSDtoOUT As New DoctorSettingsDto
                        objSDtoOUT = objSBLLOUT.GetDoctorSettings(_docCode)

                        ' The setting is in minutes and the client timer takes milliseconds; for
                        ' example, 15 gives 15 × 60 × 1000 = 900000. Zero or a missing value
                        ' starts no timer.
                        If Not IsNothing(objSDtoOUT.IdleTimoutMinutes) AndAlso objSDtoOUT.IdleTimoutMinutes > 0 Then
                            RunScript("$.idleTimer(" & objSDtoOUT.IdleTimoutMinutes * 60 * 1000 & ");")
                        End If
                    End If
                End If
            End If

            Dim _term As String = ""
            Dim _filterDoctors As String = ""
            Dim _hospAddress As String = ""

            _dt = _settingsBll.GetMarkedDoctors(Session("UserCode"), Session("hoCode"), IIf(hdnOPIP.Value = "Ip", "I", "O"), "")

        Catch ex As Exception
            gn.AddToLogFile("FillHospitalInfo " & ex.Message, Nothing, "", "")

        End Try

    End Sub

    ''' <summary>
    ''' Builds the accordion menu HTML from the user's menu rows. It returns True when the build
    ''' completes and False when an exception was logged.
    ''' </summary>
    Private Function LoadMenu() As Boolean
        Dim objuamb As New MenuBLL
        Dim Dt_Menu As DataTable = New DataTable
        Dim _returnValue As Boolean
        Dim _tempMenuId As Integer
        Dim _sb As New StringBuilder
        Dim _custom_Menu_Html As String = ""

        Try

            ' The rows are fetched for the session's hospital, user code and user name. The
            ' grouping loop below expects rows of the same MenuGroupId to come together.
            Dt_Menu = objuamb.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "FA", "E", "MM")

            If Dt_Menu.Rows.Count > 0 Then

                RunScript("$('#divHomeMenu').show();", True)

                _sb.AppendLine("<div class='MenuToolDiv'>")
                _sb.AppendLine("<img src='../img/CommonMenuSeletorWhite.png' style='vertical-align: middle; height: 20px;padding: 5px;'> Menu")
                _sb.AppendLine("</div>")

            End If

            ' _tempMenuId starts at 0, so the first group opens without closing a previous one.
            ' Each later change of MenuGroupId closes the open article and div before starting the
            ' next radio-driven group.
            For Each drw As DataRow In Dt_Menu.Select
                If _tempMenuId <> drw("MenuGroupId") Then
                    If _tempMenuId > 0 Then
                        _sb.AppendLine("</article>")
                        _sb.AppendLine("</div>")
                    End If
                    _sb.AppendLine("<div class='divMenuGroup'>")
                    _sb.AppendLine("<input id='ac-" & drw("MenuGroupId") & "' name='accordion' type='radio' />")
                    _sb.AppendLine("<label class='GroupTitle' for='ac-" & drw("MenuGroupId") & "'>" & drw("MenuGroup") & "</label>")
                    _sb.AppendLine("<article class='ac-medium'>")
                End If

                _custom_Menu_Html = drw("MenuUrl")
                ' Only URLs that already have a query string get "&" and have their @ placeholders
                ' replaced with session values. URLs without one get "?" so the added parameters
                ' form a valid query.
                If drw("MenuUrl").ToString.IndexOf("?") > -1 Then

                    _custom_Menu_Html = drw("MenuUrl") & "&"

                    _custom_Menu_Html = _custom_Menu_Html.Replace("@Ou_Code", Session("OutletCode"))
                    _custom_Menu_Html = _custom_Menu_Html.Replace("@usercode", Session("UserCode"))
                    _custom_Menu_Html = _custom_Menu_Html.Replace("@username", Session("UserName"))
                    _custom_Menu_Html = _custom_Menu_Html.Replace("@HoCode", Session("HoCode"))
                    _custom_Menu_Html = _custom_Menu_Html.Replace("@DoCode", Session("DoCode"))

                Else
                    _custom_Menu_Html = drw("MenuUrl") & "?"

                End If


                ' Every link carries its menu id, group id and module, plus Code only when
                ' ReportCode is positive. For example, "Rpt.aspx?h=@HoCode" with HoCode H1, MenuId
                ' 5, ReportCode 0, group 2 and module FA becomes
                ' "Rpt.aspx?h=H1&Nsubmenuid=5&Submenuid=2&Module=FA".
                _custom_Menu_Html = _custom_Menu_Html & "Nsubmenuid=" & drw("MenuId")

                If drw("ReportCode") > 0 Then
                    _custom_Menu_Html = _custom_Menu_Html & "&Code=" & drw("ReportCode")
                End If

                _custom_Menu_Html = _custom_Menu_Html & "&Submenuid=" & drw("MenuGroupId")

                _custom_Menu_Html = _custom_Menu_Html & "&Module=" & drw("Module")

                ' The ExtUrl class is added when "exturl" appears anywhere after the first
                ' character of the built URL, ignoring case. The client can use the class to treat
                ' those links differently.
                _sb.AppendLine("<div id='" & drw("MenuId") & "' data-url='" & _custom_Menu_Html & "' class='SMenu " & IIf(_custom_Menu_Html.ToLower.IndexOf("exturl") > 0, "ExtUrl", "") & "'>" & drw("MenuName") & "</div>")

                _tempMenuId = drw("MenuGroupId")

            Next

            ' Closes the last group's tags, which the loop leaves open.
            If _tempMenuId > 0 Then
                _sb.AppendLine("</article>")
                _sb.AppendLine("</div>")
            End If

            If Dt_Menu.Rows.Count > 0 Then
                menuContainer.InnerHtml = _sb.ToString
                divHomeMenu.Visible = True
            Else
                menuContainer.InnerHtml = "<div style='margin-top:10px;padding-left:10px;font-size:12px;'>There is no menu available for you. You have no rights !</div>"
                divHomeMenu.Visible = False
            End If
            _returnValue = True
        Catch ex As Exception
            Dim th As New GenFunction
            th.AddToLogFile("LoadMenu: " & ex.Message, Nothing, "", "")
            _returnValue = False
        End Try

        Return _returnValue

    End Function

#End Region

#Region "Common_Functions"

    ''' <summary>
    ''' When addScriptTag is set, the script is wrapped so it runs after the DOM is ready. The
    ''' registration key joins the current time to the second with a random number, so several calls
    ''' in one request get separate keys instead of being dropped as duplicates.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Reads the hospitals linked to the user. Exactly one row is stored as the session HoCode and
    ''' its details are loaded at once. Several rows fill the dropdown so the user can choose. No
    ''' rows changes nothing.
    ''' </summary>
    Private Sub LoadHospital()

        Dim _hospital As New HospitalBLL
        Dim _PtInfoDT As New DataTable
        Dim _Address As String = ""
        Try


            _PtInfoDT = _hospital.GetMultiHospital(Session("UserCode"), "")
            If _PtInfoDT.Rows.Count > 0 Then
                If _PtInfoDT.Rows.Count = 1 Then


                    Session.Add("HoCode", _PtInfoDT.Rows(0).Item("MH_CODE"))
                    lblHospital.InnerText = _PtInfoDT.Rows(0).Item("MH_CODE")
                    Load_Details()

                    If Not IsDBNull(_PtInfoDT.Rows(0).Item("MHC_ADD1")) Then
                        _Address = _PtInfoDT.Rows(0).Item("MHC_ADD1")
                    End If

                    lblHospitalAddress.InnerText = _Address

                ElseIf _PtInfoDT.Rows.Count > 1 Then
                    DdlHospital.DataSource = _PtInfoDT
                    DdlHospital.DataTextField = "MHC_DESC"
                    DdlHospital.DataValueField = "MH_CODE"
                    DdlHospital.DataBind()

                    ' The "--Select--" item is inserted at index 0 with value "0", ahead of the
                    ' bound hospitals, so no real hospital is preselected.
                    DdlHospital.Items.Insert(0, New ListItem("--Select--", "0"))

                End If
            End If

        Catch ex As Exception
            Dim th As New GenFunction
            th.AddToLogFile("LoadHospital: " & ex.Message, Nothing, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Loads doctor settings and the marked-doctor list for the selected hospital. It then
    ''' refreshes the header and menu so they reflect the HoCode just stored in the session.
    ''' </summary>
    Private Sub Load_Details()
        Dim objsbll As New SettingsBLL
        Dim ObjSdto As New DoctorSettingsDto
        Dim ObjhSdto As New HospitalSettingsDto

        Try
            ObjSdto = objsbll.GetDoctorSettings(Session("DoCode"))


            ' Seeds the hidden doctor code from the session when it is blank, because
            ' FillHospitalInfo reads that field first.
            If hdnDocCode.Value.Trim.Length = 0 Then
                hdnDocCode.Value = Session("DoCode")
            End If
            FillHospitalInfo()
            LoadMenu()


            Dim _dt As New DataTable
            Dim _term As String = ""

            _dt = objsbll.GetMarkedDoctors(Session("UserCode"), Session("hoCode"), IIf(hdnOPIP.Value = "Ip", "I", "O"), "")

            ' Keeps only rows whose UserOpIp is 'I' or null. The count is checked first because
            ' CopyToDataTable throws on an empty sequence; when nothing matches, hdnDocCodeTemp
            ' keeps its previous value.
            If _dt.Select("UserOpIp='I' or UserOpIp is null").Count > 0 Then
                _dt = _dt.Select("UserOpIp='I'  or UserOpIp is null").CopyToDataTable

                For Each dr As DataRow In _dt.Rows
                    If Not IsDBNull(dr("DO_CODE")) Then
                        _term = _term & dr("DO_CODE") & ","
                    End If
                Next
                ' The doctor codes are joined with commas and the trailing one is cut off; for
                ' example, D1 and D2 give "D1,D2".
                If Not String.IsNullOrEmpty(_term) Then
                    hdnDocCodeTemp.Value = _term.Substring(0, _term.LastIndexOf(","))
                Else
                    hdnDocCodeTemp.Value = ""

                End If

            End If

            ' Passes the doctor's auto-refresh setting to the client as "Y" or "N".
            If ObjSdto.AutoRefresh = True Then
                hdnPageAutoRefresh.Value = "Y"
            Else
                hdnPageAutoRefresh.Value = "N"
            End If


        Catch ex As Exception
            Dim th As New GenFunction
            th.AddToLogFile("Load_Details: " & ex.Message, Nothing, "", "")
        End Try

    End Sub

#End Region

End Class
