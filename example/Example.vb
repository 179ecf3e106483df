' Does the host program's part: loads the settings and the connection list, reads the form tag
' (first argument), shows the Select Connection dialog when the tag asks for it, then connects
' to the chosen company database and loads the company and the user (second argument).
Module Example
    Function Main(ByVal args() As String) As Integer
        sStartupPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        GetMyConfig()
        GetMyConnections()
        Para2Var(If(args.Length > 0, args(0), ""))
        If sConnDialog = 1 Then
            Dim dialog As New ADConnections
            dialog.ShowDialog()
            If Not sSelectConnection Then
                Console.WriteLine("No connection was selected.")
                Return 1
            End If
        End If
        For Each row As DataRow In sdtMyConnections.Rows
            If Trim(row("ConnName").ToString) = sConnFileName Then
                dsnCompType = row("ConnType")
                dsnCompStr = row("ConnStr")
            End If
        Next
        sUserId = If(args.Length > 1, args(1), "")
        InitComp()
        InitUser()
        Console.WriteLine("Connection: " & sConnFileName)
        Console.WriteLine("Company: " & sCompName)
        Console.WriteLine("User: " & sUserName & " (" & sUserType & ")")
        Return 0
    End Function
End Module
