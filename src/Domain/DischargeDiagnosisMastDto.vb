Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' This holds the summary header and its diagnosis rows for one save.
    ''' </summary>
    Public Class DischargeDiagnosisMastDto
        Public Property DO_CODE As String
        Public Property IPNO As String
        Public Property CvSlno As String
        Public Property TrSlno As String
        Public Property OtherDiagnosis As String
        Public Property PT_NO As String
        Public Property US_CODE As String
        Public Property SeniorResidentCode As String
        Public Property IPD_date As Date
        Public Property IPD_disc As Date
        Public Property DayAge As Integer
        Public Property MonthAge As Integer
        Public Property YearAge As Integer
        ''' <summary>
        ''' This is read only in mode "E"; an insert takes the number the database returns.
        ''' </summary>
        Public Property DSSlNo As Long
        ''' <summary>
        ''' The list starts empty, so a save with no rows only clears the module's rows.
        ''' </summary>
        Public Property DischargeDiagList As New List(Of DischargeDiagnosisDto)
    End Class
End Namespace
