Namespace Cylaza.Mediware.CAS.Domain
    Public Class DoctorSettingsDto
        Public Property ShowAllDiagnosis As Boolean
        ''' <summary>
        ''' "N" stays when the doctor has no settings row.
        ''' </summary>
        Public Property DisplayOPConsultDatatoDS As String = "N"
    End Class
End Namespace
