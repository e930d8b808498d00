Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Globalization

Partial Class EMR_DischargeDiagnosis
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request. Work that loads data happens only on the first GET; a postback only
    ''' flags the form as changed. After that, the verify column, the MRD layout and the read-only
    ''' locks are reapplied each time, because scripts registered through RunScript last for only
    ''' one response.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim gen As New GenFunction
        Dim dt As New DataTable
        Dim dis As New DischargeSummaryBLL

        Try
            If IsPostBack = False Then

                ' The session check runs before any query-string value is used to read or update
                ' data.
                gen.CheckSession()
                ' UpdateTrslno runs with the TrSlno, IpNo and DoCode values before the doctor
                ' settings and diagnoses are loaded.
                Dim status As Boolean = dis.UpdateTrslno(Request("TrSlno"), Request("IpNo"), Request("DoCode"))

                If Request("CallFrom") = "InsuranceDL" Then
                    Me.RunScript("$('#DivLeftSelection1').css('overflow-y','hidden');", True)
                End If

                Dim stsObj As New DoctorSettingsDto
                Dim stgBll As New SettingsBLL

                stsObj = stgBll.GetDoctorSettings(Request("DoCode"))
                ' Doctor settings are read first because LoadDiagnosis reads hdnDataOpToDS when it
                ' decides whether to fall back to the last OP consultation text. Calling
                ' LoadDiagnosis before this point would leave that flag empty.
                chkDispAll.Checked = stsObj.ShowAllDiagnosis
                hdnDataOpToDS.Value = stsObj.DisplayOPConsultDatatoDS
                Call LoadDiagnosis()
                ' The EclaimDL caller gets no previous-diagnosis list, so rptPrevDiagnosis stays
                ' unbound for that entry point.
                If Request("CallFrom") = "EclaimDL" Then
                Else
                    Call LoadPrevDiagnosis()
                End If
                ' Resets the excluded-ICD confirmation flag. The first AddRow of an excluded code
                ' then asks the user to confirm instead of adding silently.
                hdnExclueICDVerified.Value = "N"
                ' For MRD callers the Showall query value replaces the doctor setting loaded
                ' above. Any value other than "Y", including a missing one, unchecks the box.
                If Request("CallFrom") = "MRDDiagnosis" Then
                    If (Request("Showall") = "Y") Then
                        chkDispAll.Checked = True
                    Else
                        chkDispAll.Checked = False
                    End If
                End If
            Else
                ' Any postback marks the form as changed. SaveDiagnosis sets it back to "0" after
                ' a save attempt.
                hdnChanged.Value = "1"
            End If
            ' Because the test uses Or, the verify column is hidden unless both conditions hold:
            ' CallFrom is MRDDiagnosis and the session flag MRDVerify is "Y". A non-MRD caller
            ' with MRDVerify "Y" still gets it hidden.
            If Request("CallFrom") <> "MRDDiagnosis" Or Session("MRDVerify") <> "Y" Then
                Me.RunScript("$('#tdverify,#thverify').addClass('MRDVF');", True)
            End If
            ' MRD mode relabels the save button, hides navigation and the senior field, and hides
            ' the verify column again. Checkrightsverify then registers a removeClass script after
            ' these addClass scripts, so a user with the MRDVF menu right sees the column after
            ' all.
            If Request("CallFrom") = "MRDDiagnosis" Then
                btSave.Text = "Save[Alt+S]"
                Me.RunScript("$('#btnPrev,#btnSkip,#trsenior').addClass('MRDVF');", True)
                Me.RunScript("$('#divtitle').html('Diagnosis');", True)
                Me.RunScript("$('#tdverify,#thverify').addClass('MRDVF');", True)
                Call Checkrightsverify()

            Else
                ' IIf evaluates both branches, and each is only a Request lookup. A missing TRSLNo
                ' therefore becomes an empty string rather than Nothing.
                dt = dis.GetDischargeSummary(Request("IPNO"), Request("CVSLNO"), IIf(Request("TRSLNo") IsNot Nothing, Request("TRSLNo"), ""), Request("DoCode"))
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    ' An approved summary locks every input and the three buttons on the client
                    ' side. The server handlers still run if a postback arrives.
                    If dt.Rows(0).Item("DSC_APPROVAL") = "Y" Then
                        gen.RunScript(Me, "$('input, select,  textarea,#btnPrev,#btnSkip,#btSave').attr('disabled','disabled');", True)
                    End If
                End If
                Dim Ipbll As New IPDischargeBLL
                Dim dtuser As New DataTable
                ' Insurance and e-claim callers skip the concurrent-edit check entirely.
                If Request("CallFrom") = "InsuranceDL" Or Request("CallFrom") = "EclaimDL" Then
                Else
                    ' The empty last argument is the mode used for the lookup.
                    ' btnDSUser_ServerClick passes "C" to the same method.
                    dtuser = Ipbll.CheckDSOpenUser(Request("Pt_No"), Request("IPNO"), Request("CvSlno"), "")

                    If dtuser.Rows.Count > 0 Then

                        ' A DBNull USER_OPEN means nobody holds the summary, so nothing is locked.
                        If Not IsDBNull(dtuser.Rows(0).Item("USER_OPEN")) Then
                            ' The lock applies only when the holder differs from the current
                            ' session user. Reopening your own summary stays editable.
                            If dtuser.Rows(0).Item("USER_OPEN") <> HttpContext.Current.Session("UserCode") Then
                                ' The holder's name goes through JavaScriptStringEncode because it
                                ' is spliced into a single-quoted JavaScript string. A quote in
                                ' the name would otherwise end the literal.
                                gen.RunScript(Me, "ShowError('Warning','This Discharge Summary is already opened by " & HttpUtility.JavaScriptStringEncode(Convert.ToString(dtuser.Rows(0).Item("USERName"))) & " Cannot change until that user closed.');", True)
                                gen.RunScript(Me, "$('input, select,  textarea,#btnPrev,#btnSkip,#btSave').attr('disabled','disabled');", True)
                            End If
                        End If

                    End If
                End If


            End If

            ' This runs for every CallFrom, including MRD. Unlike the check above, it adds an
            ' explicit warning before locking the form.
            If Request("CheckApprove") = "Y" Then
                dt = dis.GetDischargeSummary(Request("IPNO"), Request("CVSLNO"), IIf(Request("TRSLNo") IsNot Nothing, Request("TRSLNo"), ""), Request("DoCode"))
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    If dt.Rows(0).Item("DSC_APPROVAL") = "Y" Then
                        gen.RunScript(Me, "ShowError('Warning','Discharge summary approved, Cannot enter diagnosis');", True)
                        gen.RunScript(Me, "$('input, select,  textarea,#btnPrev,#btnSkip,#btSave').attr('disabled','disabled');", True)
                    End If
                End If
            End If


        Catch ex As Exception
            ' Failures during load are only logged. The page still renders, possibly with empty
            ' repeaters and no message to the user.
            gen.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the editable diagnosis repeater plus the free-text, senior and complaints fields. It
    ''' returns False after logging and showing an error. Page_Load ignores the return value.
    ''' </summary>
    Private Function LoadDiagnosis() As Boolean

        Dim DiagBll As New DischargeDiagnosisBLL
        Dim gen As New GenFunction
        Dim dtDiag As New DataTable
        Dim dtSumdate As DateTime
        Dim dtAdmitdate As DateTime
        Dim dtDischargeDiagnosis As New DataTable
        Dim Moduleno As String = ""
        Dim strPtNo As String = ""
        Dim _dtDischargesummary As New DataTable
        Dim DsSlno As Long = 0
        Dim cBll As New DischargeSummaryBLL
        Try
            ' The admit date is parsed from dd/MM/yyyy, reformatted with the invariant culture and
            ' parsed again. A False result from the second parse throws, which turns a bad date
            ' into the generic load error.
            gen.ConvertToDate(Request("Admitdate"), dtAdmitdate, "dd/MM/yyyy")
            If gen.ConvertToDate(dtAdmitdate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), dtSumdate, "dd/MM/yyyy") = False Then
                Throw New Exception("Invalid Admit Date")
            End If
            ' A missing pt_no makes ToString throw, and the catch below turns that into the same
            ' load error.
            strPtNo = Request("pt_no").ToString
            ' Moduleno is the CallFrom text only for the two insurance callers. For all others it
            ' stays empty when passed to LoadDiagnosis.
            If Request("CallFrom") = "InsuranceDL" Or Request("CallFrom") = "EclaimDL" Then
                Moduleno = Request("CallFrom").ToString
            End If
            _dtDischargesummary = cBll.GetDischargeSummary(Request("IPNO"), Request("CVSLNO"), Request("TRSLNo"), Request("DoCode"))
            ' DsSlno stays 0 when no discharge summary row exists yet. That is the value passed to
            ' the diagnosis lookup for a new summary.
            If _dtDischargesummary.Rows.Count > 0 Then
                DsSlno = _dtDischargesummary.Rows(0).Item("Ds_Slno")
            End If
            dtDiag = DiagBll.LoadDiagnosis(Request("IpNo"), Moduleno, strPtNo, DsSlno)
            ' Outside MRD, an empty saved list falls back to the IP consultation diagnoses, then
            ' to the OP ones. MRD callers see only what is already saved against the summary.
            If Request("CallFrom") <> "MRDDiagnosis" Then
                If dtDiag.Rows.Count <= 0 Then
                    dtDiag = DiagBll.LoadIPDiagnosis(Request("IPNo"), Request("Pt_No"), Request("DoCode"))
                    If dtDiag.Rows.Count <= 0 Then
                        dtDiag = DiagBll.LoadOPDiagnosis(Request("Pt_No"), Request("DoCode"))
                    End If
                End If
            End If

            Dim I As Integer = 0
            Dim intPriCount As Integer = 0
            If dtDiag.Rows.Count > 0 Then
                dtDiag.Columns.Add("Slno")
                For Each row As DataRow In dtDiag.Select()
                    I = I + 1
                    row("Slno") = I
                    If row("ICD_LEVEL") = 1 Then
                        intPriCount = intPriCount + 1
                    End If
                Next
                I = 0
                For Each row As DataRow In dtDiag.Select()
                    I = I + 1
                    row("Slno") = I
                Next
            End If
            ' The column is added to every bound table, even an empty one, so the item template
            ' always finds PAC_DESCALL. It is blank for each loaded row.
            dtDiag.Columns.Add("PAC_DESCALL")
            rptItemSelection.DataSource = dtDiag
            rptItemSelection.DataBind()

            If I = 0 Then
                Me.RunScript("$('#SelButtonDiv').hide();", True)
            Else
                Me.RunScript("$('#SelButtonDiv').show();", True)
            End If
            ' hidDiagCount records how many rows are on screen. SaveDiagnosis accepts a save when
            ' this count is above zero.
            hidDiagCount.Value = rptItemSelection.Items.Count
            If intPriCount >= 1 Then
                ' The repeater's last child is the entry row that ItemCommand and btnSave read new
                ' input from. If a principal already exists, its level box is set to index 1,
                ' which AddRow turns into level 2 (SelectedIndex + 1). This way a second principal
                ' is not offered by default.
                CType(rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0).FindControl("cmbLevel"), HtmlControls.HtmlSelect).SelectedIndex = 1
            End If

            If Request("CallFrom") = "InsuranceDL" Then
                If dtDiag.Rows.Count > 0 Then
                    ' Complaints are taken from the first diagnosis row only, and only for
                    ' InsuranceDL.
                    txtComplaintsEntry.Value = IIf(IsDBNull(dtDiag.Rows(0).Item("Complaints")), "", dtDiag.Rows(0).Item("Complaints"))
                End If
            End If
            ' dtDiag is reused here for the summary header. Only the first row's free-text
            ' diagnosis and senior resident name and code are shown, with DBNull mapped to an
            ' empty string.
            dtDiag = DiagBll.GetDischargeSummary(Request("IpNo"), Request("CVSLNO"), Request("TRSLNo"))
            If dtDiag.Rows.Count > 0 Then
                txtOtherDiagnosis.Value = IIf(IsDBNull(dtDiag.Rows(0).Item("DSC_DIAGNOSIS")), "", dtDiag.Rows(0).Item("DSC_DIAGNOSIS"))
                TxtSenior.Value = IIf(IsDBNull(dtDiag.Rows(0).Item("DOC_NAME")), "", dtDiag.Rows(0).Item("DOC_NAME"))
                hidTxtSeniorCode.Value = IIf(IsDBNull(dtDiag.Rows(0).Item("dsc_seniorresident")), "", dtDiag.Rows(0).Item("dsc_seniorresident"))
            End If
            ' If only free text exists, the count is raised to 1 so the page treats the summary as
            ' holding a diagnosis.
            If txtOtherDiagnosis.Value <> "" And Val(hidDiagCount.Value) = 0 Then
                hidDiagCount.Value = 1
            End If

            ' The last OP consultation's other-diagnosis text is copied in only when nothing is
            ' saved, no rows were found and the doctor setting DisplayOPConsultDatatoDS is "Y".
            If txtOtherDiagnosis.Value = "" And rptItemSelection.Items.Count = 0 And hdnDataOpToDS.Value = "Y" Then
                Dim DgdB As New DiagnosisBLL
                Dim oPCon As New OpConsultDto
                Dim OPBLL As New OpConsultBLL
                Dim lTrNo As Long

                lTrNo = OPBLL.GetLastConsultation(Request("pt_no"), Request("DoCode"))
                oPCon = OPBLL.GetOpConsultation(lTrNo)
                txtOtherDiagnosis.Value = oPCon.OtherDiagnosis
            End If


            Return True
        Catch ex As Exception
            ' The error is logged with the request URL. The user sees one generic message whatever
            ' went wrong.
            gen.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Me.RunScript("ShowError('Error','Failed to Load Diagnosis.');", False)
            Return False
        Finally

        End Try

    End Function
    ''' <summary>
    ''' Fills the read-only previous-diagnosis list from IP consultation diagnoses, falling back to
    ''' OP ones. Every row is stamped with the visit date from GetIPDiagnosis.
    ''' </summary>
    Private Function LoadPrevDiagnosis() As Boolean

        Dim diagBll As New DischargeDiagnosisBLL
        Dim dtDiagnosis As New DataTable
        Dim iDto As New IPConsultDto
        Dim iBll As New IPConsultBLL
        Dim gen As New GenFunction
        Dim dtDiag As New DataTable

        Try
            ' One visit date from this DTO is written into every row below. It is not read per
            ' row.
            iDto = diagBll.GetIPDiagnosis(Request("IPNo"), Request("pt_no"), Request("DoCode"))
            dtDiag = diagBll.LoadIPDiagnosis(Request("IPNo"), Request("Pt_No"), Request("DoCode"))

            ' OP diagnoses are used only when the IP lookup returns no rows.
            If dtDiag.Rows.Count <= 0 Then
                dtDiag = diagBll.LoadOPDiagnosis(Request("Pt_No"), Request("DoCode"))
            End If

            Dim I As Integer = 0
            If dtDiag.Rows.Count > 0 Then
                dtDiag.Columns.Add("Slno")
                dtDiag.Columns.Add("VSD_DATE")
                ' Slno numbers rows from 1. VSD_DATE gets the short-date form of the single visit
                ' date, so all rows show the same date.
                For Each row As DataRow In dtDiag.Select()
                    I = I + 1
                    row("Slno") = I
                    row("VSD_DATE") = FormatDateTime(iDto.VisitDate, vbShortDate)
                Next
            End If
            ' LoadPrevDiagnosis runs after LoadDiagnosis and registers its own show/hide script
            ' later. Its row count therefore sets the final visibility of the selection buttons.
            If I = 0 Then
                Me.RunScript("$('#SelButtonDiv').hide();", True)
            Else
                Me.RunScript("$('#SelButtonDiv').show();", True)
            End If

            rptPrevDiagnosis.DataSource = dtDiag
            rptPrevDiagnosis.DataBind()

            Return True
        Catch ex As Exception
            gen.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Me.RunScript("ShowError('Error','Failed to Load Diagnosis.');", False)
            Return False
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Handles adding and deleting diagnosis rows. The repeater has no stored data source, so both
    ''' commands rebuild a DataTable from the posted controls and rebind it. Any early Exit Sub
    ''' leaves the repeater exactly as posted.
    ''' </summary>
    Protected Sub rptItemSelection_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptItemSelection.ItemCommand
        Try
            Dim dt As New DataTable
            Dim dr As DataRow
            Dim slno As Integer = 0
            Dim lvl As Integer = 0
            Dim I As Integer
            Dim bDiag As New DiagnosisBLL
            Dim gen As New GenFunction
            Dim rptDiag As Repeater

            ' Added is cleared on every command and set to "Y" only when a row was really
            ' appended. btnSave_ServerClick reads it to decide whether to save.
            ViewState("Added") = ""

            Select Case e.CommandName
                Case "AddRow"

                    rptDiag = rptItemSelection
                    dt.Columns.Add("SlNo")
                    dt.Columns.Add("ICD_DESC")
                    dt.Columns.Add("ICD_CODE")
                    dt.Columns.Add("ICD_VERSION")
                    dt.Columns.Add("ICD_LEVEL")
                    dt.Columns.Add("ICD_TYPE")
                    dt.Columns.Add("DGCAT_CODE")
                    dt.Columns.Add("DDC_VERIFY")
                    dt.Columns.Add("IcdExcluded")
                    dt.Columns.Add("PA_CODE")
                    dt.Columns.Add("PAC_DESC")
                    dt.Columns.Add("PAC_DESCALL")
                    ' Copies each existing row from its hidden fields and dropdowns, renumbering
                    ' SlNo from 1. Level and type come from the dropdowns, so edits made since the
                    ' last bind are kept.
                    For I = 0 To rptItemSelection.Items.Count - 1
                        dr = dt.NewRow
                        slno = slno + 1
                        dr("SlNo") = slno
                        dr("ICD_DESC") = CType(rptDiag.Items(I).FindControl("txtDiagnosis"), HtmlControls.HtmlInputHidden).Value
                        dr("ICD_CODE") = CType(rptDiag.Items(I).FindControl("txtICD"), HtmlControls.HtmlInputHidden).Value
                        dr("ICD_LEVEL") = CType(rptDiag.Items(I).FindControl("cmbLevel"), HtmlControls.HtmlSelect).Value
                        dr("ICD_TYPE") = CType(rptDiag.Items(I).FindControl("cmbType"), HtmlControls.HtmlSelect).Value
                        dr("ICD_VERSION") = CType(rptDiag.Items(I).FindControl("txtIcdVersion"), HtmlControls.HtmlInputHidden).Value
                        dr("DGCAT_CODE") = CType(rptDiag.Items(I).FindControl("TxtCatCode"), HtmlControls.HtmlInputHidden).Value
                        dr("IcdExcluded") = CType(rptDiag.Items(I).FindControl("hdnICDExcluded"), HtmlControls.HtmlInputHidden).Value
                        ' The column holds a string, so this relies on VB converting "1" to a
                        ' number for the comparison. A blank level would throw and reach the
                        ' catch.
                        If dr("ICD_LEVEL") = 1 Then
                            lvl = lvl + 1
                        End If

                        If (CType(rptDiag.Items(I).FindControl("Chkverify"), HtmlControls.HtmlInputCheckBox).Checked) Then
                            dr("DDC_VERIFY") = "Y"
                        Else
                            dr("DDC_VERIFY") = "N"
                        End If
                        ' The principal count is checked after every row. A second level-1 row
                        ' stops the add and focuses that row's level box.
                        If lvl > 1 Then
                            Me.RunScript("ShowError('Warning','You can choose only one diagnosis as Principal');", False)
                            CType(rptDiag.Items(I).FindControl("cmbLevel"), HtmlControls.HtmlSelect).Focus()
                            Exit Sub
                        End If

                        ' For an existing row with text in txtPOA, the text is split on '-', for
                        ' example "3 - Yes" gives seq "3" and desc "Yes". The pair must match a
                        ' record from POARetrieveAsDt, otherwise the add is cancelled.
                        If CType(rptItemSelection.Items(I).FindControl("txtPOA"), HtmlControls.HtmlInputText).Value <> "" Then
                            Dim dtPoa As New DataTable
                            Dim PoaBll As New POAMasterBLL
                            Dim strPoaSeq As String = ""
                            Dim strPoaDesc As String = ""
                            Dim PoaArr() As String = CType(rptItemSelection.Items(I).FindControl("txtPOA"), HtmlControls.HtmlInputText).Value.Split(New Char() {"-"c})
                            If PoaArr.Count > 0 Then
                                strPoaSeq = PoaArr(0).Trim(New Char() {"-"c})
                                strPoaSeq = strPoaSeq.Trim()
                            End If
                            If PoaArr.Count > 1 Then
                                strPoaDesc = PoaArr(1).Trim(New Char() {"-"c})
                                strPoaDesc = strPoaDesc.Trim()
                            End If
                            dtPoa = PoaBll.POARetrieveAsDt(strPoaSeq, strPoaDesc)
                            If dtPoa.Rows.Count > 0 Then
                                dr("PA_CODE") = CType(rptItemSelection.Items(I).FindControl("hdnPACode"), HtmlControls.HtmlInputHidden).Value
                                dr("PAC_DESCALL") = CType(rptItemSelection.Items(I).FindControl("txtPOA"), HtmlControls.HtmlInputText).Value
                                dr("PAC_DESC") = CType(rptItemSelection.Items(I).FindControl("hdntxtPOA"), HtmlControls.HtmlInputHidden).Value
                            Else
                                Me.RunScript("ShowError('Warning','Invalid POA. Please select valid POA.');", False)
                                CType(rptItemSelection.Items(I).FindControl("txtPOA"), HtmlControls.HtmlInputText).Focus()
                                Exit Sub
                            End If
                        End If

                        dt.Rows.Add(dr)
                    Next
                    rptDiag = Nothing
                    ' The entry row whose inputs hold the new diagnosis. Its fields are visible
                    ' text inputs, unlike the hidden fields in the data rows.
                    Dim item As Control = rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0)

                    ' The excluded-ICD check runs before the duplicate check. When the code is
                    ' excluded and not yet confirmed, the source and arguments are parked in
                    ' Session and the client confirm dialog is shown.
                    ' btnAddExcludedMeds_ServerClick then replays this command with the flag set
                    ' to "Y".
                    If bDiag.CheckIfExcludedICD(CType(item.FindControl("txtICD"), HtmlControls.HtmlInputText).Value, Request("pt_no"), Request("IpNo"), Request("DoCode"), "IP") Then

                        If hdnExclueICDVerified.Value = "N" Then

                            Session("RptrItemSel_ExcICDAdd_Source") = source
                            Session("RptrItemSel_ExcICDAdd_EventArg") = e
                            gen.RunScript(Me, "ShowExcludedICDValidate('" + HttpUtility.JavaScriptStringEncode(CType(item.FindControl("txtICD"), HtmlControls.HtmlInputText).Value + " : " + CType(item.FindControl("txtDiagnosis"), HtmlControls.HtmlInputText).Value) + "')", False)
                            Exit Sub

                        Else
                            ' The confirmation is consumed here, so the next excluded code added
                            ' will prompt again.
                            hdnExclueICDVerified.Value = "N"
                        End If
                    End If
                    ' A duplicate is detected by exact ICD_CODE match among the rows copied above.
                    ' The code is concatenated into the filter expression, so an apostrophe in it
                    ' changes the expression.
                    If dt.Select("ICD_CODE='" + CType(item.FindControl("txtICD"), HtmlControls.HtmlInputText).Value + "'").Count = 0 Then
                        dr = dt.NewRow
                        slno = slno + 1
                        dr("SlNo") = slno
                        dr("ICD_DESC") = CType(item.FindControl("txtDiagnosis"), HtmlControls.HtmlInputText).Value
                        dr("ICD_CODE") = CType(item.FindControl("txtICD"), HtmlControls.HtmlInputText).Value
                        ' Dropdown indexes are zero-based, so SelectedIndex 0 becomes level 1
                        ' (principal) and index 1 becomes level 2. Type is derived the same way.
                        dr("ICD_LEVEL") = CType(item.FindControl("cmbLevel"), HtmlControls.HtmlSelect).SelectedIndex + 1
                        dr("ICD_TYPE") = CType(item.FindControl("cmbType"), HtmlControls.HtmlSelect).SelectedIndex + 1
                        dr("ICD_VERSION") = CType(item.FindControl("txtIcdVersion"), HtmlControls.HtmlInputHidden).Value
                        ' The entry row keeps its category code in hidcatCode, while data rows use
                        ' TxtCatCode. Both end up in DGCAT_CODE.
                        dr("DGCAT_CODE") = CType(item.FindControl("hidcatCode"), HtmlControls.HtmlInputHidden).Value
                        If dr("ICD_LEVEL") = 1 Then
                            lvl = lvl + 1
                        End If
                        dr("PA_CODE") = CType(item.FindControl("hdnPACode"), HtmlControls.HtmlInputHidden).Value
                        dr("PAC_DESC") = CType(item.FindControl("hdntxtPOA"), HtmlControls.HtmlInputHidden).Value
                        dr("PAC_DESCALL") = CType(item.FindControl("txtPOA"), HtmlControls.HtmlInputText).Value
                        ' Only the insurance callers validate the new row's POA text against the
                        ' master. Other callers store it as typed.
                        If Request("CallFrom") = "InsuranceDL" Or Request("CallFrom") = "EclaimDL" Then
                            Dim dtPoa As New DataTable
                            Dim PoaBll As New POAMasterBLL
                            Dim strPoaSeq As String = ""
                            Dim strPoaDesc As String = ""
                            Dim PoaArr() As String = CType(item.FindControl("txtPOA"), HtmlControls.HtmlInputText).Value.Split(New Char() {"-"c})
                            If PoaArr.Count > 0 Then
                                strPoaSeq = PoaArr(0).Trim(New Char() {"-"c})
                                strPoaSeq = strPoaSeq.Trim()
                            End If
                            If PoaArr.Count > 1 Then
                                strPoaDesc = PoaArr(1).Trim(New Char() {"-"c})
                                strPoaDesc = strPoaDesc.Trim()
                            End If
                            dtPoa = PoaBll.POARetrieveAsDt(strPoaSeq, strPoaDesc)
                            If dtPoa.Rows.Count > 0 Then
                            Else
                                Me.RunScript("ShowError('Warning','Invalid POA. Please enter valid POA.');", False)
                                CType(item.FindControl("txtPOA"), HtmlControls.HtmlInputText).Focus()
                                Exit Sub
                            End If
                        End If
                        If CType(item.FindControl("Chkverify"), HtmlControls.HtmlInputCheckBox).Checked Then
                            dr("DDC_VERIFY") = "Y"
                        Else
                            dr("DDC_VERIFY") = "N"
                        End If
                        ' The exclusion lookup is repeated to set the row's IcdExcluded flag. A
                        ' confirmed excluded code is added with "Y".
                        If bDiag.CheckIfExcludedICD(CType(item.FindControl("txtICD"), HtmlControls.HtmlInputText).Value, Request("pt_no"), Request("IpNo"), Request("DoCode"), "IP") Then
                            dr("IcdExcluded") = "Y"
                        Else
                            dr("IcdExcluded") = "N"
                        End If

                        ' lvl now counts existing principals plus the new row. Adding a second
                        ' principal is refused here.
                        If lvl > 1 Then
                            Me.RunScript("ShowError('Warning','You can choose only one diagnosis as Principal');", False)
                            CType(item.FindControl("cmbLevel"), HtmlControls.HtmlSelect).Focus()
                            Exit Sub
                        End If

                        ' Both description and code must be non-empty. A code typed without a
                        ' selected description is rejected.
                        If dr("ICD_DESC").ToString() <> String.Empty And dr("ICD_CODE").ToString() <> String.Empty Then
                            dt.Rows.Add(dr)
                        Else
                            Me.RunScript("ShowError('Warning','Invalid ICD. Please enter valid ICD.');", False)
                            CType(item.FindControl("txtDiagnosis"), HtmlControls.HtmlInputText).Focus()
                            Exit Sub
                        End If
                    Else
                        ' Clearing both fields on a duplicate makes the retry start from an empty
                        ' entry row.
                        Me.RunScript("ShowError('Warning','Diagnosis already added');", False)
                        CType(item.FindControl("txtDiagnosis"), HtmlControls.HtmlInputText).Value = ""
                        CType(item.FindControl("txtICD"), HtmlControls.HtmlInputText).Value = ""
                        CType(item.FindControl("txtDiagnosis"), HtmlControls.HtmlInputText).Focus()
                        Exit Sub
                    End If

                    item = Nothing
                    ' Rebinding recreates every item and the entry row, so focus and the default
                    ' level must be set after DataBind.
                    dt.AcceptChanges()
                    rptItemSelection.DataSource = dt
                    rptItemSelection.DataBind()

                    rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0).FindControl("txtDiagnosis").Focus()
                    ' When any principal exists, the fresh entry row defaults to index 1 (level
                    ' 2), as in LoadDiagnosis.
                    If lvl >= 1 Then
                        CType(rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0).FindControl("cmbLevel"), HtmlControls.HtmlSelect).SelectedIndex = 1
                    End If
                    ViewState("Added") = "Y"
                    hidDiagCount.Value = rptItemSelection.Items.Count
                ' Removes every row whose ICD code equals the CommandArgument and rebuilds the
                ' rest with new serial numbers. Here level and type come from the hidden
                ' txtLevel/txtType fields that ItemDataBound copied into the dropdowns.
                Case "DeleteRow"
                    Dim rpt As Repeater
                    rpt = rptItemSelection
                    dt.Columns.Add("SlNo")
                    dt.Columns.Add("ICD_DESC")
                    dt.Columns.Add("ICD_CODE")
                    dt.Columns.Add("ICD_VERSION")
                    dt.Columns.Add("ICD_LEVEL")
                    dt.Columns.Add("ICD_TYPE")
                    dt.Columns.Add("DGCAT_CODE")
                    dt.Columns.Add("DDC_VERIFY")
                    dt.Columns.Add("IcdExcluded")
                    dt.Columns.Add("PA_CODE")
                    dt.Columns.Add("PAC_DESC")
                    dt.Columns.Add("PAC_DESCALL")
                    For I = 0 To rptItemSelection.Items.Count - 1
                        ' Comparison is by ICD code, so two rows with the same code would both be
                        ' removed.
                        If e.CommandArgument <> CType(rpt.Items(I).FindControl("txtICD"), HtmlControls.HtmlInputHidden).Value Then
                            dr = dt.NewRow
                            slno = slno + 1
                            dr("SlNo") = slno
                            dr("ICD_DESC") = CType(rpt.Items(I).FindControl("txtDiagnosis"), HtmlControls.HtmlInputHidden).Value
                            dr("ICD_CODE") = CType(rpt.Items(I).FindControl("txtICD"), HtmlControls.HtmlInputHidden).Value
                            dr("ICD_LEVEL") = CType(rpt.Items(I).FindControl("txtLevel"), HtmlControls.HtmlInputHidden).Value
                            If dr("ICD_LEVEL") = 1 Then
                                lvl = lvl + 1
                            End If
                            dr("ICD_TYPE") = CType(rpt.Items(I).FindControl("txtType"), HtmlControls.HtmlInputHidden).Value
                            dr("ICD_VERSION") = CType(rpt.Items(I).FindControl("txtIcdVersion"), HtmlControls.HtmlInputHidden).Value
                            dr("DGCAT_CODE") = CType(rpt.Items(I).FindControl("TxtCatCode"), HtmlControls.HtmlInputHidden).Value
                            If CType(rpt.Items(I).FindControl("Chkverify"), HtmlControls.HtmlInputCheckBox).Checked Then
                                dr("DDC_VERIFY") = "Y"
                            Else
                                dr("DDC_VERIFY") = "N"
                            End If
                            dr("IcdExcluded") = CType(rpt.Items(I).FindControl("hdnICDExcluded"), HtmlControls.HtmlInputHidden).Value
                            dr("PA_CODE") = CType(rpt.Items(I).FindControl("hdnPACode"), HtmlControls.HtmlInputHidden).Value
                            dr("PAC_DESCALL") = CType(rpt.Items(I).FindControl("txtPOA"), HtmlControls.HtmlInputText).Value
                            dr("PAC_DESC") = CType(rpt.Items(I).FindControl("hdntxtPOA"), HtmlControls.HtmlInputHidden).Value
                            dt.Rows.Add(dr)
                        End If
                    Next
                    rpt = Nothing
                    dt.AcceptChanges()
                    rptItemSelection.DataSource = dt
                    rptItemSelection.DataBind()
                    ' The entry row's default level follows whether a principal survived the
                    ' delete.
                    If lvl >= 1 Then
                        CType(rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0).FindControl("cmbLevel"), HtmlControls.HtmlSelect).SelectedIndex = 1
                    End If
                    rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0).FindControl("txtDiagnosis").Focus()

            End Select
        Catch ex As Exception
            Dim gen1 As New GenFunction
            gen1.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Add and delete share one error message. The repeater is left as posted.
            Me.RunScript("ShowError('Error','Failed to Add/Remove Diagnosis.');", False)
        End Try
    End Sub

    ''' <summary>
    ''' Header and footer rows are skipped. Only data rows have the hidden level and type fields to
    ''' copy into the dropdowns.
    ''' </summary>
    Protected Sub rptItemSelection_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptItemSelection.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            CType(e.Item.FindControl("cmbLevel"), HtmlControls.HtmlSelect).Value = CType(e.Item.FindControl("txtLevel"), HtmlControls.HtmlInputHidden).Value
            CType(e.Item.FindControl("cmbType"), HtmlControls.HtmlSelect).Value = CType(e.Item.FindControl("txtType"), HtmlControls.HtmlInputHidden).Value
        End If
    End Sub
    ''' <summary>
    ''' Builds a master DTO from the admission row, patient age and free text, plus one detail DTO
    ''' per repeater row. After validating POA and the single-principal rule, it saves in new ("")
    ''' or edit ("E") mode depending on whether a discharge summary already exists.
    ''' </summary>
    Private Sub SaveDiagnosis()
        Try
            Dim lDto As List(Of DischargeDiagnosisDto)
            Dim dDBll As DischargeDiagnosisBLL
            Dim MsDto As DischargeDiagnosisMastDto
            Dim gen As GenFunction
            Dim lvl As Integer
            Dim dicDto As DischargeDiagnosisDto
            Dim dt As DataTable
            Dim dtpat As DataTable
            Dim msg As String
            Dim ipmastBll As DischargeSummaryBLL
            Dim opipVal As String
            Dim _dateAdmit As DateTime
            Dim Moduleno As String
            Dim strCallFrom As String
            Dim strComplaints As String

            Try
                Dim dtdis As DateTime
                lDto = New List(Of DischargeDiagnosisDto)
                dDBll = New DischargeDiagnosisBLL
                MsDto = New DischargeDiagnosisMastDto
                gen = New GenFunction
                lvl = 0
                dt = New DataTable
                dtpat = New DataTable
                msg = ""
                opipVal = ""
                ipmastBll = New DischargeSummaryBLL
                Moduleno = ""
                strCallFrom = ""
                strComplaints = ""

                ' Insurance callers may be required to have a principal diagnosis, according to a
                ' setting read in PrincipleDiagnosisIfDoctorSettingsDiagnosisMandatory.
                If Request("CallFrom") = "InsuranceDL" Or Request("CallFrom") = "EclaimDL" Then
                    If PrincipleDiagnosisIfDoctorSettingsDiagnosisMandatory() = False Then
                        Me.RunScript("ShowError('Warning','Cannot Save Without a Principal Diagnosis Selected');", False)
                        Exit Sub
                    End If
                End If

                ' If no admission row is found, the master DTO keeps its defaults. The save still
                ' goes ahead with only the diagnosis list set.
                dt = dDBll.GetIPadmissDischarge(Request("IPNo"))

                If dt.Rows.Count > 0 Then
                    gen.ConvertToDate(dt.Rows(0).Item("Admitdate"), _dateAdmit, "dd/MM/yyyy hh:mm:ss tt")
                    dtdis = dt.Rows(0).Item("Ipd_disc")
                    With MsDto
                        .DO_CODE = Request("DoCode")
                        .IPD_date = _dateAdmit
                        ' IPD_date already received the admit date. DateTime is a value type, so
                        ' overwriting _dateAdmit afterwards leaves the DTO unchanged.
                        _dateAdmit = System.DateTime.Now
                        .IPNO = Request("IPNo")
                        .CvSlno = Request("CvSlno")
                        .TrSlno = Request("TrSlno")
                        .OtherDiagnosis = txtOtherDiagnosis.Value
                        .PT_NO = Request("Pt_No")
                        .US_CODE = Session("UserCode")
                        ' This second assignment replaces the first, so the stored free text has
                        ' each single quote doubled.
                        .OtherDiagnosis = txtOtherDiagnosis.Value.Replace("'", "''")
                        .SeniorResidentCode = hidTxtSeniorCode.Value
                        .IPD_disc = dtdis
                        ' The age fields are filled only when the patient row exists. Otherwise
                        ' they keep the DTO's defaults.
                        dtpat = dDBll.GetPatAge(Request("pt_no"))
                        If dtpat.Rows.Count > 0 Then
                            .DayAge = dtpat.Rows(0).Item("PTN_DAYAGE")
                            .MonthAge = dtpat.Rows(0).Item("PTN_MONTHAGE")
                            .YearAge = dtpat.Rows(0).Item("PTN_YEARAGE")
                        End If
                    End With
                End If
                ' dt is reused. From here it holds the existing discharge summary that chooses new
                ' versus edit mode.
                dt = ipmastBll.GetDischargeSummary(Request("IPNO"), Request("CVSLNO"), Request("TRSLNo"), Request("DoCode"))
                For j As Integer = 0 To rptItemSelection.Items.Count - 1
                    dicDto = New DischargeDiagnosisDto()

                    dicDto.ICD_CODE = CType(rptItemSelection.Items(j).FindControl("txtICD"), HtmlControls.HtmlInputHidden).Value
                    dicDto.ICD_Version = CType(rptItemSelection.Items(j).FindControl("txtIcdVersion"), HtmlControls.HtmlInputHidden).Value
                    ' Type and level are the dropdowns' string values. A level of "1" marks the
                    ' principal, as counted below.
                    dicDto.type = CType(rptItemSelection.Items(j).FindControl("cmbType"), HtmlControls.HtmlSelect).Value
                    dicDto.level = CType(rptItemSelection.Items(j).FindControl("cmbLevel"), HtmlControls.HtmlSelect).Value
                    dicDto.DGCAT_CODE = CType(rptItemSelection.Items(j).FindControl("TxtCatCode"), HtmlControls.HtmlInputHidden).Value
                    dicDto.DO_CODE = Request("DoCode")
                    dicDto.US_CODE = Session("UserCode")
                    ' POA is validated with the same '-' split as in AddRow, but only PA_CODE is
                    ' copied to the DTO. An invalid value aborts the whole save before anything is
                    ' written.
                    If CType(rptItemSelection.Items(j).FindControl("txtPOA"), HtmlControls.HtmlInputText).Value <> "" Then
                        Dim dtPoa As New DataTable
                        Dim PoaBll As New POAMasterBLL
                        Dim strPoaSeq As String = ""
                        Dim strPoaDesc As String = ""
                        Dim PoaArr() As String = CType(rptItemSelection.Items(j).FindControl("txtPOA"), HtmlControls.HtmlInputText).Value.Split(New Char() {"-"c})
                        If PoaArr.Count > 0 Then
                            strPoaSeq = PoaArr(0).Trim(New Char() {"-"c})
                            strPoaSeq = strPoaSeq.Trim()
                        End If
                        If PoaArr.Count > 1 Then
                            strPoaDesc = PoaArr(1).Trim(New Char() {"-"c})
                            strPoaDesc = strPoaDesc.Trim()
                        End If
                        dtPoa = PoaBll.POARetrieveAsDt(strPoaSeq, strPoaDesc)
                        If dtPoa.Rows.Count > 0 Then
                            dicDto.PA_CODE = CType(rptItemSelection.Items(j).FindControl("hdnPACode"), HtmlControls.HtmlInputHidden).Value
                        Else
                            Me.RunScript("ShowError('Warning','Invalid POA. Please select valid POA.');", False)
                            CType(rptItemSelection.Items(j).FindControl("txtPOA"), HtmlControls.HtmlInputText).Focus()
                            Exit Sub
                        End If
                    End If
                    ' DATAFROM records the entry point: "W" for MRD, "E" for every other caller.
                    If Request("CallFrom") = "MRDDiagnosis" Then

                        dicDto.DATAFROM = "W"
                    Else
                        dicDto.DATAFROM = "E"
                    End If

                    dicDto.IPNO = Request("IPNo")
                    dicDto.PT_NO = Request("Pt_No")

                    If dicDto.level = 1 Then
                        lvl = lvl + 1
                    End If
                    If CType(rptItemSelection.Items(j).FindControl("Chkverify"), HtmlControls.HtmlInputCheckBox).Checked Then
                        dicDto.ICD_Verify = "Y"
                        ' Only MRD saves record who verified the row and when. The date is today
                        ' at midnight, produced by formatting Now as dd/MM/yyyy and parsing it
                        ' back.
                        If Request("CallFrom") = "MRDDiagnosis" Then
                            dicDto.DDC_VERIFYUSCODE = Session("UserCode")
                            gen.ConvertToDate(DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), dicDto.DDC_VERIFYDATE, "dd/MM/yyyy")
                        End If
                    Else
                        dicDto.ICD_Verify = "N"
                    End If
                    ' Validation happens row by row. A second principal stops the save with
                    ' nothing persisted, since lDto is never sent.
                    If lvl > 1 Then
                        Me.RunScript("ShowError('Warning','You can choose only one diagnosis as Principal');", False)
                        CType(rptItemSelection.Items(j).FindControl("cmbLevel"), HtmlControls.HtmlSelect).Focus()
                        Exit Sub
                    End If
                    lDto.Add(dicDto)
                Next
                MsDto.DischargeDiagList = lDto
                ' Saving proceeds if there are rows, a positive on-screen count or free text. For
                ' example, zero rows with hidDiagCount "1" set by LoadDiagnosis still saves the
                ' text.
                If lDto.Count > 0 Or CDbl(hidDiagCount.Value) > 0 Or txtOtherDiagnosis.Value <> "" Then
                    ' opipVal is "W" for MRD, "I" for the insurance callers and empty otherwise.
                    ' Module number, caller and complaints are sent only for the insurance
                    ' callers.
                    If Request("CallFrom") = "MRDDiagnosis" Then
                        opipVal = "W"
                    End If
                    If Request("CallFrom") = "InsuranceDL" Or Request("CallFrom") = "EclaimDL" Then
                        opipVal = "I"
                    End If
                    If Request("CallFrom") = "InsuranceDL" Or Request("CallFrom") = "EclaimDL" Then
                        Moduleno = Request("ModuleNo").ToString
                        strCallFrom = Request("CallFrom").ToString
                        strComplaints = txtComplaintsEntry.Value
                    End If
                    ' With no summary row the save runs in new mode. Otherwise the existing
                    ' DS_SLNO is attached and mode "E" edits it.
                    If dt Is Nothing Or dt.Rows.Count <= 0 Then
                        msg = dDBll.SaveEditDischargeDiagnosis(MsDto, "", opipVal, Moduleno, strCallFrom, strComplaints, hdnChkSaveComplaints.Value)
                    Else
                        MsDto.DSSlNo = dt.Rows(0).Item("DS_SLNO")
                        msg = dDBll.SaveEditDischargeDiagnosis(MsDto, "E", opipVal, Moduleno, strCallFrom, strComplaints, hdnChkSaveComplaints.Value)
                    End If
                    ' The BLL returns text, which CBool converts. A value that is not a Boolean
                    ' string throws, and the catch reports a failed save.
                    If CBool(msg) Then
                        If Request("CallFrom") = "InsuranceDL" Or Request("CallFrom") = "EclaimDL" Then
                            Me.RunScript("ShowError('Info','Data Saved');", False)
                            Me.RunScript("load();", True)
                        Else
                            Me.RunScript("ShowSuccess();", False)
                        End If
                    Else
                        Me.RunScript("ShowError('Error','Failed to Save Diagnosis.');", False)
                        gen.AddToLogFile("Failed to Save Diagnosis.", Nothing, "", "")
                    End If
                    ' The changed flag and row count are reset after any completed attempt,
                    ' whether it succeeded or failed.
                    hdnChanged.Value = "0"
                    hidDiagCount.Value = rptItemSelection.Items.Count
                Else
                    Me.RunScript("ShowError('Warning','No Data to Save')", False)
                End If
            Catch ex As Exception
                Dim gen1 As New GenFunction
                gen1.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
                Me.RunScript("ShowError('Error','Failed to Save Diagnosis.');", False)
            End Try
        Finally
            ' Runs even after the early Exit Sub paths, so the client always gets its save button
            ' back.
            Me.RunScript("$('#btSave').removeAttr('disabled');", False)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True unless the caller is InsuranceDL or EclaimDL, INC_DIAGMANDATORY is "Y" and no
    ''' row has level "1". For any other CallFrom the function ends without a Return and yields
    ''' False, the Boolean default. SaveDiagnosis calls it only for the two insurance callers.
    ''' </summary>
    Private Function PrincipleDiagnosisIfDoctorSettingsDiagnosisMandatory() As Boolean
        Dim _blnPrinciple As Boolean = False
        Dim _stBll As New SettingsBLL
        Dim _lBll As New DiagnoLinkBLL
        Dim _dt As New DataTable
        Dim _sts As New DoctorSettingsDto

        If Request("CallFrom") = "InsuranceDL" Or Request("CallFrom") = "EclaimDL" Then

            _dt = _lBll.GetICDMandatoryDL()
            If _dt.Rows.Count > 0 Then
                If Not IsDBNull(_dt.Rows(0).Item("INC_DIAGMANDATORY")) Then
                    If _dt.Rows(0).Item("INC_DIAGMANDATORY").ToString = "Y" Then
                        ' The first row with level "1" is enough. The single-principal rule is
                        ' enforced separately in SaveDiagnosis.
                        For j As Integer = 0 To rptItemSelection.Items.Count - 1
                            If CType(rptItemSelection.Items(j).FindControl("cmbLevel"), HtmlControls.HtmlSelect).Value = "1" Then
                                _blnPrinciple = True
                                Return _blnPrinciple
                            End If
                        Next
                        Return _blnPrinciple
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' If the entry row still holds a diagnosis and code, Save first runs AddRow on it through a
    ''' constructed command event and saves only if that add succeeded. For example, a typed but
    ''' unadded duplicate stops the save, while an empty entry row saves straight away.
    ''' </summary>
    Protected Sub btnSave_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.Click
        Dim item As Control = rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0)
        If CType(item.FindControl("txtDiagnosis"), HtmlControls.HtmlInputText).Value <> "" And CType(item.FindControl("txtICD"), HtmlControls.HtmlInputText).Value <> "" Then
            Dim imagebutton As ImageButton = DirectCast(item.FindControl("imgAdd"), ImageButton)
            Dim e2 As New CommandEventArgs(imagebutton.CommandName, imagebutton.CommandArgument)
            ' The event arguments point at the entry row and its imgAdd button, so ItemCommand
            ' sees the same command as a real click on the add image.
            Dim rce As New RepeaterCommandEventArgs(Me.rptItemSelection.Controls(Me.rptItemSelection.Controls.Count - 1), imagebutton, e2)
            rptItemSelection_ItemCommand(imagebutton, rce)
            ' Added is "Y" only when AddRow appended the row. A failed check or the excluded-ICD
            ' prompt leaves it empty, so nothing is saved on this click.
            If ViewState("Added") = "Y" Then
                Call SaveDiagnosis()
                ViewState("Added") = ""
            End If
        Else
            Call SaveDiagnosis()
        End If
        item = Nothing
        Me.RunScript("$('#btSave').removeAttr('disabled');", False)
    End Sub
    ''' <summary>
    ''' Emits client script for this response only. With addScriptTag it is wrapped in a jQuery
    ''' ready handler. The key is the current time to the second plus the next Rnd fraction, so
    ''' several blocks in one request do not overwrite each other.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If (addScriptTag = True) Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Reads the add, edit and delete flags for the "MD" module and menu. The client ApplyMRDRights
    ''' is called only when at least one flag is 0, for example ApplyMRDRights(1,0,1) when only edit
    ''' is denied.
    ''' </summary>
    Private Sub CheckMRDRights()
        Dim _dt As New DataTable
        Dim _bll As New MRDBLL
        Dim strScript As String = ""
        Dim nAdd As Integer = 0
        Dim nEdit As Integer = 0
        Dim nDelete As Integer = 0
        _dt = _bll.CheckMRDRights(Session("HoCode"), Session("UserCode"), "MD", Request("MenuId"))
        If _dt.Rows.Count > 0 Then
            nAdd = Convert.ToInt32(_dt.Rows(0).Item("NADD"))
            nEdit = Convert.ToInt32(_dt.Rows(0).Item("NEDIT"))
            nDelete = Convert.ToInt32(_dt.Rows(0).Item("NDELETE"))
            If nAdd = 0 Or nEdit = 0 Or nDelete = 0 Then
                strScript = "ApplyMRDRights(" & nAdd & "," & nEdit & "," & nDelete & ")"
                Me.RunScript(strScript, True)
            End If
        End If
    End Sub

#Region "MRDVerification"

    ''' <summary>
    ''' Scans the user's menu rows for the MRDVF entry. If found, the verify column is shown and
    ''' hdnverify is set to "1". Errors are only logged, which leaves the column hidden.
    ''' </summary>
    Private Sub Checkrightsverify()
        Dim _dt As New DataTable
        Dim _bll As New MRDBLL
        Dim msg As String = ""
        Dim nAdd As Integer = 0
        Dim nDelete As Integer = 0
        Dim nEdit As Integer = 0
        Dim strScript As String = ""
        Dim oMenu As New MenuBLL

        Try
            _dt = oMenu.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "MD", "S", "MM")
            If _dt.Rows.Count > 0 Then
                For Each dr As DataRow In _dt.Select
                    If dr("CMENU_UNIQUEID") = "MRDVF" Then
                        ' Page_Load registers this after its addClass scripts for the same cells,
                        ' so the removal wins on the client.
                        Me.RunScript("$('#tdverify,#thverify').removeClass('MRDVF');", True)
                        hdnverify.Value = "1"
                    End If
                Next
            End If
        Catch ex As Exception
            Dim gen1 As New GenFunction
            gen1.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Replays the add that was paused for excluded-ICD confirmation, using the source and
    ''' arguments that ItemCommand stored in Session. Setting the flag to "Y" first lets AddRow skip
    ''' the prompt, and AddRow then resets it to "N".
    ''' </summary>
    Protected Sub btnAddExcludedMeds_ServerClick(sender As Object, e As EventArgs) Handles btnAddExcludedMeds.ServerClick

        Dim _oEvtSrc = Session("RptrItemSel_ExcICDAdd_Source")
        Dim _oEvtArg As RepeaterCommandEventArgs = Session("RptrItemSel_ExcICDAdd_EventArg")

        hdnExclueICDVerified.Value = "Y"
        Call Me.rptItemSelection_ItemCommand(_oEvtSrc, _oEvtArg)

    End Sub

    ''' <summary>
    ''' Calls the open-user check with mode "C", where Page_Load uses an empty mode. The returned
    ''' table is not used on this page.
    ''' </summary>
    Protected Sub btnDSUser_ServerClick(sender As Object, e As EventArgs) Handles btnDSUser.ServerClick

        Dim dbll As New IPDischargeBLL
        Dim dt As New DataTable

        dt = dbll.CheckDSOpenUser(Request("Pt_No"), Request("IPNO"), Request("CvSlno"), "C")
    End Sub
End Class
