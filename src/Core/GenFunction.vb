Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>
    ''' Functions that the screens share: the session check, date text in one fixed culture, client
    ''' scripts and the application's log file.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Sends a request without a signed-in user (no UserCode in the session) to the sign-in page
        ''' that the setting LoginUrl names.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If String.IsNullOrEmpty(CStr(context.Session("UserCode"))) Then
                context.Response.Redirect(VirtualPathUtility.ToAbsolute(ConfigurationManager.AppSettings("LoginUrl")))
            End If
        End Sub

        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Reads text written in exactly the given format, as GetDateString writes it. False when it
        ''' does not match; the date is then left at its empty value.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

        ''' <summary>
        ''' Registers a script that runs in the browser after this request, a partial postback
        ''' included. With addScriptTag it waits for the document to be ready.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag Then script = "$(document).ready(function() {   " & script & "});"
            ScriptManager.RegisterClientScriptBlock(page, page.GetType, Guid.NewGuid.ToString, script, True)
        End Sub

        ''' <summary>
        ''' Appends a dated line to App_Data/ErrorLog.txt of the application.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String)
            Dim folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"), GetDateString(Date.Now, "dd/MM/yyyy hh:mm:ss tt") & " " & message & Environment.NewLine)
        End Sub

    End Class

End Namespace
