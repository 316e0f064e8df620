Namespace Cylaza.Sysatro.CAS.Domain

    Public Class GenFunction

        ''' <summary>
        ''' Appends one line to App_Data/ErrorLog.log: the date and time, the message, the exception's
        ''' message and the two further strings.
        ''' </summary>
        Public Sub AddToLogFile(ByVal Message As String, ByVal ex As Exception, ByVal Source As String, ByVal Details As String)
            Dim _line As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & " | " & Message & " | " & ex.Message & " | " & Source & " | " & Details
            File.AppendAllText(Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "ErrorLog.log"), _line & Environment.NewLine)
        End Sub
    End Class
End Namespace
