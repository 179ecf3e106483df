Imports System.Reflection

' Shows the dialog as the example host does: the shipped config, then ShowDialog; each test acts
' once the dialog is shown.
Public Class ADConnectionsTests
    ''' <summary>
    ''' Loads the shipped config and connection list as the example host does. It sets the
    ''' preselected name and clears sSelectConnection, so each assertion sees only what the dialog
    ''' sets. ShowDialog blocks until the dialog closes, so every act must leave it closed; the
    ''' dialog is returned for checks afterwards.
    ''' </summary>
    Private Shared Function ShowDialogAnd(ByVal current As String, ByVal act As Action(Of ADConnections)) As ADConnections
        sStartupPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        GetMyConfig()
        GetMyConnections()
        sConnFileName = current
        sSelectConnection = False
        Dim dialog As New ADConnections
        ' Shown fires once the modal loop has the form on screen, so the act runs against live
        ' controls and handles.
        AddHandler dialog.Shown, Sub() act(dialog)
        dialog.ShowDialog()
        Return dialog
    End Function

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub SelectOrEnterReturnsThePreselectedConnection(ByVal pressEnter As Boolean)
        Dim title As String = ""
        ShowDialogAnd("Branch Lahore", Sub(dialog)
                                           title = dialog.Text
                                           If pressEnter Then
                                               ' Enter as a key-down message (&H100), sent while no control is active yet.
                                               dialog.PreProcessMessage(Message.Create(dialog.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))
                                           Else
                                               ' Either path is expected to keep the preselected
                                               ' name and set sSelectConnection, which the two data
                                               ' rows both check.
                                               dialog.BtnConnect.PerformClick()
                                           End If
                                       End Sub)
        Assert.Equal("CONNECTIONS -- Ver. 1.0.0.0", title)
        Assert.Equal("Branch Lahore", sConnFileName)
        Assert.True(sSelectConnection)
    End Sub

    <Fact>
    Public Sub DoubleClickReturnsTheClickedRow()
        ShowDialogAnd("Branch Lahore", Sub(dialog)
                                           ' The first click of a double-click makes the row current.
                                           dialog.GridFind.CurrentCell = dialog.GridFind.Rows(0).Cells(0)
                                           ' OnCellDoubleClick is protected, so reflection raises
                                           ' the grid's double-click for cell (0, 0). Row 0 of the
                                           ' shipped list is Head Office, which replaces the
                                           ' preselected Branch Lahore.
                                           GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
                                               Invoke(dialog.GridFind, {New DataGridViewCellEventArgs(0, 0)})
                                       End Sub)
        Assert.Equal("Head Office", sConnFileName)
        Assert.True(sSelectConnection)
    End Sub

    <Fact>
    Public Sub ABlankNameLeavesTheDialogOpen()
        Dim stillOpen As Boolean
        ShowDialogAnd("", Sub(dialog)
                              ' A name of spaces only is blank once trimmed.
                              sdtMyConnections.Rows(0)("ConnName") = "   "
                              ' Runs inside the loop of the message box that a blank name brings up, and closes it.
                              dialog.BeginInvoke(Sub() Application.OpenForms(Application.OpenForms.Count - 1).Close())
                              ' PerformClick returns only after the message box closes, so the
                              ' next line sees the dialog as the click left it.
                              dialog.BtnConnect.PerformClick()
                              ' Still visible with DialogResult None means the blank name did not
                              ' close the dialog.
                              stillOpen = dialog.Visible AndAlso dialog.DialogResult = DialogResult.None
                              ' Closing it here lets ShowDialog return.
                              dialog.Close()
                          End Sub)
        Assert.True(stillOpen)
        Assert.Equal("", sConnFileName)
        Assert.False(sSelectConnection)
    End Sub

    <Fact>
    Public Sub CancelClearsTheChoiceAndCloses()
        Dim dialog As ADConnections = ShowDialogAnd("Branch Lahore", Sub(d)
                                                                         ' Set to True first, so a False result proves that
                                                                         ' Cancel cleared it, not the helper.
                                                                         sSelectConnection = True
                                                                         d.BtnCancel.PerformClick()
                                                                     End Sub)
        Assert.False(sSelectConnection)
        Assert.False(dialog.Visible)
    End Sub

    <Theory>
    <InlineData("ToolStripLabel2", "IEXPLORE.EXE www.vendor.example")>
    <InlineData("ToolStripLabel3", "mailto:info@vendor.example")>
    Public Sub FooterLinksStartTheirStandIns(ByVal link As String, ByVal expected As String)
        Dim log As String = Path.Combine(Path.GetTempPath(), "modadconnections-stubs.log")
        ' Deleting any earlier log keeps a leftover file from passing the test.
        File.Delete(log)
        ShowDialogAnd("", Sub(dialog)
                              dialog.ToolStrip2.Items(link).PerformClick()
                              dialog.Close()
                          End Sub)
        Dim waited As Integer = 0
        ' The log appears some time after the click, so this polls every 100 ms for up to 10 s
        ' (100 rounds). If the log never appears, ReadAllText throws.
        Do Until File.Exists(log) OrElse waited >= 10000
            Threading.Thread.Sleep(100)
            waited += 100
        Loop
        Assert.StartsWith(expected, File.ReadAllText(log))
    End Sub
End Class
