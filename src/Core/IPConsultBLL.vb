Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>In-patient consultations; the page only creates it.</summary>
    Public Class IPConsultBLL
    End Class
End Namespace
