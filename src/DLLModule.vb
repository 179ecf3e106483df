' Holds application-wide state (session, user, company, connection and folder paths) as public
' module fields and fills it from the company database and from XML files under
' sStartupPath\config. InitUser and InitComp query through DBFunctions.Getdata with dsnCompType
' and dsnCompStr, so those must be set first. GetMyConfig and GetMyConnections need sStartupPath
' set before they run. Para2Var splits a tagged string into connection globals, and SaveRecord
' writes a user id and password pair to a binary stream.
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data
Imports System
Public Module DLLModule
    Public seSolutionsId As String = ""
    Public sSelectConnection As Boolean = False
    Public sisCallObj As Boolean = False
    Public sDataPath As String = ""
    Public sComponentPath As String = ""
    Public sAccess As String
    Public sisSeleConn As Integer = 0
    Public sLinkDoc As String
    Public sisDemo As Boolean
    Public sisValidity As Boolean
    Public sValidDate As DateTime
    Public sMenuid As String
    Public sMenudesc As String
    Public sModuleId As String
    Public sFormname As String
    Public sFormpara As String
    Public sMenuTag As String
    Public sExitSystem As Integer = 0
    Public sDLLName As String
    Public sCompName As String
    Public sCompLogo As String
    Public sCompSetup As Integer
    Public sUserId As String
    Public sUserpwd As String
    Public sUserName As String
    Public sUserTag As String
    ''' <summary>
    ''' Only InitComp uses mQuery, to hold its SQL text.
    ''' </summary>
    Private mQuery As String = ""
    Private mErr As String = ""
    Public sUserType As String
    Public sDefaultModule As String
    Public sUserSetup As Integer
    Public sProjectId As String
    Public sProjectName As String
    Public sProjVersion As String
    Public slastupDt As DateTime
    Public sErrMessage As String
    Public sAuthPwd As Boolean
    Public sIsErrors As Double
    Public sErrMsg As String
    Public sStartupPath As String
    Public mstrPass As String
    Public sSuperUserpwd As String
    ''' <summary>
    ''' Stays Nothing until a MyConfig.xml is read, and GetMyConfig stops early in that case.
    ''' </summary>
    Public sdtMyConfig As DataTable
    Public sdtMyConnections As DataTable
    Structure iniFileStru
        Public txtUserId As String
        Public txtUserPwd As String
    End Structure

    ''' <summary>
    ''' BinaryWriter.Write(String) writes each value length-prefixed, id first and then password, so
    ''' a reader must read them in that order; neither field may be Nothing, since Write throws on a
    ''' null string.
    ''' </summary>
    Sub SaveRecord(ByVal writer As System.IO.BinaryWriter, ByVal record As iniFileStru)

        writer.Write(record.txtUserId)
        writer.Write(record.txtUserPwd)

    End Sub
    Public Sub InitUser()
        Dim dt As DataTable
        ' Cleared first so that a user id with no row leaves name, password and type empty.
        sUserpwd = ""
        sUserName = ""
        sUserType = ""
        ' Single quotes are doubled so the id stays inside the SQL literal; for example ab'c
        ' becomes ab''c.
        dt = DBFunctions.Getdata(dsnCompType, dsnCompStr, "Select * from adusers where userid='" & Replace(sUserId, "'", "''") & "' ")
        If dt.Rows.Count > 0 Then
            sUserSetup = 1
            ' Only the first matching row is used, and a null column becomes an empty string.
            sUserpwd = IIf(IsDBNull(dt.Rows(0)("UserEncpwd")) = True, "", dt.Rows(0)("UserEncpwd"))
            sUserName = IIf(IsDBNull(dt.Rows(0)("username")) = True, "", dt.Rows(0)("username"))

            ' sUserType was cleared above, so this runs for every user found, and a null usertype
            ' becomes "O".
            If sUserType <> "S" Then
                sUserType = IIf(IsDBNull(dt.Rows(0)("usertype")) = True, "O", dt.Rows(0)("usertype"))
            End If
        End If
    End Sub
    Public Sub InitComp()
        seSolutionsId = ""
        sCompName = ""
        ' Every company row is fetched, but only the first supplies the name and id.
        mQuery = "Select * from adcompany "
        Dim dt As DataTable
        dt = DBFunctions.Getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count > 0 Then
            sCompSetup = 1
            sCompName = Trim(IIf(IsDBNull(dt.Rows(0)("compname")) = True, "", dt.Rows(0)("compname")))

            ' A null eSolutionsId leaves seSolutionsId as the empty string set above.
            If IsDBNull(dt.Rows(0)("eSolutionsId")) Then
            Else : seSolutionsId = Trim(dt.Rows(0)("eSolutionsId"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Val turns a missing or non-numeric CONNDIALOG value into 0, and "2x" into 2.
    ''' </summary>
    Public Sub Para2Var(ByVal s_formtag)
        sConnFileName = ""
        dsnStupType = ""
        dsnStupStr = ""
        sConnDialog = 0
        sConnFileName = GetElement(s_formtag, "<CONN>", "</CONN>")
        dsnStupType = GetElement(s_formtag, "<CTYPE>", "</CTYPE>")
        dsnStupStr = GetElement(s_formtag, "<CSTR>", "</CSTR>")
        sConnDialog = Val(GetElement(s_formtag, "<CONNDIALOG>", "</CONNDIALOG>"))
    End Sub
    ''' <summary>
    ''' Applying the optional schema before the data gives columns declared types rather than
    ''' inferred ones. Only the first table is kept, and if the file is absent sdtMyConnections
    ''' keeps its earlier value.
    ''' </summary>
    Public Sub GetMyConnections()
        Dim myds As DataSet
        Dim myReader As System.Xml.XmlReader
        If System.IO.File.Exists(sStartupPath & "\config\MyConnections.xml") = True Then
            myds = New DataSet
            If System.IO.File.Exists(sStartupPath & "\config\MyConnections_Schema.xml") = True Then
                myReader = System.Xml.XmlReader.Create(sStartupPath & "\config\MyConnections_Schema.xml", New System.Xml.XmlReaderSettings())
                myds.ReadXmlSchema(myReader)
                myReader.Close()
            End If
            myReader = System.Xml.XmlReader.Create(sStartupPath & "\config\MyConnections.xml", New System.Xml.XmlReaderSettings())
            myds.ReadXml(myReader)
            myReader.Close()
            sdtMyConnections = myds.Tables(0)
        End If
    End Sub
    Public Sub GetMyConfig()
        ' Defaults are set before the file check, so both paths have a value even with no config
        ' file.
        sDataPath = sStartupPath & "\data"
        sComponentPath = sStartupPath & "\components"
        Dim myds As DataSet
        Dim myReader As System.Xml.XmlReader
        Dim lp As Integer
        If System.IO.File.Exists(sStartupPath & "\config\MyConfig.xml") = True Then
            myds = New DataSet
            If System.IO.File.Exists(sStartupPath & "\config\MyConfig_Schema.xml") = True Then
                myReader = System.Xml.XmlReader.Create(sStartupPath & "\config\MyConfig_Schema.xml", New System.Xml.XmlReaderSettings())
                myds.ReadXmlSchema(myReader)
                myReader.Close()
            End If
            myReader = System.Xml.XmlReader.Create(sStartupPath & "\config\MyConfig.xml", New System.Xml.XmlReaderSettings())
            myds.ReadXml(myReader)
            myReader.Close()
            sdtMyConfig = myds.Tables(0)
        End If
        If sdtMyConfig Is Nothing Then Exit Sub
        ' Rows with a null or blank propname or propvalue are skipped, and names match
        ' case-insensitively. When names repeat, the later row wins.
        For lp = 0 To sdtMyConfig.Rows.Count - 1
            If IsDBNull(sdtMyConfig.Rows(lp).Item("propname")) Then
            ElseIf Len(Trim(sdtMyConfig.Rows(lp).Item("propname"))) > 0 Then
                If IsDBNull(sdtMyConfig.Rows(lp).Item("propvalue")) Then
                ElseIf Len(Trim(sdtMyConfig.Rows(lp).Item("propvalue"))) > 0 Then
                    Select Case UCase(sdtMyConfig.Rows(lp).Item("propname"))
                        Case "DATA"
                            sDataPath = Trim(sdtMyConfig.Rows(lp).Item("propvalue"))
                            ' A propvalue2 of 1 or more makes propvalue relative to the startup
                            ' folder; for example, C:\App with "data2" gives C:\App\data2.
                            ' Otherwise the value is used as given.
                            If IsDBNull(sdtMyConfig.Rows(lp).Item("propvalue2")) Then
                            ElseIf Val(sdtMyConfig.Rows(lp).Item("propvalue2")) >= 1 Then
                                sDataPath = sStartupPath & "\" & Trim(sdtMyConfig.Rows(lp).Item("propvalue"))
                            End If
                        ' Follows the same absolute-or-relative rule as DATA.
                        Case "COMPONENTS"
                            sComponentPath = Trim(sdtMyConfig.Rows(lp).Item("propvalue"))
                            If IsDBNull(sdtMyConfig.Rows(lp).Item("propvalue2")) Then
                            ElseIf Val(sdtMyConfig.Rows(lp).Item("propvalue2")) >= 1 Then
                                sComponentPath = sStartupPath & "\" & Trim(sdtMyConfig.Rows(lp).Item("propvalue"))
                            End If
                    End Select
                End If
            End If
        Next
    End Sub
End Module
