Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction

        ''' <summary>Sends a request without a signed-in user to the sign-in page, which returns to this URL.</summary>
        Public Sub CheckSession()
            Dim ctx As HttpContext = HttpContext.Current
            If Convert.ToString(ctx.Session("UserCode")) = "" Then
                ctx.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(ctx.Request.RawUrl))
            End If
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
            If (addScriptTag = True) Then
                Script = "$(document).ready(function() {   " & Script & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
        End Sub

        Private Shared ReadOnly LogLock As New Object

        ''' <summary>Appends a dated line to the day's log file in the folder of the "LogFolder" setting.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal source As String, ByVal detail As String)
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("LogFolder"))
            Directory.CreateDirectory(folder)
            SyncLock LogLock ' requests running at once append to the same file
                File.AppendAllText(Path.Combine(folder, "Log_" & DateTime.Now.ToString("yyyyMMdd") & ".txt"),
                    DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & If(ex Is Nothing, "", " " & ex.ToString()) & Environment.NewLine)
            End SyncLock
        End Sub

        ''' <summary>Parses value exactly in format (invariant culture); False when it does not parse.</summary>
        Public Function ConvertToDate(ByVal value As String, ByRef result As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(value, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

    End Class
End Namespace
