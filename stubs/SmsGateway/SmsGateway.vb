' Stand-in for the SMS gateway that ADWebServices.SendSMS posts to. It listens on 127.0.0.1 at the
' port given as its first argument, takes the form POST (id, pass, mask, to, lang, msg, type),
' records each message it accepts in an outbox file (second argument, default outbox.txt) and
' answers with an XML reply; a request with no recipient or no message gets an error reply.
Imports System.IO
Imports System.Net
Imports System.Web

Module SmsGateway
    Sub Main(ByVal args() As String)
        Dim outbox As String = If(args.Length > 1, args(1), "outbox.txt")
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Dim msgNo As Integer = 0
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim form As Specialized.NameValueCollection
            Using reader As New StreamReader(context.Request.InputStream)
                form = HttpUtility.ParseQueryString(reader.ReadToEnd())
            End Using
            Dim reply As XElement
            If Len(form("to")) = 0 Or Len(form("msg")) = 0 Then
                reply = New XElement("response", New XElement("status", "Error"),
                                     New XElement("message", "A recipient and a message are required"))
            Else
                msgNo += 1
                File.AppendAllText(outbox, msgNo & vbTab & form("mask") & vbTab & form("to") & vbTab & form("msg") & vbLf)
                reply = New XElement("response", New XElement("to", form("to")),
                                     New XElement("msgid", msgNo), New XElement("status", "Sent"))
            End If
            Dim data() As Byte = Text.Encoding.UTF8.GetBytes(reply.ToString())
            context.Response.ContentType = "text/xml"
            context.Response.OutputStream.Write(data, 0, data.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
