Imports System.Globalization
Imports System.Web

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Helpers that the pages share: session check, dates, client script and the log file.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Sends a request with no signed-in user to the sign-in page.
        ''' </summary>
        Public Sub CheckSession()
            If HttpContext.Current.Session("UserCode") Is Nothing Then
                HttpContext.Current.Response.Redirect("~/Login.aspx")
            End If
        End Sub

        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Runs the script on the client after a full or a partial postback.
        ''' </summary>
        Public Sub RunScript(ByVal page As System.Web.UI.Page, ByVal script As String, ByVal addScriptTags As Boolean)
            System.Web.UI.ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, addScriptTags)
        End Sub

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception)
            System.IO.File.AppendAllText(New AppSettings().LogFile, Date.Now.ToString("s") & " " & message & vbCrLf & ex.ToString() & vbCrLf)
        End Sub

        ''' <summary>
        ''' Reads text written exactly in the format; False when it is not.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

    End Class

End Namespace
