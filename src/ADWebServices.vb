Imports System
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Web
Module ADWebServices
    ' The SMS gateway's address; a run or a test points it at a gateway on this machine.
    Public sSMSGatewayUrl As String = "http://www.outreach.pk/api/sendsms.php/sendsms/url"
    Function eMailForgetPassword(ByVal m_userid) As String
        Return "eMail Err!"
    End Function
    ''' <summary>
    ''' Posts the phone number, mask and message as a URL-encoded form to sSMSGatewayUrl. It returns
    ''' the gateway's response body, or the exception message if opening or writing the request body
    ''' fails.
    ''' </summary>
    Function SendSMS(ByVal m_smsno, ByVal m_mask, ByVal m_message) As String
        Dim writer As StreamWriter = Nothing
        Dim burl As String = sSMSGatewayUrl
        Dim cnt As Integer
        Dim output As String = ""
        Dim outmsg As String = ""
        cnt = 0
        outmsg = HttpUtility.UrlEncode(m_message)
        Dim data As String = ""
        ' Each caller value is URL-encoded, so an & or = inside the message cannot split off a new
        ' form field.
        data = "id=YOUR_SMS_ID&pass=YOUR_SMS_PASSWORD&mask=" & HttpUtility.UrlEncode(m_mask) & "&to=" & HttpUtility.UrlEncode(m_smsno) & "&lang=English&msg=" & outmsg & "&type=xml"
        Dim request As HttpWebRequest = WebRequest.Create(burl)
        request.Method = "POST"
        ' After encoding, the body is plain ASCII, so its UTF-8 byte count equals the number of
        ' bytes the StreamWriter sends.
        request.ContentLength = Encoding.UTF8.GetByteCount(data)
        request.ContentType = "application/x-www-form-urlencoded"
        output = "Message Send Successfully!"
        Try
            writer = New StreamWriter(request.GetRequestStream())
            writer.Write(data)

        Catch ex As Exception
            ' Any nonzero count skips the response read below, so output keeps the error text.
            cnt = cnt + 1
            output = ex.Message
        End Try

        ' Closing the writer flushes the body and closes the request stream, which must happen
        ' before GetResponse is called.
        If writer IsNot Nothing Then writer.Close()

        If cnt <= 0 Then
            ' Exceptions from GetResponse are not caught here and reach the caller.
            Dim response As HttpWebResponse = request.GetResponse()
            Using reader As New StreamReader(response.GetResponseStream())
                output = reader.ReadToEnd()
                reader.Close()
            End Using
        End If
        Return output
    End Function

End Module
