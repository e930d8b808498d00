Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()> _
Public Class emr_dischargediagnosis_aspx
    Inherits Global.EMR_DischargeDiagnosis
    Implements System.Web.SessionState.IRequiresSessionState

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/EMR/DischargeDiagnosis.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(1) As String
            dependencies(0) = "~/EMR/DischargeDiagnosis.aspx"
            dependencies(1) = "~/EMR/DischargeDiagnosis.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Me.Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnverify() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnverify = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnverify"
        __ctrl.Value = "0"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnDeleteRights() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnDeleteRights = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnDeleteRights"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnAddRights() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnAddRights = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnAddRights"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidTxtSeniorCode() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hidTxtSeniorCode = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidTxtSeniorCode"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim __ctrl As New ScriptManager()
        Me.ScriptManager1 = __ctrl
        __ctrl.ID = "ScriptManager1"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlupdateProgress1() As UpdateProgress
        Dim __ctrl As New UpdateProgress()
        Me.updateProgress1 = __ctrl
        __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
        __ctrl.ID = "updateProgress1"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlchkDispAll() As HtmlInputCheckBox
        Dim __ctrl As New HtmlInputCheckBox()
        Me.chkDispAll = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        __ctrl.Name = "chkDispAll"
        __ctrl.ID = "chkDispAll"
        __ctrl.Checked = True
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnChanged() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnChanged = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnChanged"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnDataOpToDS() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnDataOpToDS = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnDataOpToDS"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control4(ByVal __ctrl As Control)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control4))
    End Sub

    Private Sub __Render__control4(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 0, 578, True)
        If (Request("CallFrom") = "InsuranceDL") Or (Request("CallFrom") = "EclaimDL") Then
            __w.Write(vbCrLf & "                                                <th style=""white-space:initial;width:35%;text-align:left"" >Diagnosis Name" & vbCrLf & "                                                     ")
        Else
            __w.Write(vbCrLf & "                                                <th style=""white-space:initial;width:35%;text-align:left""  >Diagnosis Name" & vbCrLf & "                                                    ")
        End If
        Me.WriteUTF8ResourceString(__w, 578, 583, True)
        If (Request("CallFrom") = "InsuranceDL") Or (Request("CallFrom") = "EclaimDL") Then
            __w.Write(vbCrLf & "                                                <th style=""white-space:initial;text-align:left"" >POA" & vbCrLf & "                                                </th>" & vbCrLf & "                                                ")
        End If
        If hdnverify.Value = "1" Then
            __w.Write(vbCrLf & "                                                <th style=""white-space:initial;text-align:center;width:5%"" id=""thverify"">Verify" & vbCrLf & "                                                </th>" & vbCrLf & "                                                ")
        End If
        Me.WriteUTF8ResourceString(__w, 1161, 497, True)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control6() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(5, 4)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                        <tr class=""TableData"">" & vbCrLf & "                                            <td style=""white-space:initial"" align=""center"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(1, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial;width:35%"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(2, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial;"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(3, vbCrLf & "                                                ")
        __ctrl.SetStaticString(4, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial"">" & vbCrLf & "                                                " & vbCrLf & "                                                ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control6
        Return __ctrl
    End Function

    Public Sub __DataBind__control6(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, System.Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("ICD_DESC"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, System.Convert.ToString(IIf(Container.DataItem("IcdExcluded") = "Y", "<img src='../Img/minus.png' style='float:right' title='Excluded ICD'>", ""), CultureInfo.CurrentCulture))
        target.SetDataBoundString(3, System.Convert.ToString(Container.DataItem("ICD_CODE"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control8() As ListItem
        Dim __ctrl As New ListItem()
        __ctrl.Value = "1"
        __ctrl.Text = "Principal"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control9() As ListItem
        Dim __ctrl As New ListItem()
        __ctrl.Value = "2"
        __ctrl.Text = "Secondary"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control7() As HtmlSelect
        Dim __ctrl As New HtmlSelect()
        __ctrl.TemplateControl = Me
        __ctrl.Name = "cmbLevel"
        __ctrl.ID = "cmbLevel"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 99%")
        Dim __ctrl1 As ListItem = Me.__BuildControl__control8()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As ListItem = Me.__BuildControl__control9()
        __parser.AddParsedSubObject(__ctrl2)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control11() As ListItem
        Dim __ctrl As New ListItem()
        __ctrl.Value = "1"
        __ctrl.Text = "Provisional"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control12() As ListItem
        Dim __ctrl As New ListItem()
        __ctrl.Value = "2"
        __ctrl.Text = "Final"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control10() As HtmlSelect
        Dim __ctrl As New HtmlSelect()
        __ctrl.TemplateControl = Me
        __ctrl.Name = "cmbType"
        __ctrl.ID = "cmbType"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:99%")
        Dim __ctrl1 As ListItem = Me.__BuildControl__control11()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As ListItem = Me.__BuildControl__control12()
        __parser.AddParsedSubObject(__ctrl2)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control13() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.Name = "txtPOA"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "POA...")
        __ctrl.ID = "txtPOA"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 81%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtPOA")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control13
        Return __ctrl
    End Function

    Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputText = CType(sender, HtmlInputText)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(IIf(IsDBNull(Container.DataItem("PAC_DESCALL")), IIf(Not IsDBNull(Container.DataItem("PA_CODE")), Container.DataItem("PA_CODE") & "- " & Container.DataItem("PAC_DESC").ToString.Substring(0, IIf(Container.DataItem("PAC_DESC").ToString.IndexOf(" ") > 0, Container.DataItem("PAC_DESC").ToString.IndexOf(" "), Container.DataItem("PAC_DESC").ToString.Length)), ""), Container.DataItem("PAC_DESCALL")), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control14() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.Name = "hdntxtPOA"
        __ctrl.ID = "hdntxtPOA"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control14
        Return __ctrl
    End Function

    Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("PAC_DESC"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control15() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.Name = "hdnPACode"
        __ctrl.ID = "hdnPACode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control15
        Return __ctrl
    End Function

    Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("PA_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control16() As HtmlInputCheckBox
        Dim __ctrl As New HtmlInputCheckBox()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        __ctrl.ID = "Chkverify"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control16
        Return __ctrl
    End Function

    Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputCheckBox = CType(sender, HtmlInputCheckBox)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Checked = CBool(IIf(Container.DataItem("DDC_VERIFY") = "Y", True, False))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control17() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtDiagnosis"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control17
        Return __ctrl
    End Function

    Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_DESC"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control18() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtICD"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control18
        Return __ctrl
    End Function

    Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control19() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtLevel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control19
        Return __ctrl
    End Function

    Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_LEVEL"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control20() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtType"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control20
        Return __ctrl
    End Function

    Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_TYPE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control21() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtIcdVersion"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control21
        Return __ctrl
    End Function

    Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_VERSION"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control22() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "TxtCatCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control22
        Return __ctrl
    End Function

    Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("DGCAT_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control23() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnICDExcluded"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control23
        Return __ctrl
    End Function

    Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("IcdExcluded"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control24() As ImageButton
        Dim __ctrl As New ImageButton()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "imgDelete"
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 0px;margin-top:0px")
        __ctrl.CssClass = "NewButton MrdRights MRdel"
        __ctrl.ImageUrl = "../Img/boxclose.png"
        __ctrl.ToolTip = "Delete Row"
        __ctrl.CommandName = "DeleteRow"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control24
        Return __ctrl
    End Function

    Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As ImageButton = CType(sender, ImageButton)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.CommandArgument = System.Convert.ToString(Container.DataItem("ICD_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control5(ByVal __ctrl As Control)
        Dim __ctrl1 As DataBoundLiteralControl = Me.__BuildControl__control6()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As HtmlSelect = Me.__BuildControl__control7()
        __parser.AddParsedSubObject(__ctrl2)
        Dim __ctrl3 As HtmlSelect = Me.__BuildControl__control10()
        __parser.AddParsedSubObject(__ctrl3)
        Dim __ctrl4 As HtmlInputText = Me.__BuildControl__control13()
        __parser.AddParsedSubObject(__ctrl4)
        Dim __ctrl5 As HtmlInputHidden = Me.__BuildControl__control14()
        __parser.AddParsedSubObject(__ctrl5)
        Dim __ctrl6 As HtmlInputHidden = Me.__BuildControl__control15()
        __parser.AddParsedSubObject(__ctrl6)
        Dim __ctrl7 As HtmlInputCheckBox = Me.__BuildControl__control16()
        __parser.AddParsedSubObject(__ctrl7)
        Dim __ctrl8 As HtmlInputHidden = Me.__BuildControl__control17()
        __parser.AddParsedSubObject(__ctrl8)
        Dim __ctrl9 As HtmlInputHidden = Me.__BuildControl__control18()
        __parser.AddParsedSubObject(__ctrl9)
        Dim __ctrl10 As HtmlInputHidden = Me.__BuildControl__control19()
        __parser.AddParsedSubObject(__ctrl10)
        Dim __ctrl11 As HtmlInputHidden = Me.__BuildControl__control20()
        __parser.AddParsedSubObject(__ctrl11)
        Dim __ctrl12 As HtmlInputHidden = Me.__BuildControl__control21()
        __parser.AddParsedSubObject(__ctrl12)
        Dim __ctrl13 As HtmlInputHidden = Me.__BuildControl__control22()
        __parser.AddParsedSubObject(__ctrl13)
        Dim __ctrl14 As HtmlInputHidden = Me.__BuildControl__control23()
        __parser.AddParsedSubObject(__ctrl14)
        Dim __ctrl15 As ImageButton = Me.__BuildControl__control24()
        __parser.AddParsedSubObject(__ctrl15)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control5))
    End Sub

    Private Sub __Render__control5(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial"">" & vbCrLf & "                                                " & vbCrLf & "                                                ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            ")
        If (Request("CallFrom") = "InsuranceDL") Or (Request("CallFrom") = "EclaimDL") Then
            __w.Write(vbCrLf & "                                            <td style=""white-space:initial"" >" & vbCrLf & "                                                ")
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & "                                                ")
            parameterContainer.Controls(4).RenderControl(__w)
            __w.Write(vbCrLf & "                                                ")
            parameterContainer.Controls(5).RenderControl(__w)
            __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            ")
        End If
        If hdnverify.Value = "1" Then
            __w.Write(vbCrLf & "                                            <td style=""white-space:initial;text-align:center;width:5%"" id=""tdverify"">" & vbCrLf & "                                                ")
            parameterContainer.Controls(6).RenderControl(__w)
            __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            ")
        End If
        __w.Write(vbCrLf & "                                            <td align=""right"" style=""white-space:initial"">" & vbCrLf & "                                                ")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(13).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 1658, 257, True)
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    ")
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control26() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.Name = "txtDiagnosis"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search ICD Description...")
        __ctrl.ID = "txtDiagnosis"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 93%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory MrdRights MRtxtICD")
        CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control27() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtIcdVersion"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control28() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.Name = "txtICD"
        __ctrl.ID = "txtICD"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:81%")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory MrdRights MRtxtICD")
        CType(__ctrl, IAttributeAccessor).SetAttribute("pasteable", "")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control30() As ListItem
        Dim __ctrl As New ListItem()
        __ctrl.Value = "Principal"
        __ctrl.Text = "Principal"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control31() As ListItem
        Dim __ctrl As New ListItem()
        __ctrl.Value = "Secondary"
        __ctrl.Text = "Secondary"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control29() As HtmlSelect
        Dim __ctrl As New HtmlSelect()
        __ctrl.TemplateControl = Me
        __ctrl.Name = "cmbLevel"
        __ctrl.ID = "cmbLevel"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 99%")
        Dim __ctrl1 As ListItem = Me.__BuildControl__control30()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As ListItem = Me.__BuildControl__control31()
        __parser.AddParsedSubObject(__ctrl2)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control33() As ListItem
        Dim __ctrl As New ListItem()
        __ctrl.Value = "Provisional"
        __ctrl.Text = "Provisional"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control34() As ListItem
        Dim __ctrl As New ListItem()
        __ctrl.Value = "Final"
        __ctrl.Text = "Final"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control32() As HtmlSelect
        Dim __ctrl As New HtmlSelect()
        __ctrl.TemplateControl = Me
        __ctrl.Name = "cmbType"
        __ctrl.ID = "cmbType"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 99%")
        Dim __ctrl1 As ListItem = Me.__BuildControl__control33()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As ListItem = Me.__BuildControl__control34()
        __parser.AddParsedSubObject(__ctrl2)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control35() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDiagnosis"
        __ctrl.Value = ""
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control36() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidICD"
        __ctrl.Value = ""
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control37() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidcatCode"
        __ctrl.Value = ""
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control38() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "txtPOA")
        __ctrl.Name = "txtPOA"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "POA...")
        __ctrl.ID = "txtPOA"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 81%")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control39() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnPACode"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control40() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdntxtPOA"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control41() As HtmlInputCheckBox
        Dim __ctrl As New HtmlInputCheckBox()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        __ctrl.ID = "Chkverify"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control42() As ImageButton
        Dim __ctrl As New ImageButton()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ImageUrl = "../Img/OK.png"
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px;margin-top:0px")
        __ctrl.CommandName = "AddRow"
        __ctrl.CssClass = "NewButton MrdRights MRadd"
        __ctrl.ID = "imgAdd"
        __ctrl.ToolTip = "Add Item"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control25(ByVal __ctrl As Control)
        Dim __ctrl1 As HtmlInputText = Me.__BuildControl__control26()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control27()
        __parser.AddParsedSubObject(__ctrl2)
        Dim __ctrl3 As HtmlInputText = Me.__BuildControl__control28()
        __parser.AddParsedSubObject(__ctrl3)
        Dim __ctrl4 As HtmlSelect = Me.__BuildControl__control29()
        __parser.AddParsedSubObject(__ctrl4)
        Dim __ctrl5 As HtmlSelect = Me.__BuildControl__control32()
        __parser.AddParsedSubObject(__ctrl5)
        Dim __ctrl6 As HtmlInputHidden = Me.__BuildControl__control35()
        __parser.AddParsedSubObject(__ctrl6)
        Dim __ctrl7 As HtmlInputHidden = Me.__BuildControl__control36()
        __parser.AddParsedSubObject(__ctrl7)
        Dim __ctrl8 As HtmlInputHidden = Me.__BuildControl__control37()
        __parser.AddParsedSubObject(__ctrl8)
        Dim __ctrl9 As HtmlInputText = Me.__BuildControl__control38()
        __parser.AddParsedSubObject(__ctrl9)
        Dim __ctrl10 As HtmlInputHidden = Me.__BuildControl__control39()
        __parser.AddParsedSubObject(__ctrl10)
        Dim __ctrl11 As HtmlInputHidden = Me.__BuildControl__control40()
        __parser.AddParsedSubObject(__ctrl11)
        Dim __ctrl12 As HtmlInputCheckBox = Me.__BuildControl__control41()
        __parser.AddParsedSubObject(__ctrl12)
        Dim __ctrl13 As ImageButton = Me.__BuildControl__control42()
        __parser.AddParsedSubObject(__ctrl13)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control25))
    End Sub

    Private Sub __Render__control25(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 1915, 304, True)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial"">" & vbCrLf & "                                                ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial"">" & vbCrLf & "                                                ")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial"">" & vbCrLf & "                                                ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            ")
        If (Request("CallFrom") = "InsuranceDL") Or (Request("CallFrom") = "EclaimDL") Then
            __w.Write(vbCrLf & "                                            <td style=""white-space:initial"">" & vbCrLf & "                                                ")
            parameterContainer.Controls(8).RenderControl(__w)
            __w.Write(vbCrLf & "                                                ")
            parameterContainer.Controls(9).RenderControl(__w)
            __w.Write(vbCrLf & "                                                ")
            parameterContainer.Controls(10).RenderControl(__w)
            __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            ")
        End If
        If hdnverify.Value = "1" Then
            __w.Write(vbCrLf & "                                            <td style=""white-space:initial;text-align:center;width:5%"" id=""tdverify"">" & vbCrLf & "                                                ")
            parameterContainer.Controls(11).RenderControl(__w)
            __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                            ")
        End If
        __w.Write(vbCrLf & "                                            <td style=""white-space:initial""></td>" & vbCrLf & "                                            <td   style=""line-height: 7px;width:4%;white-space:initial"">" & vbCrLf & "                                                ")
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                  </tbody>" & vbCrLf & "                            </table>" & vbCrLf & "                                    ")
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlrptItemSelection() As Repeater
        Dim __ctrl As New Repeater()
        Me.rptItemSelection = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
        __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control5))
        __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control25))
        __ctrl.ID = "rptItemSelection"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidDiagCount() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hidDiagCount = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDiagCount"
        __ctrl.Value = "0"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnAddExcludedMeds() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        Me.btnAddExcludedMeds = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btnAddExcludedMeds"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnExclueICDVerified() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnExclueICDVerified = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnExclueICDVerified"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control3(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim __ctrl1 As HtmlInputHidden = Me.__BuildControlhdnChanged()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim __ctrl2 As HtmlInputHidden = Me.__BuildControlhdnDataOpToDS()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim __ctrl3 As Repeater = Me.__BuildControlrptItemSelection()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim __ctrl4 As HtmlInputHidden = Me.__BuildControlhidDiagCount()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim __ctrl5 As HtmlInputButton = Me.__BuildControlbtnAddExcludedMeds()
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim __ctrl6 As HtmlInputHidden = Me.__BuildControlhdnExclueICDVerified()
        __parser.AddParsedSubObject(__ctrl6)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2219, 1802, True))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control44() As AsyncPostBackTrigger
        Dim __ctrl As New AsyncPostBackTrigger()
        __ctrl.ControlID = "btSave"
        __ctrl.EventName = "Click"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control43(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim __ctrl1 As AsyncPostBackTrigger = Me.__BuildControl__control44()
        __ctrl.Add(__ctrl1)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlupdPanel1() As UpdatePanel
        Dim __ctrl As New UpdatePanel()
        Me.updPanel1 = __ctrl
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
        __ctrl.ID = "updPanel1"
        __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
        Me.__BuildControl__control43(__ctrl.Triggers)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDivInsOption() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.DivInsOption = __ctrl
        __ctrl.ID = "DivInsOption"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "float: left;  color: white; width:100%; background-color: rgb(92, 97, 99); margin-top: 4px; cursor: pointer; display: none; margin-bottom: -5px;height:26px")
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4021, 425, True))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control46(ByVal __ctrl As Control)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control46))
    End Sub

    Private Sub __Render__control46(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 4446, 1546, True)
        If Request("CallFrom") = "InsuranceDL" Then
            __w.Write(vbCrLf & "                                                <th style=""white-space:initial;width:10%;text-align:left"">POA" & vbCrLf & "                                                </th>" & vbCrLf & "                                                ")
        End If
        Me.WriteUTF8ResourceString(__w, 5992, 579, True)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control48() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(9, 8)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                        <tr class=""TableData"" style=""width:100%"">" & vbCrLf & "                                            <td style=""white-space:initial;text-align:center;width:2%"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(1, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial;width:5%;text-align:left"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(2, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial;width:20%;text-align:left"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(3, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial;width:25%;text-align:left"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(4, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial;width:10%;text-align:left"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(5, vbCrLf & "                                                ")
        __ctrl.SetStaticString(6, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial;width:10%;text-align:left"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(7, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""white-space:initial;width:10%;text-align:left"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(8, vbCrLf & "                                            </td>" & vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control48
        Return __ctrl
    End Function

    Public Sub __DataBind__control48(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, System.Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("VSD_DATE"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("DoctorName"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(3, System.Convert.ToString(Container.DataItem("ICD_DESC"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(4, System.Convert.ToString(IIf(Container.DataItem("IcdExcluded") = "Y", "<img src='../Img/minus.png' style='float:right' title='Excluded ICD'>", ""), CultureInfo.CurrentCulture))
        target.SetDataBoundString(5, System.Convert.ToString(Container.DataItem("ICD_CODE"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(6, System.Convert.ToString(IIf(Container.DataItem("ICD_LEVEL") = 1, "Principal", "Secondary"), CultureInfo.CurrentCulture))
        target.SetDataBoundString(7, System.Convert.ToString(IIf(Container.DataItem("ICD_TYPE") = 1, "Provisional", "Final"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control49() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                            <td style=""white-space:initial;width:10%;text-align:left"">" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(1, vbCrLf & "                                            </td>" & vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control49
        Return __ctrl
    End Function

    Public Sub __DataBind__control49(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("PA_CODE"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control50() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtDiagnosis"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control50
        Return __ctrl
    End Function

    Public Sub __DataBinding__control50(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_DESC"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control51() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtICD"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control51
        Return __ctrl
    End Function

    Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control52() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtLevel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control52
        Return __ctrl
    End Function

    Public Sub __DataBinding__control52(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_LEVEL"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control53() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtType"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control53
        Return __ctrl
    End Function

    Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_TYPE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control54() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtIcdVersion"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control54
        Return __ctrl
    End Function

    Public Sub __DataBinding__control54(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("ICD_VERSION"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control55() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "txtPA_CODE"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control55
        Return __ctrl
    End Function

    Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Container.DataItem("PA_CODE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control47(ByVal __ctrl As Control)
        Dim __ctrl1 As DataBoundLiteralControl = Me.__BuildControl__control48()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As DataBoundLiteralControl = Me.__BuildControl__control49()
        __parser.AddParsedSubObject(__ctrl2)
        Dim __ctrl3 As HtmlInputHidden = Me.__BuildControl__control50()
        __parser.AddParsedSubObject(__ctrl3)
        Dim __ctrl4 As HtmlInputHidden = Me.__BuildControl__control51()
        __parser.AddParsedSubObject(__ctrl4)
        Dim __ctrl5 As HtmlInputHidden = Me.__BuildControl__control52()
        __parser.AddParsedSubObject(__ctrl5)
        Dim __ctrl6 As HtmlInputHidden = Me.__BuildControl__control53()
        __parser.AddParsedSubObject(__ctrl6)
        Dim __ctrl7 As HtmlInputHidden = Me.__BuildControl__control54()
        __parser.AddParsedSubObject(__ctrl7)
        Dim __ctrl8 As HtmlInputHidden = Me.__BuildControl__control55()
        __parser.AddParsedSubObject(__ctrl8)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control47))
    End Sub

    Private Sub __Render__control47(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        parameterContainer.Controls(0).RenderControl(__w)
        If Request("CallFrom") = "InsuranceDL" Then
            parameterContainer.Controls(1).RenderControl(__w)
        End If
        __w.Write(vbCrLf & "                                            <td style=""white-space:initial;width:10%"";text-align:left>" & vbCrLf & "                                                ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(7).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 6571, 340, True)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control56(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                      </tbody>" & vbCrLf & "                                     </table>" & vbCrLf & "                                    "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlrptPrevDiagnosis() As Repeater
        Dim __ctrl As New Repeater()
        Me.rptPrevDiagnosis = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control46))
        __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control47))
        __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control56))
        __ctrl.ID = "rptPrevDiagnosis"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control45(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl("                         " & vbCrLf & "                                "))
        Dim __ctrl1 As Repeater = Me.__BuildControlrptPrevDiagnosis()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control58() As AsyncPostBackTrigger
        Dim __ctrl As New AsyncPostBackTrigger()
        __ctrl.ControlID = "btSave"
        __ctrl.EventName = "Click"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control57(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim __ctrl1 As AsyncPostBackTrigger = Me.__BuildControl__control58()
        __ctrl.Add(__ctrl1)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlUpdatePanel2() As UpdatePanel
        Dim __ctrl As New UpdatePanel()
        Me.UpdatePanel2 = __ctrl
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control45))
        __ctrl.ID = "UpdatePanel2"
        __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
        Me.__BuildControl__control57(__ctrl.Triggers)
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlTxtSenior() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.TxtSenior = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "TxtSenior"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "MrdRights")
        __ctrl.Name = "TxtSenior"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 80%;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control59() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        __ctrl.Name = "btnTemplatesNotes"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "float: left !important;display:none;")
        __ctrl.Value = "Templates"
        CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Templates")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "TemplateView ForDisable DisSumTmp")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDivTemp() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.DivTemp = __ctrl
        __ctrl.ID = "DivTemp"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "position: absolute; left: 50%; max-height: 250px; height: auto; width: 286px; display: none;padding:4px;box-shadow: rgb(74, 74, 74) 6px 0px 2px -6px, rgba(74, 74, 74, 0.62) 1px 1px 7px 0px;")
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <h4 style='margin-top: 8px;'>Template Selection</h4>" & vbCrLf & "                                "))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtOtherDiagnosis() As HtmlTextArea
        Dim __ctrl As New HtmlTextArea()
        Me.txtOtherDiagnosis = __ctrl
        __ctrl.Name = "txtOtherDiagnosis"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "MrdRights")
        CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "2000")
        __ctrl.Rows = 3
        __ctrl.ID = "txtOtherDiagnosis"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 91%; height: 52px; max-width: 1120px; max-height: 52px;resize:none")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlchkSaveComplaints() As HtmlInputCheckBox
        Dim __ctrl As New HtmlInputCheckBox()
        Me.chkSaveComplaints = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        __ctrl.Name = "chkSaveComplaints"
        __ctrl.ID = "chkSaveComplaints"
        CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Save Complaints")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control60() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("label")
        CType(__ctrl, IAttributeAccessor).SetAttribute("for", "chkSaveComplaints")
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl("<b>Save Complaints</b>"))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnChkSaveComplaints() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnChkSaveComplaints = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnChkSaveComplaints"
        __ctrl.Value = "0"
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDivSaveComplaints() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.DivSaveComplaints = __ctrl
        __ctrl.ID = "DivSaveComplaints"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "float: right; margin-right: 10px;")
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim __ctrl1 As HtmlInputCheckBox = Me.__BuildControlchkSaveComplaints()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim __ctrl2 As HtmlGenericControl = Me.__BuildControl__control60()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim __ctrl3 As HtmlInputHidden = Me.__BuildControlhdnChkSaveComplaints()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtComplaintsEntry() As HtmlTextArea
        Dim __ctrl As New HtmlTextArea()
        Me.txtComplaintsEntry = __ctrl
        __ctrl.Name = "txtComplaintsEntry"
        __ctrl.Rows = 3
        __ctrl.ID = "txtComplaintsEntry"
        CType(__ctrl, IAttributeAccessor).SetAttribute("maxlength", "2000")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 99.5%; height: 55px; max-width: 1120px; max-height: 65px; margin-left: 5px;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtSave() As Button
        Dim __ctrl As New Button()
        Me.btSave = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btSave"
        __ctrl.CssClass = "NewButton MrdRights"
        __ctrl.Text = "Save [Alt+S]"
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "height:30px;min-width: 90px;")
        __ctrl.UseSubmitBehavior = False
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnDSUser() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        Me.btnDSUser = __ctrl
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btnDSUser"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none;")
        Return __ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDiagnosis() As HtmlForm
        Dim __ctrl As New HtmlForm()
        Me.Diagnosis = __ctrl
        __ctrl.ID = "Diagnosis"
        Dim __ctrl1 As HtmlInputHidden = Me.__BuildControlhdnverify()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        Dim __ctrl2 As HtmlInputHidden = Me.__BuildControlhdnDeleteRights()
        __parser.AddParsedSubObject(__ctrl2)
        Dim __ctrl3 As HtmlInputHidden = Me.__BuildControlhdnAddRights()
        __parser.AddParsedSubObject(__ctrl3)
        Dim __ctrl4 As HtmlInputHidden = Me.__BuildControlhidTxtSeniorCode()
        __parser.AddParsedSubObject(__ctrl4)
        Dim __ctrl5 As ScriptManager = Me.__BuildControlScriptManager1()
        __parser.AddParsedSubObject(__ctrl5)
        Dim __ctrl6 As UpdateProgress = Me.__BuildControlupdateProgress1()
        __parser.AddParsedSubObject(__ctrl6)
        Dim __ctrl7 As HtmlInputCheckBox = Me.__BuildControlchkDispAll()
        __parser.AddParsedSubObject(__ctrl7)
        Dim __ctrl8 As UpdatePanel = Me.__BuildControlupdPanel1()
        __parser.AddParsedSubObject(__ctrl8)
        Dim __ctrl9 As HtmlGenericControl = Me.__BuildControlDivInsOption()
        __parser.AddParsedSubObject(__ctrl9)
        Dim __ctrl10 As UpdatePanel = Me.__BuildControlUpdatePanel2()
        __parser.AddParsedSubObject(__ctrl10)
        Dim __ctrl11 As HtmlInputText = Me.__BuildControlTxtSenior()
        __parser.AddParsedSubObject(__ctrl11)
        Dim __ctrl12 As HtmlInputButton = Me.__BuildControl__control59()
        __parser.AddParsedSubObject(__ctrl12)
        Dim __ctrl13 As HtmlGenericControl = Me.__BuildControlDivTemp()
        __parser.AddParsedSubObject(__ctrl13)
        Dim __ctrl14 As HtmlTextArea = Me.__BuildControltxtOtherDiagnosis()
        __parser.AddParsedSubObject(__ctrl14)
        Dim __ctrl15 As HtmlGenericControl = Me.__BuildControlDivSaveComplaints()
        __parser.AddParsedSubObject(__ctrl15)
        Dim __ctrl16 As HtmlTextArea = Me.__BuildControltxtComplaintsEntry()
        __parser.AddParsedSubObject(__ctrl16)
        Dim __ctrl17 As Button = Me.__BuildControlbtSave()
        __parser.AddParsedSubObject(__ctrl17)
        Dim __ctrl18 As HtmlInputButton = Me.__BuildControlbtnDSUser()
        __parser.AddParsedSubObject(__ctrl18)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderDiagnosis))
        Return __ctrl
    End Function

    Private Sub __RenderDiagnosis(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "        &nbsp;&nbsp;&nbsp;" & vbCrLf & "    ")
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(5).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 6911, 2286, True)
        parameterContainer.Controls(6).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 9197, 525, True)
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                ")
        parameterContainer.Controls(8).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 9722, 1168, True)
        parameterContainer.Controls(9).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 10890, 509, True)
        parameterContainer.Controls(10).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 11399, 454, True)
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write(vbCrLf & "                                    <input type='hidden' class='HidtypeCode' id='HidtypeCode' name='hidTmpDesc' value='"" & TMC_TYPE & ""' />" & vbCrLf & "                                " & vbCrLf & "                                ")
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write(vbCrLf & "                                ")
        parameterContainer.Controls(13).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 11853, 539, True)
        parameterContainer.Controls(14).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 12392, 355, True)
        parameterContainer.Controls(15).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 12747, 528, True)
        If Request("CallFrom") <> "InsuranceDL" Then
            Me.WriteUTF8ResourceString(__w, 13275, 318, True)
        End If
        parameterContainer.Controls(16).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(17).RenderControl(__w)
        __w.Write(vbCrLf & "                 </td>" & vbCrLf & "                </tr>" & vbCrLf & "                </table>" & vbCrLf & "        </div>" & vbCrLf & "    ")
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As emr_dischargediagnosis_aspx)
        Me.InitializeCulture()
        __ctrl.EnableEventValidation = False
        Dim __ctrl1 As HtmlForm = Me.__BuildControlDiagnosis()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__ctrl1)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 13593, 1698, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 15291, 1532, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 16823, 3818, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 20641, 1744, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        __w.Write("' == ""MRDDiagnosis"") {" & vbCrLf & vbCrLf & vbCrLf & "                $('#DivLeftSelection1').outerHeight((Height - 100));" & vbCrLf & vbCrLf & "                $('#DivBottomSave').hide();" & vbCrLf & vbCrLf & "            }" & vbCrLf & "            if ('")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 22385, 730, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 23115, 4229, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 27344, 4484, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
        __w.Write("' + ""&VisitNo="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("IpNo")))
        __w.Write("' + ""&DoCode="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 31828, 444, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 32272, 640, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
        __w.Write("' + ""&VisitNo="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("IpNo")))
        __w.Write("' + ""&DoCode="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 32912, 2161, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 35073, 309, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 35382, 4086, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 39468, 6674, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        __w.Write("' == ""EclaimDL"") {" & vbCrLf & "       // $(' .dataTables_scrollBody').css({ ""height"": ""155px"", ""max-height"":""155px"" });" & vbCrLf & "    }" & vbCrLf & "    if ('")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("CallFrom")))
        Me.WriteUTF8ResourceString(__w, 46142, 5959, True)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    <DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return -421124052
    End Function

    <DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
