Imports System.IO
Imports System.Net
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The page helpers that the screens share: session check, client scripts, log, dates and HTTP requests.</summary>
    Public Class GenFunction

        ''' <summary>Sends a visitor who has not signed in to the sign-in page (appSettings "LoginUrl"), to come back here afterwards.</summary>
        Public Sub CheckSession()
            Dim _context As HttpContext = HttpContext.Current
            If _context.Session("UserCode") Is Nothing OrElse _context.Session("UserCode").ToString.Trim = "" Then
                _context.Response.Redirect(System.Configuration.ConfigurationManager.AppSettings("LoginUrl") & "?ReturnUrl=" & HttpUtility.UrlEncode(_context.Request.RawUrl), True)
            End If
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag Then
                script = "$(document).ready(function() { " + script + "});"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        ''' <summary>Appends the message and the exception to the log file named by appSettings "LogFile".</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, Optional ByVal moduleName As String = "", Optional ByVal user As String = "")
            Dim _path As String = HttpContext.Current.Server.MapPath(System.Configuration.ConfigurationManager.AppSettings("LogFile"))
            File.AppendAllText(_path, Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & " " & moduleName & " " & user & vbCrLf & If(ex Is Nothing, "", ex.ToString & vbCrLf))
        End Sub

        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(Trim(text), format, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, value)
        End Function

        ''' <summary>The date, or the date text in any of the usual forms, in the given format; "" for DBNull or empty.</summary>
        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            If value Is Nothing OrElse IsDBNull(value) OrElse value.ToString.Trim = "" Then Return ""
            If TypeOf value Is Date Then Return CDate(value).ToString(format, Globalization.CultureInfo.InvariantCulture)
            Return CDate(value.ToString).ToString(format, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Makes the request; True on a 2xx answer, with the answer's text in response.</summary>
        Public Function SendRequest(ByVal url As String, ByVal body As String, ByVal method As String, ByRef response As String, ByVal headers As Dictionary(Of String, String)) As Boolean
            Try
                Dim _request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
                _request.Method = method
                If headers IsNot Nothing Then
                    For Each _header In headers
                        _request.Headers(_header.Key) = _header.Value
                    Next
                End If
                If body <> "" Then
                    Using _writer As New StreamWriter(_request.GetRequestStream())
                        _writer.Write(body)
                    End Using
                End If
                Using _response As HttpWebResponse = CType(_request.GetResponse(), HttpWebResponse)
                    Using _reader As New StreamReader(_response.GetResponseStream())
                        response = _reader.ReadToEnd()
                    End Using
                    Return CInt(_response.StatusCode) >= 200 AndAlso CInt(_response.StatusCode) < 300
                End Using
            Catch ex As WebException
                AddToLogFile("SendRequest " & url, ex)
                Return False
            End Try
        End Function

    End Class

    ''' <summary>The conditions a Retrieve takes; with none set, it finds every row.</summary>
    Public Class Criteria
    End Class

End Namespace
