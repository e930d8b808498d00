Imports Cylaza.Mediware.CAS.Core

''' <summary>Test rows in the project's database, each set under a fresh id.</summary>
Public Class Db

    Public Shared Function NewId() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    ''' <summary>Admission IP{id} of patient P{id} (born 30 years and 5 days ago), doctor D{id}, user U{id} (hospital H1),
    ''' insurance INS{id} that excludes E11.9; the ICD and POA masters' rows the tests use.</summary>
    Public Shared Function Admission() As String
        Dim id As String = NewId()
        DataAccess.Execute("INSERT INTO icd_master VALUES ('I10', 'Essential hypertension', '10', 'CIRC'), ('E11.9', 'Type 2 diabetes', '10', 'ENDO'), " &
            "('J18.9', 'Pneumonia', '10', 'RESP') ON CONFLICT DO NOTHING; " &
            "INSERT INTO poa_master VALUES ('Y', 'Yes present at admission'), ('N', 'No') ON CONFLICT DO NOTHING; " &
            "INSERT INTO doctors VALUES ('D' || @id, 'Doctor ' || @id); INSERT INTO users VALUES ('U' || @id, 'User ' || @id, 'H1', 'N'); " &
            "INSERT INTO patients VALUES ('P' || @id, 'Patient', current_date - interval '30 years' - interval '5 days'); " &
            "INSERT INTO admissions VALUES ('IP' || @id, 'P' || @id, '2026-12-01 09:30', '2026-12-10 11:00', 'INS' || @id); " &
            "INSERT INTO icd_exclusions VALUES ('INS' || @id, 'E11.9')", "id", id)
        Return id
    End Function

    ''' <summary>A consultation of the admission's patient with doctor D{id} (in-patient when inPatient), with the diagnosis icd unless it is Nothing.</summary>
    Public Shared Sub Consultation(ByVal id As String, ByVal inPatient As Boolean, ByVal icd As String, ByVal visit As String, Optional ByVal other As String = Nothing)
        DataAccess.Execute("WITH c AS (INSERT INTO consultations (pt_no, ip_no, do_code, visit_date, other_diagnosis, complaints) " &
            "VALUES ('P' || @id, CASE WHEN @ip THEN 'IP' || @id END, 'D' || @id, @visit::timestamp, @other, 'Cough') RETURNING tr_no) " &
            "INSERT INTO consultation_diagnoses (tr_no, icd_code, icd_level, icd_type, pa_code) SELECT tr_no, @icd, 1, 2, 'Y' FROM c WHERE @icd::text IS NOT NULL",
            "id", id, "ip", inPatient, "visit", visit, "other", other, "icd", icd)
    End Sub

    Public Shared Function Rows(ByVal sql As String, ByVal id As String) As DataTable
        Return DataAccess.GetTable(sql, "id", id)
    End Function

End Class
