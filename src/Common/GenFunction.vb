Imports System.Globalization
Imports System.IO
Imports System.Web.UI

Namespace Cylaza.Mediware.Common

    ''' <summary>
    ''' Helpers shared by the screens: the error log, dates as dd/MM/yyyy text and client script.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Appends the message and the exception to Log/ErrorLog.txt under the application's
        ''' folder.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal moduleName As String)
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & vbCrLf & If(ex Is Nothing, "", ex.ToString() & vbCrLf))
        End Sub

        ''' <summary>
        ''' Reads text in the given format. On failure the date is Date.MinValue and the result False.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            Return CDate(value).ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Registers script to run when the page (or its partial update) arrives; with
        ''' addScriptTag it waits for the document to be ready.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTag As Boolean)
            If addScriptTag Then
                script = "$(document).ready(function() { " & script & " });"
            End If
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

    End Class

End Namespace
