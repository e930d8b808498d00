Namespace Cylaza.Mediware.CAS.Domain
    Public Class OpConsultDto
        ''' <summary>
        ''' This is "" rather than Nothing when the consultation or its value is missing.
        ''' </summary>
        Public Property OtherDiagnosis As String
    End Class
End Namespace
