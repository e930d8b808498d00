Namespace Cylaza.Mediware.CAS.Core
    Public Class DiagnosisBLL

        ''' <summary>True when the ICD is excluded for the admission (by the admission's insurance).</summary>
        Public Function CheckIfExcludedICD(ByVal IcdCode As String, ByVal PtNo As String, ByVal IpNo As String, ByVal DoCode As String, ByVal VisitType As String) As Boolean
            Return DataAccess.Scalar("SELECT icd_excluded(@ip, @icd)", "ip", IpNo, "icd", IcdCode)
        End Function

    End Class
End Namespace
