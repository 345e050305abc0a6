Imports System.IO
Imports System.Web

''' <summary>Helpers that the application's pages share.</summary>
Public Class GenFunction

    ''' <summary>Sends a request without a signed-in user to the sign-in page.</summary>
    Public Sub CheckSession()
        Dim context As HttpContext = HttpContext.Current
        If context.Session("UserCode") Is Nothing Then
            context.Response.Redirect("~/Login.aspx")
        End If
    End Sub

    ''' <summary>Appends the message and the exception to App_Data/ErrorLog.txt.</summary>
    Public Sub AddToLogFile(message As String, ex As Exception, userCode As String, pageName As String)
        File.AppendAllText(HttpContext.Current.Server.MapPath("~/App_Data/ErrorLog.txt"),
                           String.Join(" | ", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"), userCode, pageName, message) & Environment.NewLine & ex.ToString() & Environment.NewLine)
    End Sub

End Class
