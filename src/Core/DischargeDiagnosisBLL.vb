Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Every diagnosis loader goes through DiagnosisRows, so the page binds the same twelve columns
    ''' whatever the source. SaveEditDischargeDiagnosis writes the header and its rows in one
    ''' transaction.
    ''' </summary>
    Public Class DischargeDiagnosisBLL

        ''' <summary>The summary's other diagnosis, its senior resident and that doctor's name.</summary>
        Public Function GetDischargeSummary(ByVal IpNo As String, ByVal CVSLNO As String, ByVal TRSLNo As String) As DataTable
            ' DoCode Nothing means the doctor is not filtered. An empty CVSLNO or TRSLNo also
            ' matches any summary of the admission.
            Return New DischargeSummaryBLL().GetDischargeSummary(IpNo, CVSLNO, TRSLNo, Nothing)
        End Function

        ''' <summary>The summary's saved diagnoses of the module ("" the doctor's, else the insurance desk's).</summary>
        Public Function LoadDiagnosis(ByVal IpNo As String, ByVal Moduleno As String, ByVal PtNo As String, ByVal DsSlno As Long) As DataTable
            ' Rows are saved with module = CallFrom, so Moduleno here must be the CallFrom used at
            ' save time (the tests pass "InsuranceDL"). Nothing and "" both select the doctor's
            ' rows. The join on s.ip_no keeps out a ds_slno belonging to another admission.
            Return DiagnosisRows("discharge_diagnoses d JOIN discharge_summaries s ON s.ds_slno = d.ds_slno", "d.ddc_verify",
                                 "d.ds_slno = @ds AND d.module = COALESCE(@module, '') AND s.ip_no = @ip", "ds", DsSlno, "module", Moduleno, "ip", IpNo)
        End Function

        ''' <summary>The diagnoses recorded in the admission's in-patient consultations.</summary>
        Public Function LoadIPDiagnosis(ByVal IPNo As String, ByVal PtNo As String, ByVal DoCode As String) As DataTable
            ' Consultation rows carry no verify flag, so the literal 'N' fills ddc_verify. Rows of
            ' every consultation of the admission for that patient are returned.
            Return DiagnosisRows(ConsultSource, "'N'", "s.ip_no = @ip AND s.pt_no = @pt", "ip", IPNo, "pt", PtNo)
        End Function

        ''' <summary>The diagnoses of the patient's last out-patient consultation with the doctor.</summary>
        Public Function LoadOPDiagnosis(ByVal PtNo As String, ByVal DoCode As String) As DataTable
            ' GetLastConsultation gives 0 when the patient has no out-patient consultation with
            ' the doctor, and then only consultation rows with tr_no 0 can match.
            Return DiagnosisRows(ConsultSource, "'N'", "s.tr_no = @tr", "tr", New OpConsultBLL().GetLastConsultation(PtNo, DoCode))
        End Function

        ''' <summary>
        ''' The aliases d and s must stay, because DiagnosisRows' select and joins refer to them.
        ''' </summary>
        Private Const ConsultSource As String = "consultation_diagnoses d JOIN consultations s ON s.tr_no = d.tr_no"

        ''' <summary>The columns the page binds, for diagnosis rows d of a summary or consultation s.</summary>
        Private Function DiagnosisRows(ByVal source As String, ByVal verify As String, ByVal where As String, ByVal ParamArray args() As Object) As DataTable
            ' verify and where are spliced into the SQL text, so they must be constant fragments,
            ' with all values passed in args. Version and category fall back to icd_master when
            ' the row's is NULL or ''. icdexcluded is 'Y' or 'N' per row from icd_excluded. Rows
            ' come out by level, then by code. Column names come back lower-case, and DataTable
            ' lookups such as "ICD_CODE" still find them.
            Return DataAccess.GetTable("SELECT d.icd_code, m.icd_desc, COALESCE(NULLIF(d.icd_version, ''), m.icd_version) AS icd_version, " &
                "d.icd_level, d.icd_type, COALESCE(NULLIF(d.dgcat_code, ''), m.dgcat_code) AS dgcat_code, " & verify & " AS ddc_verify, " &
                "CASE WHEN icd_excluded(s.ip_no, d.icd_code) THEN 'Y' ELSE 'N' END AS icdexcluded, d.pa_code, p.pac_desc, " &
                "s.complaints, doc.doc_name AS doctorname FROM " & source &
                " LEFT JOIN icd_master m ON m.icd_code = d.icd_code LEFT JOIN poa_master p ON p.pa_code = d.pa_code " &
                "LEFT JOIN doctors doc ON doc.do_code = s.do_code WHERE " & where & " ORDER BY d.icd_level, d.icd_code", args)
        End Function

        ''' <summary>VisitDate: the date of the admission's last in-patient consultation.</summary>
        Public Function GetIPDiagnosis(ByVal IPNo As String, ByVal PtNo As String, ByVal DoCode As String) As IPConsultDto
            Dim iDto As New IPConsultDto
            ' This is the admission's latest visit_date. With no consultation, Scalar gives
            ' Nothing and VisitDate keeps the default Date.
            iDto.VisitDate = If(DataAccess.Scalar("SELECT visit_date FROM consultations WHERE ip_no = @ip ORDER BY visit_date DESC LIMIT 1", "ip", IPNo), Nothing)
            Return iDto
        End Function

        ''' <summary>Admitdate as text "dd/MM/yyyy hh:mm:ss tt", Ipd_disc as a date (today while not discharged).</summary>
        Public Function GetIPadmissDischarge(ByVal IPNo As String) As DataTable
            ' The to_char pattern produces text the page's "dd/MM/yyyy hh:mm:ss tt" format parses
            ' exactly; for example, 14:30 becomes "02:30:00 PM". A NULL disc_date becomes the
            ' current local timestamp.
            Return DataAccess.GetTable("SELECT to_char(admit_date, 'DD/MM/YYYY HH12:MI:SS AM') AS admitdate, COALESCE(disc_date, localtimestamp) AS ipd_disc " &
                                       "FROM admissions WHERE ip_no = @ip", "ip", IPNo)
        End Function

        ''' <summary>The patient's age today, split into years, months and days.</summary>
        Public Function GetPatAge(ByVal PtNo As String) As DataTable
            ' age() returns an interval, and date_part splits it. A date of birth 30 years and 5
            ' days ago gives 30, 0, 5.
            Return DataAccess.GetTable("SELECT date_part('year', a)::int AS ptn_yearage, date_part('month', a)::int AS ptn_monthage, date_part('day', a)::int AS ptn_dayage " &
                                       "FROM (SELECT age(current_date, dob) AS a FROM patients WHERE pt_no = @pt) x", "pt", PtNo)
        End Function

        ''' <summary>Creates (mode "") or edits (mode "E", MsDto.DSSlNo) the summary and replaces its diagnosis rows of the module,
        ''' in one transaction. opipVal is who saved ("W" MRD, "I" insurance, "" doctor); CallFrom is the module
        ''' (the page's CallFrom in the insurance modes, else ""), Moduleno its number. Returns "True" or "False".</summary>
        Public Function SaveEditDischargeDiagnosis(ByVal MsDto As DischargeDiagnosisMastDto, ByVal mode As String, ByVal opipVal As String, ByVal Moduleno As String,
                                                   ByVal CallFrom As String, ByVal complaints As String, ByVal saveComplaints As String) As String
            ' Any exception is logged and returns "False". The Using disposes the transaction
            ' without Commit, so nothing of the save is kept; the failed-save test checks that no
            ' summary remains.
            Try
                Using cn As NpgsqlConnection = DataAccess.Open(), tx As NpgsqlTransaction = cn.BeginTransaction()
                    ' This single array serves the UPDATE, the INSERT and the complaints update,
                    ' and slot 1 holds the summary number. Convert.ToString makes a missing
                    ' OtherDiagnosis "", and doubled quotes collapse, so "O''Brien sign" is stored
                    ' as "O'Brien sign".
                    Dim args() As Object = {"ds", MsDto.DSSlNo, "ip", MsDto.IPNO, "pt", MsDto.PT_NO, "do", MsDto.DO_CODE, "cv", MsDto.CvSlno, "tr", MsDto.TrSlno,
                        "other", Convert.ToString(MsDto.OtherDiagnosis).Replace("''", "'"), "senior", MsDto.SeniorResidentCode, "admit", MsDto.IPD_date,
                        "disc", MsDto.IPD_disc, "day", MsDto.DayAge, "month", MsDto.MonthAge, "year", MsDto.YearAge, "us", MsDto.US_CODE, "by", opipVal,
                        "modno", Moduleno, "complaints", complaints}
                    ' Only mode "E" updates the row MsDto.DSSlNo; ip_no, pt_no and do_code keep
                    ' their values. Any other mode inserts a new summary.
                    If mode = "E" Then
                        DataAccess.Command(cn, "UPDATE discharge_summaries SET cv_slno = @cv, tr_slno = @tr, dsc_diagnosis = @other, dsc_seniorresident = @senior, " &
                            "ipd_date = @admit, ipd_disc = @disc, day_age = @day, month_age = @month, year_age = @year, us_code = @us, saved_by = @by, " &
                            "module_no = @modno WHERE ds_slno = @ds", args).ExecuteNonQuery()
                    Else
                        ' The new ds_slno from RETURNING replaces slot 1, so the complaints
                        ' update, the delete and the row inserts below address the new summary.
                        args(1) = DataAccess.Command(cn, "INSERT INTO discharge_summaries (ip_no, pt_no, do_code, cv_slno, tr_slno, dsc_diagnosis, dsc_seniorresident, " &
                            "ipd_date, ipd_disc, day_age, month_age, year_age, us_code, saved_by, module_no) VALUES (@ip, @pt, @do, @cv, @tr, @other, @senior, " &
                            "@admit, @disc, @day, @month, @year, @us, @by, @modno) RETURNING ds_slno", args).ExecuteScalar()
                    End If
                    ' Complaints are written only when saveComplaints is "1"; otherwise the stored
                    ' value stays.
                    If saveComplaints = "1" Then
                        DataAccess.Command(cn, "UPDATE discharge_summaries SET complaints = @complaints WHERE ds_slno = @ds", args).ExecuteNonQuery()
                    End If
                    ' Only this module's rows are cleared, with Nothing or "" meaning the doctor's
                    ' ''. An insurance save with "InsuranceDL" leaves the doctor's rows as they
                    ' are.
                    DataAccess.Command(cn, "DELETE FROM discharge_diagnoses WHERE ds_slno = @ds AND module = COALESCE(@module, '')", "ds", args(1), "module", CallFrom).ExecuteNonQuery()
                    ' ds_slno and module come from the summary, not the row. An empty level, type
                    ' or PA code is stored as NULL, a missing verify flag as 'N', and a default
                    ' Date verify date as NULL. A non-numeric level or type makes the cast fail,
                    ' and with it the whole save.
                    For Each d As DischargeDiagnosisDto In MsDto.DischargeDiagList
                        DataAccess.Command(cn, "INSERT INTO discharge_diagnoses (ds_slno, module, icd_code, icd_version, icd_level, icd_type, dgcat_code, do_code, us_code, " &
                            "pa_code, datafrom, ip_no, pt_no, ddc_verify, ddc_verifyuscode, ddc_verifydate) VALUES (@ds, COALESCE(@module, ''), @icd, @version, " &
                            "NULLIF(@level, '')::int, NULLIF(@type, '')::int, @cat, @do, @us, NULLIF(@pa, ''), @from, @ip, @pt, COALESCE(@verify, 'N'), @vus, " &
                            "NULLIF(@vdate, '0001-01-01'::timestamp))", "ds", args(1), "module", CallFrom, "icd", d.ICD_CODE, "version", d.ICD_Version,
                            "level", d.level, "type", d.type, "cat", d.DGCAT_CODE, "do", d.DO_CODE, "us", d.US_CODE, "pa", d.PA_CODE, "from", d.DATAFROM,
                            "ip", d.IPNO, "pt", d.PT_NO, "verify", d.ICD_Verify, "vus", d.DDC_VERIFYUSCODE, "vdate", d.DDC_VERIFYDATE).ExecuteNonQuery()
                    Next
                    ' Commit happens only after every row is written, so a save is stored whole or
                    ' not at all.
                    tx.Commit()
                End Using
                ' The result is a string, and callers turn it into a Boolean with CBool, as the
                ' tests do.
                Return "True"
            Catch ex As Exception
                Dim gen As New GenFunction
                gen.AddToLogFile("Method : SaveEditDischargeDiagnosis , Exception: " + ex.Message, ex, "", "")
                Return "False"
            End Try
        End Function

    End Class
End Namespace
