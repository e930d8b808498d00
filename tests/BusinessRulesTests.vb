Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

''' <summary>The rules the business classes carry, through the classes against the real database.</summary>
Public Class BusinessRulesTests

    ''' <summary>
    ''' Passing icd as Nothing is how the failed-save test makes a row insert fail after the summary
    ''' is written.
    ''' </summary>
    Private Shared Function Diagnosis(ByVal icd As String, ByVal level As String) As DischargeDiagnosisDto
        Return New DischargeDiagnosisDto With {.ICD_CODE = icd, .level = level, .type = "2", .ICD_Verify = "N"}
    End Function

    ''' <summary>
    ''' Every code is derived from id, so each test works on its own admission. The doubled quote
    ''' checks that the save collapses it.
    ''' </summary>
    Private Shared Function Summary(ByVal id As String, ByVal ParamArray rows() As DischargeDiagnosisDto) As DischargeDiagnosisMastDto
        Return New DischargeDiagnosisMastDto With {.IPNO = "IP" & id, .PT_NO = "P" & id, .DO_CODE = "D" & id, .CvSlno = "1", .TrSlno = "1",
            .OtherDiagnosis = "O''Brien sign", .DischargeDiagList = New List(Of DischargeDiagnosisDto)(rows)}
    End Function

    ''' <summary>
    ''' Rows are joined in the loaders' order, level then code.
    ''' </summary>
    Private Shared Function Codes(ByVal dt As DataTable) As String
        Return String.Join(",", dt.Select().Select(Function(r) CStr(r("ICD_CODE"))))
    End Function

    <Fact>
    Public Sub SaveCreatesThenEditsReplacingOnlyThatModulesRows()
        Dim id As String = Db.Admission()
        Dim bll As New DischargeDiagnosisBLL
        ' Mode "" creates the summary, CallFrom "" saves the doctor's rows, and "0" skips
        ' complaints.
        Assert.True(CBool(bll.SaveEditDischargeDiagnosis(Summary(id, Diagnosis("I10", "1"), Diagnosis("J18.9", "2")), "", "", "", "", "", "0")))
        ' "" and Nothing for CVSLNO and TRSLNo do not filter, so this finds the admission's one
        ' summary.
        Dim ds As DataTable = New DischargeSummaryBLL().GetDischargeSummary("IP" & id, "", Nothing, "D" & id)
        Assert.Equal(1, ds.Rows.Count)
        Assert.Equal("O'Brien sign", ds.Rows(0)("DSC_DIAGNOSIS"))
        Dim dsSlno As Long = ds.Rows(0)("DS_SLNO")

        Dim ins As DischargeDiagnosisMastDto = Summary(id, Diagnosis("E11.9", "1"))
        ins.DSSlNo = dsSlno
        ' This insurance edit writes E11.9 under "InsuranceDL" and saves "Fever" because
        ' saveComplaints is "1".
        Assert.True(CBool(bll.SaveEditDischargeDiagnosis(ins, "E", "I", "5", "InsuranceDL", "Fever", "1")))
        Dim doctor As DischargeDiagnosisMastDto = Summary(id, Diagnosis("J18.9", "1"))
        doctor.DSSlNo = dsSlno
        ' The doctor's edit replaces I10 and J18.9 with J18.9 alone and must leave the insurance
        ' row untouched.
        Assert.True(CBool(bll.SaveEditDischargeDiagnosis(doctor, "E", "", "", "", "", "0")))

        ' The edits kept cv_slno and tr_slno at "1", so filtering on both still finds the summary.
        Assert.Equal(1, New DischargeSummaryBLL().GetDischargeSummary("IP" & id, "1", "1", "D" & id).Rows.Count)
        Assert.Equal("J18.9", Codes(bll.LoadDiagnosis("IP" & id, "", "P" & id, dsSlno)))
        Dim insRows As DataTable = bll.LoadDiagnosis("IP" & id, "InsuranceDL", "P" & id, dsSlno)
        Assert.Equal("E11.9", Codes(insRows))
        Assert.Equal("Fever", insRows.Rows(0)("Complaints"))
        Assert.Equal("Y", insRows.Rows(0)("IcdExcluded"))
        ' cv_slno "2" matches nothing, so the filter does apply.
        Assert.Equal(0, New DischargeSummaryBLL().GetDischargeSummary("IP" & id, "2", "", "D" & id).Rows.Count)
    End Sub

    <Fact>
    Public Sub FailedSaveRollsBackAndAnswersFalse()
        Dim id As String = Db.Admission()
        Dim bad As DischargeDiagnosisMastDto = Summary(id, Diagnosis("I10", "1"), Diagnosis(Nothing, "2"))
        ' The second row fails after the summary insert, and no summary is found afterwards
        ' because the transaction was not committed.
        Assert.False(CBool(New DischargeDiagnosisBLL().SaveEditDischargeDiagnosis(bad, "", "", "", "", "", "0")))
        Assert.Equal(0, New DischargeSummaryBLL().GetDischargeSummary("IP" & id, "", "", "").Rows.Count)
    End Sub

    <Fact>
    Public Sub PoaMatchesOnCodeAndDescriptionStart()
        Db.Admission()
        Dim poa As New POAMasterBLL
        ' starts_with with "" is true, so an empty description matches any row of the code. The
        ' code itself must match exactly, and "" matches none.
        Assert.Equal(1, poa.POARetrieveAsDt("Y", "Yes").Rows.Count)
        Assert.Equal(1, poa.POARetrieveAsDt("Y", "").Rows.Count)
        Assert.Equal(0, poa.POARetrieveAsDt("Y", "present").Rows.Count)
        Assert.Equal(0, poa.POARetrieveAsDt("N", "Yes").Rows.Count)
        Assert.Equal(0, poa.POARetrieveAsDt("", "").Rows.Count)
    End Sub

    <Fact>
    Public Sub IcdIsExcludedOnlyForAdmissionsWhoseInsuranceExcludesIt()
        Dim a As String = Db.Admission(), b As String = Db.Admission()
        ' Clearing b's insurance is what makes E11.9 not excluded for b while it stays excluded
        ' for a.
        DataAccess.Execute("UPDATE admissions SET ins_code = NULL WHERE ip_no = @ip", "ip", "IP" & b)
        Dim dg As New DiagnosisBLL
        Assert.True(dg.CheckIfExcludedICD("E11.9", "P" & a, "IP" & a, "D" & a, "IP"))
        Assert.False(dg.CheckIfExcludedICD("I10", "P" & a, "IP" & a, "D" & a, "IP"))
        Assert.False(dg.CheckIfExcludedICD("E11.9", "P" & b, "IP" & b, "D" & b, "IP"))
    End Sub

    <Fact>
    Public Sub AgeIsSplitIntoYearsMonthsAndDays()
        Dim id As String = Db.Admission()
        Dim age As DataRow = New DischargeDiagnosisBLL().GetPatAge("P" & id).Rows(0)
        Assert.Equal({30, 0, 5}, {CInt(age("PTN_YEARAGE")), CInt(age("PTN_MONTHAGE")), CInt(age("PTN_DAYAGE"))})
    End Sub

    <Fact>
    Public Sub LoadersReturnTheBoundColumnsAndNoneThePageAdds()
        Dim id As String = Db.Admission()
        Db.Consultation(id, True, "I10", "2026-12-02 10:00")
        Db.Consultation(id, False, "J18.9", "2026-11-20 10:00")
        Dim bll As New DischargeDiagnosisBLL
        Dim expected() As String = {"ICD_CODE", "ICD_DESC", "ICD_VERSION", "ICD_LEVEL", "ICD_TYPE", "DGCAT_CODE", "DDC_VERIFY", "ICDEXCLUDED",
                                    "PA_CODE", "PAC_DESC", "COMPLAINTS", "DOCTORNAME"}
        ' LoadDiagnosis with summary 0 returns no rows but still the same columns.
        For Each dt As DataTable In {bll.LoadIPDiagnosis("IP" & id, "P" & id, "D" & id), bll.LoadOPDiagnosis("P" & id, "D" & id),
                                     bll.LoadDiagnosis("IP" & id, "", "P" & id, 0)}
            Assert.Equal(expected, dt.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName.ToUpperInvariant()).ToArray())
            ' The page adds these columns to the table it gets. Each call builds a new table, so
            ' the next call's columns are unaffected.
            dt.Columns.Add("Slno") : dt.Columns.Add("VSD_DATE") : dt.Columns.Add("PAC_DESCALL")
        Next
        Assert.Equal("I10", Codes(bll.LoadIPDiagnosis("IP" & id, "P" & id, "D" & id)))
        Assert.Equal("J18.9", Codes(bll.LoadOPDiagnosis("P" & id, "D" & id)))
        Assert.Equal(New Date(2026, 12, 2, 10, 0, 0), bll.GetIPDiagnosis("IP" & id, "P" & id, "D" & id).VisitDate)
    End Sub

    <Fact>
    Public Sub DoctorSettingsDefaultWhereTheDoctorHasNone()
        Dim id As String = Db.Admission()
        Dim sts As DoctorSettingsDto = New SettingsBLL().GetDoctorSettings("D" & id)
        Assert.False(sts.ShowAllDiagnosis)
        Assert.Equal("N", sts.DisplayOPConsultDatatoDS)
        DataAccess.Execute("INSERT INTO doctor_settings VALUES (@do, true, 'Y')", "do", "D" & id)
        sts = New SettingsBLL().GetDoctorSettings("D" & id)
        Assert.True(sts.ShowAllDiagnosis)
        Assert.Equal("Y", sts.DisplayOPConsultDatatoDS)
    End Sub

    <Fact>
    Public Sub ConvertToDateParsesBothFormatsOfThePageExactly()
        Dim gen As New GenFunction, d As Date
        Assert.True(gen.ConvertToDate("05/12/2026", d, "dd/MM/yyyy"))
        Assert.Equal(New Date(2026, 12, 5), d)
        Assert.True(gen.ConvertToDate("05/12/2026 02:30:00 PM", d, "dd/MM/yyyy hh:mm:ss tt"))
        Assert.Equal(New Date(2026, 12, 5, 14, 30, 0), d)
        ' Day 31 fits but month 31 does not, so exact parsing fails.
        Assert.False(gen.ConvertToDate("12/31/2026", d, "dd/MM/yyyy"))
        ' Exact parsing rejects a date with no time for the date-and-time format.
        Assert.False(gen.ConvertToDate("05/12/2026", d, "dd/MM/yyyy hh:mm:ss tt"))
        ' Nothing returns False rather than throwing.
        Assert.False(gen.ConvertToDate(Nothing, d, "dd/MM/yyyy"))
    End Sub

    <Fact>
    Public Sub LogTakesLinesFromRequestsRunningAtOnce()
        Dim marker As String = Db.NewId()
        ' Forty parallel appends rely on the SyncLock in AddToLogFile. Every line must arrive
        ' whole, ending with the marker, in whichever day's file it landed.
        Threading.Tasks.Parallel.For(0, 40, Sub(i) Call New GenFunction().AddToLogFile(marker, Nothing, "", ""))
        Dim logs As String() = IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Configuration.ConfigurationManager.AppSettings("LogFolder")))
        Assert.Equal(40, logs.Sum(Function(f) IO.File.ReadAllLines(f).Count(Function(l) l.EndsWith(marker))))
    End Sub

End Class
