Imports Cylaza.Mediware.CAS.Core

''' <summary>The medical-records (MRD) and insurance-desk modes of the page, in the running host.
''' One class, so that the insurance setting a test sets is not seen by another test at the same time.</summary>
Public Class MrdInsuranceTests

    ''' <summary>
    ''' If(user, ...) uses user when it is not Nothing, otherwise U{id}.
    ''' </summary>
    Private Shared Function Open(ByVal id As String, ByVal extra As String, Optional ByVal user As String = Nothing) As Browser
        Return New Browser().Open(DoctorPageTests.Query(id) & extra, If(user, "U" & id))
    End Function

    Private Const Mrd As String = "&CallFrom=MRDDiagnosis"
    Private Const Insurance As String = "&CallFrom=InsuranceDL&ModuleNo=5"

    <Fact>
    Public Sub MrdModeRenamesSaveRetitlesHidesSeniorResidentAndFollowsShowall()
        Dim id As String = Db.Admission()
        ' In MRD mode with Showall=Y, chkDispAll is offered. The last check shows it is missing
        ' without Showall.
        Dim b As Browser = Open(id, Mrd & "&Showall=Y")
        Assert.Contains("value=""Save[Alt+S]""", b.Html)
        Assert.Contains("$('#divtitle').html('Diagnosis');", b.Html)
        ' The page writes the CallFrom value into a script comparison against the literal, so the
        ' MRD branch runs only in this mode.
        Assert.Contains("if ('MRDDiagnosis' == ""MRDDiagnosis"") {", b.Html)
        Assert.Contains("$('#btnPrev,#btnSkip,#trsenior').addClass('MRDVF');", b.Html)
        Assert.True(b.Fields().ContainsKey("chkDispAll"))
        Assert.False(Open(id, Mrd).Fields().ContainsKey("chkDispAll"))
    End Sub

    <Fact>
    Public Sub MrdVerifierVerifiesRowsOthersSeeNoVerifyColumn()
        Dim id As String = Db.Admission()
        Assert.DoesNotContain("id=""thverify""", Open(id, Mrd).Html)
        ' Grants U{id} in H1 the MRDVF menu entry. The verify column appears only after this.
        DataAccess.Execute("INSERT INTO user_menus VALUES ('H1', 'U' || @id, 'MD', 'M1', 'MRDVF', 1, 1, 1)", "id", id)
        Dim b As Browser = Open(id, Mrd)
        Assert.Contains("id=""thverify""", b.Html)
        b.Click("btSave", b.Name("txtICD"), "I10", b.Name("txtDiagnosis"), "Hypertension", b.Name("Chkverify"), "on")
        Assert.Contains("ShowSuccess();", b.Html)
        Dim row As DataRow = Db.Rows("SELECT * FROM discharge_diagnoses WHERE ip_no = 'IP' || @id", id).Rows(0)
        ' A checked Chkverify stores 'Y', the saving user as verifier and today's date, and the
        ' row is written with datafrom 'W'.
        Assert.Equal({"Y", "U" & id, "W"}, {row("ddc_verify"), row("ddc_verifyuscode"), row("datafrom")})
        Assert.Equal(Date.Today, row("ddc_verifydate"))
    End Sub

    <Fact>
    Public Sub InsurancePoaIsCheckedAgainstTheMasterSavedAndShownAgain()
        Dim id As String = Db.Admission()
        Dim b As Browser = Open(id, Insurance)
        Assert.Contains(">POA", b.Html)
        ' poa_master holds only Y and N, so the code Q is refused and no row is added.
        b.AddRow("J18.9", "Pneumonia", b.Name("txtPOA"), "Q- Maybe", b.Name("hdnPACode"), "Q")
        Assert.Contains("Invalid POA. Please enter valid POA.", b.Html)
        Assert.Equal("", b.Codes())
        b.AddRow("J18.9", "Pneumonia", b.Name("txtPOA"), "Y- Yes", b.Name("hdnPACode"), "Y", b.Name("hdntxtPOA"), "Yes")
        Assert.Equal("J18.9", b.Codes())
        ' 'N- Yes' pairs a master code with another code's description. The save is refused, and
        ' the count below shows nothing was written.
        Assert.Contains("Invalid POA. Please select valid POA.", b.Click("btSave", "rptItemSelection$ctl01$txtPOA", "N- Yes").Html)
        Assert.Equal(0, Db.Rows("SELECT 1 FROM discharge_diagnoses WHERE ip_no = 'IP' || @id", id).Rows.Count)
        b.Click("btSave", "rptItemSelection$ctl01$txtPOA", "Y- Yes")
        Assert.Equal("Y", Db.Rows("SELECT pa_code FROM discharge_diagnoses WHERE ip_no = 'IP' || @id", id).Rows(0)(0))
        ' StartsWith is used because only the start of the reloaded POA text is checked.
        Assert.StartsWith("Y- Yes", Open(id, Insurance).Fields()("rptItemSelection$ctl01$txtPOA"))
    End Sub

    <Fact>
    Public Sub InsuranceComplaintsAndDiagnosesAreKeptApartFromTheDoctors()
        Dim id As String = Db.Admission()
        Db.Consultation(id, True, "J18.9", "2026-12-02 10:00")
        ' A save in doctor mode first stores J18.9 from the consultation. That is why insurance
        ' mode later lists it ahead of I10.
        Open(id, "").Click("btSave")
        Dim b As Browser = Open(id, Insurance)
        Assert.Equal("Cough", b.Fields()("txtComplaintsEntry"))
        b.AddRow("I10", "Hypertension", b.Name("txtPOA"), "Y- Yes", b.Name("hdnPACode"), "Y")
        ' hdnChkSaveComplaints is posted with the edited complaint, and the new text is what
        ' reloads.
        b.Click("btSave", "txtComplaintsEntry", "Fever", "hdnChkSaveComplaints", "1")
        Assert.Contains("ShowError('Info','Data Saved');", b.Html)
        b = Open(id, Insurance)
        Assert.Equal("J18.9,I10", b.Codes())
        Assert.Equal("Fever", b.Fields()("txtComplaintsEntry"))
        ' Doctor mode still shows only J18.9, so the I10 added in insurance mode stays out of the
        ' doctor's list.
        Assert.Equal("J18.9", Open(id, "").Codes())
    End Sub

    <Fact>
    Public Sub MandatoryPrincipalIsRequiredBeforeInsuranceSave()
        Dim id As String = Db.Admission()
        ' The setting applies to every admission. Finally restores 'N' even when an assertion
        ' fails.
        DataAccess.Execute("UPDATE insurance_settings SET inc_diagmandatory = 'Y'")
        Try
            Dim b As Browser = Open(id, Insurance).AddRow("I10", "Hypertension", "rptItemSelection$ctl01$cmbLevel", "Secondary",
                                                            "rptItemSelection$ctl01$txtPOA", "Y- Yes", "rptItemSelection$ctl01$hdnPACode", "Y")
            ' With the only row posted at level 2, the save is refused; posting level 1 lets it
            ' save.
            Assert.Contains("Cannot Save Without a Principal Diagnosis Selected", b.Click("btSave", "rptItemSelection$ctl01$cmbLevel", "2").Html)
            b.Click("btSave", "rptItemSelection$ctl01$cmbLevel", "1")
            Assert.Contains("ShowError('Info','Data Saved');", b.Html)
            Assert.Contains("load();", b.Html)
        Finally
            DataAccess.Execute("UPDATE insurance_settings SET inc_diagmandatory = 'N'")
        End Try
    End Sub

    <Fact>
    Public Sub EclaimShowsNoPreviousDiagnosesAndSavesItsOwnRows()
        Dim id As String = Db.Admission()
        Db.Consultation(id, True, "J18.9", "2026-12-02 10:00")
        ' E-claim mode, module 6: the consultation's code still loads, but the previous-diagnosis
        ' table is left out.
        Dim b As Browser = Open(id, "&CallFrom=EclaimDL&ModuleNo=6")
        Assert.DoesNotContain("tblPrevDiag", b.Html)
        Assert.Equal("J18.9", b.Codes())
        b.Click("btSave")
        Assert.Contains("ShowError('Info','Data Saved');", b.Html)
        ' The saved rows record EclaimDL as their module.
        Assert.Equal("EclaimDL", Db.Rows("SELECT module FROM discharge_diagnoses WHERE ip_no = 'IP' || @id", id).Rows(0)(0))
    End Sub

End Class
