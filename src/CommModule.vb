Imports System.Convert
Imports System.Web

Module CommModule
    Private mQuery As String

    ''' <summary>
    ''' Returns 0 when either operand is zero, so a zero divisor gives 0 rather than Infinity or
    ''' NaN; e.g. calcDiv(10, 4) = 2.5 and calcDiv(10, 0) = 0.
    ''' </summary>
    Function calcDiv(ByVal f_numeric1 As Double, ByVal f_numeric2 As Double) As Double
        If f_numeric1 <> 0 And f_numeric2 <> 0 Then
            calcDiv = f_numeric1 / f_numeric2
        Else
            calcDiv = 0
        End If
    End Function
    ''' <summary>
    ''' Reverses EncText by lowering each character code by 10, so DecText(EncText(s)) gives back s;
    ''' e.g. "K" (75) becomes "A" (65).
    ''' </summary>
    Function DecText(ByVal mtext) As String
        Dim i As Integer
        DecText = ""
        For i = 1 To mtext.ToString.Length
            DecText &= Chr(Asc(Mid(mtext, i, 1)) - 10)
        Next
    End Function
    Function EncText(ByVal mtext) As String
        Dim i As Integer

        EncText = ""
        For i = 1 To mtext.ToString.Length
            EncText &= Chr(Asc(Mid(mtext, i, 1)) + 10)
        Next
    End Function
    ''' <summary>
    ''' Uppercases each character before raising its code by 1, e.g. "abc" becomes "BCD". DecPwd
    ''' also uppercases before lowering by 1, so the round trip returns the uppercased password, not
    ''' its original case.
    ''' </summary>
    Function EncPwd(ByVal m_pwd) As String
        Dim i As Integer
        Dim mLen As Integer
        EncPwd = ""
        mLen = Len(m_pwd)
        For i = 1 To mLen
            EncPwd &= Chr(Asc(UCase(Mid(CStr(m_pwd), i, 1))) + 1)
        Next
    End Function
    Function DecPwd(ByVal m_pwd) As String
        Dim i As Integer
        Dim mLen As Integer
        DecPwd = ""
        mLen = Len(m_pwd)
        For i = 1 To mLen
            DecPwd &= Chr(Asc(UCase(Mid(CStr(m_pwd), i, 1))) - 1)
        Next
    End Function
    ''' <summary>
    ''' Reads the whole adconfig table on every call. It returns the propvalue of the first row
    ''' whose brancode equals bran_code numerically and whose propname equals the uppercased
    ''' prop_name, so stored names only match when uppercase. No match returns "".
    ''' </summary>
    Public Function GetProp(ByVal bran_code As Decimal, ByVal prop_name As String) As String
        Dim j As Integer
        Dim tblPropx As DataTable
        GetProp = ""
        tblPropx = DBFunctions.Getdata(dsnCompType, dsnCompStr, "select * from adconfig")
        For j = 0 To tblPropx.Rows.Count - 1
            If ToDouble(bran_code) = Val(tblPropx.Rows(j)("brancode")) And UCase(prop_name) = tblPropx.Rows(j)("propname") Then
                GetProp = tblPropx.Rows(j)("propvalue")
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the text between the first occurrence of m_elementfm and the first occurrence of
    ''' m_elementto, with both markers matched case-insensitively.
    ''' </summary>
    Function GetElement(ByVal m_string As String, ByVal m_elementfm As String, ByVal m_elementto As String) As String
        Dim w_start As Decimal, w_len As Decimal, w_end As Decimal

        If IsDBNull(m_string) Or IsDBNull(m_elementfm) Or IsDBNull(m_elementto) Then
            Return ""
        End If
        If Len(Trim(m_string)) <= 0 Or Len(Trim(m_elementfm)) <= 0 Or Len(Trim(m_elementto)) <= 0 Then
            Return ""
        End If
        If Len(Trim(m_string)) <= Len(Trim(m_elementfm)) Then
            Return ""
        End If
        If Not UCase(m_string).Contains(UCase(m_elementfm)) Then
            Return ""
        End If
        w_start = 0
        w_start = m_string.ToUpper.IndexOf(m_elementfm.ToUpper)
        ' IndexOf is zero-based but Mid is one-based, hence the +1 after skipping the start
        ' marker; e.g. "<a>xy</a>" with "<a>" and "</a>" gives w_start 4, w_end 5, w_len 2, and
        ' Mid returns "xy".
        w_start += Len(m_elementfm) + 1
        w_end = 0
        w_end = m_string.ToUpper.IndexOf(m_elementto.ToUpper)
        w_len = 0
        w_len = w_end - w_start + 1
        ' A missing end marker makes IndexOf return -1, and an end marker found before the start
        ' also lands below w_start; both return "".
        If w_end < w_start Then
            Return ""
        End If
        Return Mid(m_string, ToInt32(w_start), ToInt32(w_len))
    End Function

End Module
