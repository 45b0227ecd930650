''' <summary>
''' Jobs 15 and 16: the log and error files.
''' </summary>
Public Class LogTests
    Inherits FormTest

    ''' <summary>
    ''' Fires the protected OnDoubleClick through reflection, because Control offers no public way
    ''' to raise a double-click.
    ''' </summary>
    Private Shared Sub DoubleClick(ByVal poLabel As Label)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(poLabel, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub StartIsLoggedAndAMissingFileIsReported()
        Assert.EndsWith(": U.211227", IO.File.ReadAllLines(gLOGFile).Last())
        ' With the log file deleted, double-clicking lblDate must report it missing.
        ' Double-clicking lblMode reports the error file, which is expected to be absent here too.
        IO.File.Delete(gLOGFile)
        DoubleClick(fm.lblDate)
        Assert.Equal("沒找到檔案:" & gLOGFile, fm.lblMsg.Text)
        DoubleClick(fm.lblMode)
        Assert.Equal("沒找到檔案:" & gERRFile, fm.lblMsg.Text)
    End Sub

    <Fact>
    Public Sub AFailingStatementIsWrittenToTheErrorFile()
        fm.TabPage.SelectedIndex = 2
        goFC.Execute("drop table xxCode", 0)
        Click(fm.cmdSuppAdd, OK)
        Assert.StartsWith("cmdSuppAdd_Click: 5 ", Dialogs(0))
        Assert.Contains("cmdSuppAdd_Click: 5 ", IO.File.ReadAllText(gERRFile))
        Assert.Equal(3, fm.fgSuppID.Rows)
    End Sub
End Class
