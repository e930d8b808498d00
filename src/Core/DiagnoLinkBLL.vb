Namespace Cylaza.Mediware.CAS.Core
    Public Class DiagnoLinkBLL

        ''' <summary>The insurance setting INC_DIAGMANDATORY: "Y" when a principal diagnosis is required.</summary>
        Public Function GetICDMandatoryDL() As DataTable
            Return DataAccess.GetTable("SELECT inc_diagmandatory FROM insurance_settings")
        End Function

    End Class
End Namespace
