' The SMS gateway stand-in (stubs/SmsGateway) listens on 127.0.0.1:8099 while test.sh runs.
Public Class SendSmsTests
    <Fact>
    Public Sub SendSMSReturnsTheGatewaysReply()
        sSMSGatewayUrl = "http://127.0.0.1:8099/api/sendsms"
        Dim reply As String = SendSMS("923001234567", "CONTOSO", "Hello & welcome")
        Assert.Contains("<to>923001234567</to>", reply)
        Assert.Contains("<status>Sent</status>", reply)
        ' A leading plus, and a mask with a space and an ampersand, reach the gateway as they are.
        reply = SendSMS("+923001234567", "Contoso & Co", "Hi")
        Assert.Contains("<to>+923001234567</to>", reply)
        Dim outbox As String = File.ReadAllText(Path.Combine(Path.GetTempPath(), "modadconnections-outbox.txt"))
        Assert.EndsWith(vbTab & "Contoso & Co" & vbTab & "+923001234567" & vbTab & "Hi" & vbLf, outbox)
    End Sub

    <Fact>
    Public Sub SendSMSReturnsTheErrorWhenNothingListens()
        sSMSGatewayUrl = "http://127.0.0.1:9/api/sendsms"
        Dim reply As String = SendSMS("923001234567", "CONTOSO", "Hello")
        Assert.DoesNotContain("Sent", reply)
        Assert.NotEqual("Message Send Successfully!", reply)
    End Sub
End Class
