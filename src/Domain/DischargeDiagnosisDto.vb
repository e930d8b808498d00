Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' This is one diagnosis row as SaveEditDischargeDiagnosis inserts it.
    ''' </summary>
    Public Class DischargeDiagnosisDto
        Public Property ICD_CODE As String
        Public Property ICD_Version As String
        Public Property type As String
        ''' <summary>
        ''' level and type are text here; "" is stored as NULL, and any other value must be an
        ''' integer for the insert's cast.
        ''' </summary>
        Public Property level As String
        Public Property DGCAT_CODE As String
        Public Property DO_CODE As String
        Public Property US_CODE As String
        Public Property PA_CODE As String
        Public Property DATAFROM As String
        Public Property IPNO As String
        Public Property PT_NO As String
        Public Property ICD_Verify As String
        Public Property DDC_VERIFYUSCODE As String
        ''' <summary>
        ''' The default Date is stored as a NULL verify date.
        ''' </summary>
        Public Property DDC_VERIFYDATE As Date
    End Class
End Namespace
