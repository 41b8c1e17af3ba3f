Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Reads settings rows into DTOs whose defaults stand when a row is missing.
    ''' </summary>
    Public Class SettingsBLL

        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim settings As New HospitalSettingsDto
            ' LIMIT 1 with no ORDER BY takes whichever row the database returns first; with no row
            ' WebImagePath stays empty.
            Dim dt As DataTable = GetTable("SELECT webimagepath FROM hospitalsettings LIMIT 1")
            If dt.Rows.Count > 0 Then settings.WebImagePath = Convert.ToString(dt.Rows(0)("webimagepath"))
            Return settings
        End Function

        'The doctor's settings; all off when the doctor has none or no code is given.
        Public Function GetDoctorSettings(ByVal doCode As String) As DoctorSettingsDto
            Dim settings As New DoctorSettingsDto
            If String.IsNullOrEmpty(doCode) Then Return settings
            Dim dt As DataTable = GetTable("SELECT doctrwisepatientsearch FROM doctorsettings WHERE do_code = @p0", doCode)
            ' CBool needs a non-null value; an absent row leaves the setting False.
            If dt.Rows.Count > 0 Then settings.DoctrWisePatientSearch = CBool(dt.Rows(0)("doctrwisepatientsearch"))
            Return settings
        End Function
    End Class
End Namespace
