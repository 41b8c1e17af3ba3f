Namespace Cylaza.Mediware.CAS.Domain

    'Business classes of other screens; the Patient Search page only creates them.
    Public Class DoctorBLL
    End Class

    Public Class AppointmentBLL
    End Class

    Public Class ScheduleBLL
    End Class

    Public Class SpecialityBLL
    End Class

    Public Class SalutationBLL
    End Class
End Namespace
