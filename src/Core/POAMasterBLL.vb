Namespace Cylaza.Mediware.CAS.Core
    Public Class POAMasterBLL

        ''' <summary>The present-on-admission rows whose code is code and whose description starts with desc.</summary>
        Public Function POARetrieveAsDt(ByVal code As String, ByVal desc As String) As DataTable
            Return DataAccess.GetTable("SELECT pa_code, pac_desc FROM poa_master WHERE pa_code = @code AND starts_with(pac_desc, @desc)", "code", code, "desc", desc)
        End Function

    End Class
End Namespace
