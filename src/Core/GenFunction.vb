Imports System.Globalization
Imports System.IO
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Helpers shared by the casualty pages: client script registration, date conversion and the
    ''' error log.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Registers a script block through the ScriptManager, so it also runs after a partial
        ''' postback. With addScriptTag the script waits for the document to be ready.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTag As Boolean)
            If addScriptTag Then
                script = "$(document).ready(function() {   " & script & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType, Guid.NewGuid.ToString, script, True)
        End Sub

        ''' <summary>
        ''' Parses text in the given format. Returns False and leaves the date unchanged when the
        ''' text does not match.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
            Dim parsed As Date
            If Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                result = parsed
                Return True
            End If
            Return False
        End Function

        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Appends one line (and the exception's stack trace, if any) to App_Data/error.log.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal pageName As String)
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data")
            Directory.CreateDirectory(folder)
            Dim line As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & userCode & " " & pageName & " " & message
            If ex IsNot Nothing Then line &= Environment.NewLine & ex.ToString()
            File.AppendAllText(Path.Combine(folder, "error.log"), line & Environment.NewLine)
        End Sub

    End Class

    ''' <summary>
    ''' Application settings object the page declares; the page reads none of its members.
    ''' </summary>
    Public Class AppSettings
    End Class

End Namespace
