Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    Public Class OpConsultBLL

        ''' <summary>The patient's last out-patient consultation with the doctor; 0 if none.</summary>
        Public Function GetLastConsultation(ByVal PtNo As String, ByVal DoCode As String) As Long
            ' Only out-patient consultations (ip_no NULL) count. Ties on visit_date go to the
            ' higher tr_no, and If turns the Nothing of no row into 0.
            Return If(DataAccess.Scalar("SELECT tr_no FROM consultations WHERE pt_no = @pt AND do_code = @do AND ip_no IS NULL " &
                                        "ORDER BY visit_date DESC, tr_no DESC LIMIT 1", "pt", PtNo, "do", DoCode), 0L)
        End Function

        Public Function GetOpConsultation(ByVal TrNo As Long) As OpConsultDto
            Dim oDto As New OpConsultDto
            ' Convert.ToString makes both a missing consultation (Nothing) and a NULL
            ' other_diagnosis (DBNull) into "".
            oDto.OtherDiagnosis = Convert.ToString(DataAccess.Scalar("SELECT other_diagnosis FROM consultations WHERE tr_no = @tr", "tr", TrNo))
            Return oDto
        End Function

    End Class
End Namespace
