Namespace Cylaza.Mediware.CAS.Domain
    Public Class IPConsultDto
        ''' <summary>
        ''' This stays the default Date when the admission has no consultation.
        ''' </summary>
        Public Property VisitDate As Date
    End Class
End Namespace
