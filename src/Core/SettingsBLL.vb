Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    Public Class SettingsBLL

        ''' <summary>The doctor's settings; the defaults where the doctor has none.</summary>
        Public Function GetDoctorSettings(ByVal DoCode As String) As DoctorSettingsDto
            Dim sts As New DoctorSettingsDto
            Dim dt As DataTable = DataAccess.GetTable("SELECT show_all_diagnosis, display_op_consult_to_ds FROM doctor_settings WHERE do_code = @do", "do", DoCode)
            ' With no row, the DTO keeps its defaults: ShowAllDiagnosis False and
            ' DisplayOPConsultDatatoDS "N".
            If dt.Rows.Count > 0 Then
                ' Only the first row is read.
                sts.ShowAllDiagnosis = dt.Rows(0).Item("show_all_diagnosis")
                sts.DisplayOPConsultDatatoDS = dt.Rows(0).Item("display_op_consult_to_ds")
            End If
            Return sts
        End Function

    End Class
End Namespace
