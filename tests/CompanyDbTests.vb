' Reads the stand-in company database (stubs/CompanyDb-rows.sql) through the shipped "Head Office"
' connection, as the example host does.
Public Class CompanyDbTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts pointed at row 0 of the
    ''' shipped list, Head Office, as the company database.
    ''' </summary>
    Public Sub New()
        sStartupPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        GetMyConnections()
        dsnCompType = sdtMyConnections.Rows(0)("ConnType")
        dsnCompStr = sdtMyConnections.Rows(0)("ConnStr")
    End Sub

    <Fact>
    Public Sub InitCompLoadsTheFirstCompanyTrimmed()
        ' Cleared first, so the expected 1 shows that InitComp set it.
        sCompSetup = 0
        InitComp()
        Assert.Equal("Contoso Traders", sCompName)
        Assert.Equal("ES-1001", seSolutionsId)
        Assert.Equal(1, sCompSetup)
    End Sub

    <Fact>
    Public Sub InitUserLoadsTheSignedInUser()
        sUserId = "admin"
        sUserSetup = 0
        InitUser()
        Assert.Equal("BENJO", sUserpwd)
        Assert.Equal("Administrator", sUserName)
        Assert.Equal("S", sUserType)
        Assert.Equal(1, sUserSetup)
    End Sub

    <Fact>
    Public Sub InitUserDoublesQuotesAndDefaultsANullTypeToO()
        ' An id with an apostrophe must still find its row, as the expected name shows.
        sUserId = "o'neil"
        InitUser()
        Assert.Equal("Pat O'Neil", sUserName)
        Assert.Equal("O", sUserType)
    End Sub

    <Fact>
    Public Sub InitUserClearsTheUserButKeepsSetupWhenNoRowIsFound()
        sUserId = "admin"
        ' Loading a known user first fills the fields and sets sUserSetup to 1, so the lookup of
        ' an unknown id shows what it clears and what it keeps.
        InitUser()
        sUserId = "nobody"
        InitUser()
        Assert.Equal("", sUserpwd)
        Assert.Equal("", sUserName)
        Assert.Equal("", sUserType)
        Assert.Equal(1, sUserSetup)
    End Sub

    <Fact>
    Public Sub GetPropMatchesTheBranchAndTheUpperCasedName()
        Assert.Equal("USD", GetProp(2, "currency"))
        Assert.Equal("", GetProp(3, "CURRENCY"))
    End Sub
End Class
