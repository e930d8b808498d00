Imports Cylaza.Mediware.CAS.Core

''' <summary>The doctor's jobs on the page, in the running host.</summary>
Public Class DoctorPageTests

    ''' <summary>
    ''' Builds the query from the same id that Db.Admission used, so IPNo, Pt_No and DoCode name
    ''' that call's admission IP{id}, patient P{id} and doctor D{id}. MrdInsuranceTests reuses it
    ''' and appends its mode parameters.
    ''' </summary>
    Public Shared Function Query(ByVal id As String) As String
        Return "IPNo=IP" & id & "&Pt_No=P" & id & "&DoCode=D" & id & "&CvSlno=1&TrSlno=1&Admitdate=01/12/2026"
    End Function

    ''' <summary>
    ''' Opens the page as U{id}, the user Db.Admission created. extra is appended to the query as it
    ''' is, so it must start with '&amp;'.
    ''' </summary>
    Private Shared Function Open(ByVal id As String, Optional ByVal extra As String = "") As Browser
        Return New Browser().Open(Query(id) & extra, "U" & id)
    End Function

    <Fact>
    Public Sub OpeningSignsInThenShowsConsultationDiagnosesPreviousListAndSettings()
        Dim id As String = Db.Admission()
        Db.Consultation(id, True, "J18.9", "2026-12-02 10:00")
        Dim b As Browser = Open(id)
        Assert.True(b.SignedIn)
        Assert.Equal("J18.9", b.Codes())
        ' The previous-diagnosis table puts the doctor's name in the cell after the visit date.
        ' The pattern accepts the day with or without a leading zero.
        Assert.Matches("12/0?2/2026\s*</td>\s*<td[^>]*>\s*Doctor " & id, b.Html)
        ' This doctor has no doctor_settings row, and the page then leaves out chkDispAll.
        Assert.False(b.Fields().ContainsKey("chkDispAll"))

        Dim op As String = Db.Admission()
        ' A second admission whose doctor has a doctor_settings row, which is why chkDispAll
        ' appears below.
        DataAccess.Execute("INSERT INTO doctor_settings VALUES (@do, true, 'Y')", "do", "D" & op)
        ' An out-patient consultation: ip_no is left null, yet its code still loads for this
        ' admission's patient.
        Db.Consultation(op, False, "I10", "2026-11-20 10:00", "Known hypertensive")
        b = Open(op)
        Assert.Equal("I10", b.Codes())
        Assert.DoesNotContain("Failed to Load Diagnosis", b.Html)
        Assert.Equal("", b.Fields()("txtOtherDiagnosis"))
        Assert.True(b.Fields().ContainsKey("chkDispAll"))
        ' A later consultation with icd Nothing, so Db.Consultation writes no diagnosis row. The
        ' page then shows no codes and shows that consultation's other-diagnosis text.
        Db.Consultation(op, False, Nothing, "2026-11-25 10:00", "Known hypertensive")
        b = Open(op)
        Assert.Equal("", b.Codes())
        Assert.Equal("Known hypertensive", b.Fields()("txtOtherDiagnosis"))
    End Sub

    <Fact>
    Public Sub AddingARowWarnsOnEmptyIcdDuplicateAndSecondPrincipal()
        Dim id As String = Db.Admission()
        Db.Consultation(id, True, "J18.9", "2026-12-02 10:00")
        Dim b As Browser = Open(id)
        ' Three refused adds in turn: an empty ICD, J18.9 again (already loaded from the
        ' consultation), and a second Principal. The check below confirms that none of them
        ' changed the list.
        Assert.Contains("ShowError('Warning','Invalid ICD. Please enter valid ICD.')", b.AddRow("", "Something").Html)
        Assert.Contains("ShowError('Warning','Diagnosis already added')", b.AddRow("J18.9", "Pneumonia").Html)
        Assert.Contains("ShowError('Warning','You can choose only one diagnosis as Principal')", b.AddRow("I10", "Hypertension", b.Name("cmbLevel"), "Principal").Html)
        Assert.Equal("J18.9", b.Codes())
        ' The same code with level Secondary is accepted and appended after the existing row.
        Assert.Equal("J18.9,I10", b.AddRow("I10", "Hypertension", b.Name("cmbLevel"), "Secondary").Codes())
    End Sub

    <Fact>
    Public Sub ExcludedIcdIsAddedMarkedOnlyAfterConfirmation()
        Dim id As String = Db.Admission()
        ' E11.9 is listed in icd_exclusions for INS{id}, this admission's insurance. Adding it
        ' only asks for confirmation and adds nothing. btnAddExcludedMeds then adds it, marked as
        ' excluded.
        Dim b As Browser = Open(id).AddRow("E11.9", "Type 2 diabetes")
        Assert.Contains("ShowExcludedICDValidate('E11.9 : Type 2 diabetes')", b.Html)
        Assert.Equal("", b.Codes())
        b.Click("btnAddExcludedMeds")
        Assert.Equal("E11.9", b.Codes())
        Assert.Contains("title='Excluded ICD'", b.Html)
    End Sub

    <Fact>
    Public Sub DeletingARowRemovesOnlyThatRow()
        Dim id As String = Db.Admission()
        Dim b As Browser = Open(id).AddRow("J18.9", "Pneumonia").AddRow("I10", "Hypertension")
        ' The delete image button is posted through its x/y coordinates. ctl01 is the first
        ' repeater item, J18.9, so only I10 remains.
        b.Post("rptItemSelection$ctl01$imgDelete.x", "1", "rptItemSelection$ctl01$imgDelete.y", "1")
        Assert.Equal("I10", b.Codes())
    End Sub

    <Fact>
    Public Sub SaveCreatesThenEditsAndReopeningShowsIt()
        Dim id As String = Db.Admission()
        Dim b As Browser = Open(id)
        Assert.Contains("ShowError('Warning','No Data to Save')", b.Click("btSave").Html)
        ' The first save posts one row plus other-diagnosis text. The apostrophe checks that the
        ' text is stored and reloaded unchanged.
        b.Click("btSave", b.Name("txtICD"), "I10", b.Name("txtDiagnosis"), "Hypertension", "txtOtherDiagnosis", "It's mild")
        Assert.Contains("ShowSuccess();", b.Html)
        b.AddRow("J18.9", "Pneumonia").Click("btSave")
        Assert.Contains("ShowSuccess();", b.Html)
        ' The second save edits the summary created by the first save, so the admission still has
        ' exactly one discharge_summaries row.
        Assert.Equal(1, Db.Rows("SELECT 1 FROM discharge_summaries WHERE ip_no = 'IP' || @id", id).Rows.Count)
        b = Open(id)
        Assert.Equal("I10,J18.9", b.Codes())
        Assert.Equal("It's mild", b.Fields()("txtOtherDiagnosis"))
        Dim other As String = Db.Admission()
        ' A summary that holds only other-diagnosis text can be saved again with that text
        ' emptied. Reopening then shows it empty.
        Open(other).Click("btSave", "txtOtherDiagnosis", "Seen")
        Assert.Contains("ShowSuccess();", Open(other).Click("btSave", "txtOtherDiagnosis", "").Html)
        Assert.Equal("", Open(other).Fields()("txtOtherDiagnosis"))
    End Sub

    ''' <summary>
    ''' The script the page emits to disable every input and the navigation and save buttons. The
    ''' tests use it as the read-only marker.
    ''' </summary>
    Private Const ReadOnlyScript As String = "$('input, select,  textarea,#btnPrev,#btnSkip,#btSave').attr('disabled','disabled');"

    <Fact>
    Public Sub ApprovedSummaryOpensReadOnly()
        Dim id As String = Db.Admission()
        ' Saving creates the discharge_summaries row that the UPDATE below approves.
        Open(id).Click("btSave", "txtOtherDiagnosis", "Seen")
        Assert.DoesNotContain(ReadOnlyScript, Open(id).Html)
        DataAccess.Execute("UPDATE discharge_summaries SET dsc_approval = 'Y' WHERE ip_no = @ip", "ip", "IP" & id)
        Assert.Contains(ReadOnlyScript, Open(id).Html)
        Assert.Contains("ShowError('Warning','Discharge summary approved, Cannot enter diagnosis');", Open(id, "&CheckApprove=Y").Html)
    End Sub

    <Fact>
    Public Sub SummaryOpenForAnotherUserIsReadOnlyUntilItsHolderLeaves()
        Dim id As String = Db.Admission()
        ' A second user in the same hospital H1 as U{id}.
        DataAccess.Execute("INSERT INTO users VALUES ('V' || @id, 'Other user', 'H1', 'N')", "id", id)
        Dim holder As Browser = Open(id)
        Assert.DoesNotContain(ReadOnlyScript, holder.Html)
        Dim other As Browser = New Browser().Open(Query(id), "V" & id)
        Assert.Contains("This Discharge Summary is already opened by User " & id, other.Html)
        Assert.Contains(ReadOnlyScript, other.Html)
        other.Click("btnDSUser")
        Assert.Contains("already opened by", New Browser().Open(Query(id), "V" & id).Html)
        holder.Click("btnDSUser")
        Assert.DoesNotContain("already opened by", New Browser().Open(Query(id), "V" & id).Html)
    End Sub

End Class
