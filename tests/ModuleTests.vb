' The modules share their globals, so no two tests may run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ModuleTests
    ''' <summary>
    ''' Builds a fresh temp folder with a config subfolder. Files come as name/content pairs, so an
    ''' odd count would index past the end.
    ''' </summary>
    Private Shared Function NewStartupFolder(ByVal ParamArray files() As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(folder, "config"))
        For i As Integer = 0 To files.Length - 1 Step 2
            File.WriteAllText(Path.Combine(folder, "config", files(i)), files(i + 1))
        Next
        Return folder
    End Function

    <Fact>
    Public Sub GetMyConfigMakesPathsRelativeOnlyWhenPropvalue2IsOneOrMore()
        sStartupPath = NewStartupFolder("MyConfig.xml",
            "<MyConfig><Config><propname>data</propname><propvalue> files </propvalue><propvalue2>1</propvalue2></Config>" &
            "<Config><propname>COMPONENTS</propname><propvalue>/opt/comp</propvalue><propvalue2>0</propvalue2></Config></MyConfig>")
        GetMyConfig()
        ' The data entry has propvalue2 1, so its trimmed value becomes a path under the startup
        ' folder: ' files ' gives the startup path plus \files. COMPONENTS has 0 and keeps its
        ' value as written.
        Assert.Equal(sStartupPath & "\files", sDataPath)
        Assert.Equal("/opt/comp", sComponentPath)
    End Sub

    <Fact>
    Public Sub GetMyConfigKeepsTheDefaultsWithoutAConfigFile()
        ' Cleared so a table loaded by an earlier test cannot supply values in place of the
        ' missing file.
        sdtMyConfig = Nothing
        sStartupPath = NewStartupFolder()
        GetMyConfig()
        Assert.Equal(sStartupPath & "\data", sDataPath)
        Assert.Equal(sStartupPath & "\components", sComponentPath)
    End Sub

    <Fact>
    Public Sub GetMyConnectionsLoadsTheShippedList()
        sStartupPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        GetMyConnections()
        ' Order matters: Head Office is row 0, and the dialog and company tests rely on that.
        Assert.Equal({"Head Office", "Branch Lahore"}, From row As DataRow In sdtMyConnections.Rows Select row("ConnName"))
    End Sub

    <Fact>
    Public Sub GetMyConnectionsTakesColumnTypesFromTheSchema()
        sStartupPath = NewStartupFolder("MyConnections.xml",
            "<MyConnections><Connection><ConnName>A</ConnName><Port>5432</Port></Connection></MyConnections>",
            "MyConnections_Schema.xml",
            "<xs:schema id='MyConnections' xmlns:xs='http://www.w3.org/2001/XMLSchema' xmlns:msdata='urn:schemas-microsoft-com:xml-msdata'>" &
            "<xs:element name='MyConnections' msdata:IsDataSet='true'><xs:complexType><xs:choice maxOccurs='unbounded'>" &
            "<xs:element name='Connection'><xs:complexType><xs:sequence><xs:element name='ConnName' type='xs:string' minOccurs='0'/>" &
            "<xs:element name='Port' type='xs:int' minOccurs='0'/></xs:sequence></xs:complexType></xs:element>" &
            "</xs:choice></xs:complexType></xs:element></xs:schema>")
        GetMyConnections()
        ' The schema declares Port as xs:int, so the column is Integer and the value equals the
        ' number 5432 rather than a string.
        Assert.Equal(GetType(Integer), sdtMyConnections.Columns("Port").DataType)
        Assert.Equal(5432, sdtMyConnections.Rows(0)("Port"))
    End Sub

    <Fact>
    Public Sub Para2VarReadsEveryElementOfTheFormTag()
        ' Tag names match in any case; conn is lower case here.
        Para2Var("<conn>Branch Lahore</conn><CTYPE>ODBC</CTYPE><CSTR>Dsn=x</CSTR><CONNDIALOG>1</CONNDIALOG>")
        Assert.Equal("Branch Lahore", sConnFileName)
        Assert.Equal("ODBC", dsnStupType)
        Assert.Equal("Dsn=x", dsnStupStr)
        Assert.Equal(1, sConnDialog)
    End Sub

    <Fact>
    Public Sub Para2VarClearsWhatTheTagLacksOrLeavesEmpty()
        sConnFileName = "old"
        sConnDialog = 1
        ' An empty CONN and the absent CSTR and CONNDIALOG all reset to empty or 0, overwriting
        ' the earlier values.
        Para2Var("<CONN></CONN><CTYPE>ODBC</CTYPE>")
        Assert.Equal("", sConnFileName)
        Assert.Equal("ODBC", dsnStupType)
        Assert.Equal("", dsnStupStr)
        Assert.Equal(0, sConnDialog)
    End Sub

    <Fact>
    Public Sub EncTextShiftsByTenAndDecTextRestores()
        ' Each character moves up ten code points: a to k, b to l, c to m, and space (32) to *
        ' (42).
        Assert.Equal("kl*m", EncText("ab c"))
        Assert.Equal("ab c", DecText(EncText("ab c")))
    End Sub

    <Fact>
    Public Sub EncPwdUpperCasesAndShiftsByOne()
        Assert.Equal("BCD", EncPwd("abc"))
        ' Input is upper-cased before the shift of one, so a becomes B, and decoding gives ABC
        ' because the original case is lost.
        Assert.Equal("ABC", DecPwd(EncPwd("aBc")))
    End Sub

    <Fact>
    Public Sub CalcDivIsZeroWhenEitherSideIsZero()
        ' 10 / 4 gives 2.5; a zero on either side gives 0.0.
        Assert.Equal(2.5, calcDiv(10, 4))
        Assert.Equal(0.0, calcDiv(0, 4))
        Assert.Equal(0.0, calcDiv(10, 0))
    End Sub

    <Fact>
    Public Sub SaveRecordWritesIdThenPassword()
        Dim stream As New MemoryStream
        SaveRecord(New BinaryWriter(stream), New iniFileStru With {.txtUserId = "admin", .txtUserPwd = "BENJO"})
        ' Rewinds the stream before reading back. ReadString reads length-prefixed strings, so the
        ' id and then the password come back in written order.
        stream.Position = 0
        Dim reader As New BinaryReader(stream)
        Assert.Equal("admin", reader.ReadString())
        Assert.Equal("BENJO", reader.ReadString())
    End Sub
End Class
