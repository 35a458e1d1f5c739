' STAND-IN for the hospital's SMS gateway, which is outside this screen.
' A small HTTP server on this machine (port from SMS_PORT): GET /SmsService.aspx?AuthId=..&Mobileno=..&Message=..
' records the message as "sent" and answers OK; GET / shows the recorded messages, newest first, so that a person
' at the screen can read the code that went to the donor's mobile. Nothing is sent anywhere.
Imports System.Net
Imports System.Text

Module SmsGateway

    Private ReadOnly _messages As New List(Of String())

    Sub Main()
        Dim _listener As New HttpListener()
        _listener.Prefixes.Add("http://127.0.0.1:" & Environment.GetEnvironmentVariable("SMS_PORT") & "/")
        _listener.Start()
        Do
            Dim _context = _listener.GetContext()
            Dim _request = _context.Request
            Dim _answer As String
            If _request.Url.AbsolutePath.EndsWith("/SmsService.aspx", StringComparison.OrdinalIgnoreCase) Then
                _messages.Insert(0, {Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), _request.QueryString("Mobileno"), _request.QueryString("Message")})
                _answer = "OK"
            Else
                Dim _page As New StringBuilder("<!DOCTYPE html><html><head><title>SMS gateway (stand-in)</title></head><body><h3>Messages sent</h3><table border=""1"">")
                For Each _message In _messages
                    _page.Append("<tr><td>" & _message(0) & "</td><td class=""mobile"">" & WebUtility.HtmlEncode(_message(1)) & "</td><td class=""message"">" & WebUtility.HtmlEncode(_message(2)) & "</td></tr>")
                Next
                _answer = _page.Append("</table></body></html>").ToString
                _context.Response.ContentType = "text/html; charset=utf-8"
            End If
            Dim _bytes = Encoding.UTF8.GetBytes(_answer)
            _context.Response.OutputStream.Write(_bytes, 0, _bytes.Length)
            _context.Response.Close()
        Loop
    End Sub

End Module
