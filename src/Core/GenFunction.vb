Namespace Cylaza.Mediware.CAS.Core

    Public Class GenFunction

        'Purpose       :Reads Text in the given Format into DateValue; False when it is no such date
        Public Function ConvertToDate(ByVal Text As String, ByRef DateValue As DateTime, ByVal Format As String) As Boolean
            Return DateTime.TryParseExact(Text, Format, CultureInfo.InvariantCulture, DateTimeStyles.None, DateValue)
        End Function

        Public Function GetDateString(ByVal Value As Object, ByVal Format As String) As String
            Return CDate(Value).ToString(Format, CultureInfo.InvariantCulture)
        End Function

        'Purpose       :To Execute Javascript from server side on the given page
        Public Sub RunScript(ByVal Page As Page, ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag Then Script = "$(document).ready(function() {   " + Script + "});"
            ScriptManager.RegisterClientScriptBlock(Page, Page.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
        End Sub

        'Purpose       :Appends Message and the exception to the log file (App_Data\ErrorLog.txt where no folder and file are given)
        Public Sub AddToLogFile(ByVal Message As String, ByVal Ex As Exception, ByVal LogFolder As String, ByVal LogFile As String)
            If LogFolder = "" Then LogFolder = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data")
            If LogFile = "" Then LogFile = "ErrorLog.txt"
            Directory.CreateDirectory(LogFolder)
            File.AppendAllText(Path.Combine(LogFolder, LogFile), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Message & Environment.NewLine & Ex.ToString() & Environment.NewLine)
        End Sub

    End Class

End Namespace
