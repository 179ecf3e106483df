' Lets the user pick a saved connection from a read-only grid bound to sdtMyConnections, and keeps
' the choice in shared values that this class uses but does not declare. On load, the title shows
' the component's file version and Find_Now sets up the grid, highlighting any row whose trimmed
' name equals sConnFileName. Connect and a double-click both go through ConnectMe. It writes the
' current row's trimmed name to sConnFileName, sets sSelectConnection to True and closes the form.
' Cancel sets sSelectConnection to False instead.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Diagnostics

Imports System.Security
Imports System.Security.Cryptography

Imports MODADCONNECTIONS.DLLModule
Imports MODADCONNECTIONS.DBFunctions

Public Class ADConnections

    Dim mErrMessage As String
    Dim mQuery As String
    Dim misError As Integer


    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Takes the key code from msg.WParam rather than keyData. Enter on a TextBox, ComboBox,
    ''' CheckBox, RadioButton or DateTimePicker is turned into Tab, and True is returned so the key
    ''' goes no further. Enter on any other control gets the default handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim currentkey As Keys = msg.WParam.ToInt32
        Select Case currentkey

            Case Keys.Enter
                ' Compares the upper-cased exact type name, so a derived control such as a
                ' MaskedTextBox does not match. With no active control, the ?. yields Nothing and
                ' the Else branch runs.
                Dim mycontrol As String = Me.ActiveControl?.GetType.Name.Trim.ToUpper
                If mycontrol = "TextBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf mycontrol = "ComboBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf mycontrol = "Checkbox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf mycontrol = "RadioButton".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf mycontrol = "DateTimePicker".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select


    End Function

    Private Sub ADConnections_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myVersion As String = ""
        ' For an assembly named X, the version is read from sComponentPath\X.dll. If that file is
        ' missing, the title ends in "Ver. " with nothing after it.
        Dim filename As String = Me.GetType().Assembly.GetName().Name
        filename += ".dll"
        If System.IO.File.Exists(sComponentPath & "\" & filename) Then
            Dim Version As Object = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & filename)
            myVersion = Version.FileVersion.ToString
        End If
        Me.Text = "CONNECTIONS -- " & "Ver. " & myVersion

        Me.KeyPreview = True
        ' Esc triggers BtnCancel and Enter triggers BtnConnect, except where ProcessCmdKey has
        ' already consumed Enter.
        Me.CancelButton = BtnCancel
        Me.AcceptButton = BtnConnect

        Call Find_Now()

    End Sub
    Private Sub Find_Now()

        ' The bound table must supply a ConnName column, since its width is set by name below.
        GridFind.DataSource = sdtMyConnections
        With GridFind.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(GridFind.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        With GridFind
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .DefaultCellStyle.SelectionForeColor = Color.White
            .DefaultCellStyle.BackColor = Color.Lavender

            .MultiSelect = True
            .Columns("ConnName").Width = 400


        End With

        ' Null names are skipped, and each row whose trimmed name equals sConnFileName is
        ' selected. If several rows match, the last one ends up current.
        If Len(Trim(sConnFileName)) > 0 Then
            Dim i As Integer
            For i = 0 To GridFind.Rows.Count - 1
                If IsDBNull(GridFind.Rows(i).Cells("connname").Value) Then
                    Continue For
                End If
                If Trim(GridFind.Rows(i).Cells("connname").Value) = sConnFileName Then
                    ' Made current as well, since ConnectMe reads CurrentRow.
                    GridFind.CurrentCell = GridFind.Rows(i).Cells("connname")
                    GridFind.Rows(i).Selected = True
                End If
            Next
        End If

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Leaves sConnFileName as it was, so only this flag tells the user cancelled.
        sSelectConnection = False
        Me.Close()
    End Sub

    Private Sub BtnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConnect.Click

        ' Without rows, or without a current row, pressing Connect does nothing.
        If GridFind.RowCount > 0 Then
            If GridFind.CurrentRow.Index >= 0 Then
                Call ConnectMe()
            End If
        End If

    End Sub
    Private Sub ConnectMe()
        misError = 0


        If misError > 0 Then
            Exit Sub
        End If

        ' Cleared first so a null or blank name in the current row ends in the message below.
        sConnFileName = ""

        ' Reads CurrentRow, not the selected rows. With several cells selected, only the current
        ' one counts.
        If GridFind.RowCount > 0 Then
            If GridFind.CurrentRow.Index >= 0 Then
                If Not IsDBNull(GridFind.CurrentRow.Cells("connname").Value) Then
                    sConnFileName = Trim(GridFind.CurrentRow.Cells("connname").Value)
                End If
            End If
        End If

        ' A row holding "  Main  " stores "Main" and closes the form. A blank row shows the
        ' message and keeps the form open, with sConnFileName left empty.
        If Len(Trim(sConnFileName)) > 0 Then
            sSelectConnection = True
            Me.Close()
        Else
            MsgBox("Invalid Selection .............")
        End If


    End Sub


    Private Sub ToolStripLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel2.Click
        ' Opens the text stored in the label's Tag in Internet Explorer and marks the link as
        ' visited.
        System.Diagnostics.Process.Start("IEXPLORE.EXE", Me.ToolStripLabel2.Tag.ToString)
        Me.ToolStripLabel2.LinkVisited = True
    End Sub

    Private Sub ToolStripLabel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel3.Click
        ' Prefixes the Tag text with mailto: so the shell opens the default mail client.
        System.Diagnostics.Process.Start("mailto:" + Me.ToolStripLabel3.Tag.ToString)
        Me.ToolStripLabel3.LinkVisited = True
    End Sub

    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub GridFind_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub GridFind_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridFind.CellDoubleClick
        If GridFind.RowCount > 0 Then
            ' A header double-click has RowIndex -1 and is ignored. ConnectMe then relies on the
            ' double-clicked cell having already become current.
            If e.RowIndex >= 0 Then
                Call ConnectMe()
            End If
        End If

    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub GridFind_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles GridFind.CellContentClick

    End Sub
End Class
