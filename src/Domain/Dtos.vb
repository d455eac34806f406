Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>The installation's hospital record.</summary>
    Public Class HospitalDto
        ''' <summary>
        ''' Defaults to "" so that an unset name or address reads as empty, not Nothing.
        ''' </summary>
        Public Property HospitalName As String = ""
        Public Property CentralHospital As Boolean
        Public Property HospitalAddress1 As String = ""
        Public Property HospitalAddress2 As String = ""
        Public Property HospitalAddress3 As String = ""
        Public Property HospitalAddress4 As String = ""
    End Class

    Public Class DoctorDto
        Public Property Salutation As String = ""
        Public Property DocName As String = ""
    End Class

    Public Class HospitalSettingsDto
        ''' <summary>
        ''' Stays "N" when HospitalSettings has no row.
        ''' </summary>
        Public Property HideDrHomePageData As String = "N"
    End Class

    Public Class DoctorSettingsDto
        ''' <summary>
        ''' Stays 0 when the doctor has no settings row. The tests expect no idle timer in that
        ''' case.
        ''' </summary>
        Public Property IdleTimoutMinutes As Integer
        Public Property AutoRefresh As Boolean
    End Class

    Public Class SpecialityDto
    End Class

End Namespace
