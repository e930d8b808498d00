Imports System.Web

Namespace Cylaza.Mediware.CAS.Core
    Public Class IPDischargeBLL

        ''' <summary>The summary is open for one user at a time. mode "": the user who has it open (USER_OPEN, USERName),
        ''' taken for the session's user when nobody has; mode "C": the session's user lets it go.</summary>
        Public Function CheckDSOpenUser(ByVal PtNo As String, ByVal IpNo As String, ByVal CvSlno As String, ByVal mode As String) As DataTable
            Dim userCode As String = Convert.ToString(HttpContext.Current.Session("UserCode"))
            If mode = "C" Then
                DataAccess.Execute("DELETE FROM ds_open_users WHERE ip_no = @ip AND cv_slno = COALESCE(@cv, '') AND user_open = @us", "ip", IpNo, "cv", CvSlno, "us", userCode)
                Return New DataTable
            End If
            DataAccess.Execute("INSERT INTO ds_open_users (ip_no, cv_slno, user_open) VALUES (@ip, COALESCE(@cv, ''), @us) ON CONFLICT DO NOTHING",
                               "ip", IpNo, "cv", CvSlno, "us", userCode)
            Return DataAccess.GetTable("SELECT o.user_open, u.us_name AS username FROM ds_open_users o LEFT JOIN users u ON u.us_code = o.user_open " &
                                       "WHERE o.ip_no = @ip AND o.cv_slno = COALESCE(@cv, '')", "ip", IpNo, "cv", CvSlno)
        End Function

    End Class
End Namespace
