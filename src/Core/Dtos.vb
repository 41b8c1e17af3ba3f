Namespace Cylaza.Mediware.CAS.Core

    Public Class HospitalSettingsDto
        ''' <summary>
        ''' Stays empty unless GetHospitalSettings finds a settings row.
        ''' </summary>
        Public Property WebImagePath As String = ""
    End Class

    Public Class DoctorSettingsDto
        Public Property DoctrWisePatientSearch As Boolean
    End Class

    Public Class MRDBlockPatientDto
        ''' <summary>
        ''' The patient number CheckBlockedPatient looks up; empty skips the query.
        ''' </summary>
        Public Property BPC_Ending As String = ""
    End Class
End Namespace
