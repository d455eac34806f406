Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' Reads the installation's own hospital record and the hospitals mapped to a user. Both read
    ''' through DataAccess.Query.
    ''' </summary>
    Public Class HospitalBLL

        ''' <summary>The installation's hospital records; addresses come back as "" when empty.</summary>
        Public Function Retrieve(ByVal criteria As Criteria) As List(Of HospitalDto)
            Dim hospitals As New List(Of HospitalDto)
            ' A Criteria, when given, appends its WHERE clause to this statement through ApplyTo.
            ' Nothing returns every row.
            For Each row As DataRow In Query("SELECT HospitalName, CentralHospital, IFNULL(HospitalAddress1, '') AS HospitalAddress1, " &
                                             "IFNULL(HospitalAddress2, '') AS HospitalAddress2, IFNULL(HospitalAddress3, '') AS HospitalAddress3, " &
                                             "IFNULL(HospitalAddress4, '') AS HospitalAddress4 FROM Hospital", criteria).Rows
                ' CentralHospital is stored as a number, and any nonzero value counts as central.
                ' For example, SetInstallation(True) stores 1, which becomes True.
                hospitals.Add(New HospitalDto With {.HospitalName = row("HospitalName"), .CentralHospital = row("CentralHospital") <> 0,
                                                    .HospitalAddress1 = row("HospitalAddress1"), .HospitalAddress2 = row("HospitalAddress2"),
                                                    .HospitalAddress3 = row("HospitalAddress3"), .HospitalAddress4 = row("HospitalAddress4")})
            Next
            ' No Hospital row gives an empty list, not Nothing.
            Return hospitals
        End Function

        ''' <summary>The hospitals mapped to the user: MH_CODE, MHC_DESC, MHC_ADD1. An empty hospital code
        ''' means all of the user's hospitals.</summary>
        Public Function GetMultiHospital(ByVal userCode As String, ByVal hoCode As String) As DataTable
            ' The statement already has WHERE and ORDER BY, so criteria must stay Nothing; ApplyTo
            ' would append a second WHERE after the ORDER BY. The @p1 = '' test lets a single
            ' statement serve both one hospital and all of them.
            Return Query("SELECT h.MH_CODE, h.MHC_DESC, h.MHC_ADD1 FROM MultiHospital h JOIN UserHospital u ON u.MH_CODE = h.MH_CODE " &
                         "WHERE u.UserCode = @p0 AND (@p1 = '' OR h.MH_CODE = @p1) ORDER BY h.MH_CODE", Nothing, userCode, hoCode)
        End Function

    End Class

    Public Class MultiHospitalBLL

        Public Function RetrieveAsDt(ByVal criteria As Criteria) As DataTable
            ' No IFNULL here, so NULL address lines come back as DBNull in the table.
            Return Query("SELECT MH_CODE, MHC_DESC AS MultiHospitalName, MHC_ADD1 AS MultiAddress1, MHC_ADD2 AS MultiAddress2, " &
                         "MHC_ADD3 AS MultiAddress3, MHC_ADD4 AS MultiAddress4 FROM MultiHospital", criteria)
        End Function

    End Class

    Public Class DoctorBLL

        Public Function Retrieve(ByVal criteria As Criteria) As List(Of DoctorDto)
            Dim doctors As New List(Of DoctorDto)
            For Each row As DataRow In Query("SELECT Salutation, DocName FROM Doctor", criteria).Rows
                ' Concatenating with "" turns a DBNull salutation into an empty string.
                doctors.Add(New DoctorDto With {.Salutation = row("Salutation") & "", .DocName = row("DocName")})
            Next
            Return doctors
        End Function

    End Class

    Public Class SettingsBLL

        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim settings As New HospitalSettingsDto
            ' Only the first row is read. With no row, the default "N" from HospitalSettingsDto
            ' remains.
            Dim table As DataTable = Query("SELECT HideDrHomePageData FROM HospitalSettings", Nothing)
            If table.Rows.Count > 0 Then
                settings.HideDrHomePageData = table.Rows(0)("HideDrHomePageData")
            End If
            Return settings
        End Function

        ''' <summary>The doctor's settings; the defaults when the doctor has none or no code is given.</summary>
        Public Function GetDoctorSettings(ByVal doctorCode As String) As DoctorSettingsDto
            Dim settings As New DoctorSettingsDto
            ' IFNULL keeps a NULL minute count from reaching the Integer property. AutoRefresh is
            ' stored as a number, and any nonzero value means on.
            Dim table As DataTable = Query("SELECT IFNULL(IdleTimoutMinutes, 0) AS IdleTimoutMinutes, AutoRefresh " &
                                           "FROM DoctorSettings WHERE DoCode = @p0", Nothing, doctorCode)
            ' With no row for the code, the settings keep their defaults: 0 minutes and False.
            If table.Rows.Count > 0 Then
                settings.IdleTimoutMinutes = table.Rows(0)("IdleTimoutMinutes")
                settings.AutoRefresh = table.Rows(0)("AutoRefresh") <> 0
            End If
            Return settings
        End Function

        ''' <summary>The doctors marked for the user at the hospital: DO_CODE and UserOpIp (I, O or NULL).</summary>
        Public Function GetMarkedDoctors(ByVal userCode As String, ByVal hoCode As String, ByVal opIp As String, ByVal term As String) As DataTable
            ' Returns the I, O and NULL rows alike, ordered by doctor code.
            Return Query("SELECT DO_CODE, UserOpIp FROM MarkedDoctor WHERE UserCode = @p0 AND MH_CODE = @p1 ORDER BY DO_CODE", Nothing, userCode, hoCode)
        End Function

    End Class

    Public Class MenuBLL

        ''' <summary>The menu items that the user has rights to in the module at the hospital, ordered by group.</summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String,
                                        ByVal rightType As String, ByVal menuType As String) As DataTable
            ' The join through UserMenuRights keeps only the items the user holds rights to at
            ' that hospital. The Module filter drops other modules' items, and MenuGroupId > 0
            ' drops group 0 and below. Ordering by group and then item keeps each group's rows
            ' together.
            Return Query("SELECT g.MenuGroupId, g.MenuGroup, m.MenuId, m.MenuName, m.MenuUrl, m.ReportCode, m.Module " &
                         "FROM Menu m JOIN MenuGroup g ON g.MenuGroupId = m.MenuGroupId JOIN UserMenuRights r ON r.MenuId = m.MenuId " &
                         "WHERE r.MH_CODE = @p0 AND r.UserCode = @p1 AND m.Module = @p2 AND g.MenuGroupId > 0 " &
                         "ORDER BY g.MenuGroupId, m.MenuId", Nothing, hoCode, userCode, moduleCode)
        End Function

    End Class

    Public Class GenFunction

        ''' <summary>Appends a dated line to the log file that web.config's LogFile setting names.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal pageName As String, ByVal userCode As String)
            ' This stamp format is what the tests match in fa.log.
            Dim line As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message
            ' ex.ToString adds the exception type, message and stack trace after the message.
            If ex IsNot Nothing Then line &= " " & ex.ToString
            ' MapPath turns the LogFile setting's virtual path into a file path. AppendAllText
            ' creates the file when it is missing.
            File.AppendAllText(HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile")), line & Environment.NewLine)
        End Sub

    End Class

    Public Class UserProfileBLL
    End Class

    Public Class SpecialityBLL
    End Class

End Namespace
