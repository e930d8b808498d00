Namespace Cylaza.Mediware.CAS.Core
    Public Class DischargeSummaryBLL

        ''' <summary>Records TrSlno on the admission's discharge summary of that doctor.</summary>
        Public Function UpdateTrslno(ByVal TrSlno As String, ByVal IpNo As String, ByVal DoCode As String) As Boolean
            Return DataAccess.Execute("UPDATE discharge_summaries SET tr_slno = @tr WHERE ip_no = @ip AND do_code = @do",
                                      "tr", TrSlno, "ip", IpNo, "do", DoCode) > 0
        End Function

        ''' <summary>The admission's discharge summary; an empty or missing CVSLNO, TRSLNo or DoCode does not filter.</summary>
        Public Function GetDischargeSummary(ByVal IPNO As String, ByVal CVSLNO As String, ByVal TRSLNo As String, ByVal DoCode As String) As DataTable
            Return DataAccess.GetTable("SELECT s.ds_slno, s.dsc_approval, s.dsc_diagnosis, s.dsc_seniorresident, d.doc_name " &
                "FROM discharge_summaries s LEFT JOIN doctors d ON d.do_code = s.dsc_seniorresident " &
                "WHERE s.ip_no = @ip AND (COALESCE(@cv, '') = '' OR s.cv_slno = @cv) AND (COALESCE(@tr, '') = '' OR s.tr_slno = @tr) " &
                "AND (COALESCE(@do, '') = '' OR s.do_code = @do) ORDER BY s.ds_slno",
                "ip", IPNO, "cv", CVSLNO, "tr", TRSLNo, "do", DoCode)
        End Function

    End Class
End Namespace
