<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts on a new ap110_test database holding a few rows, with fmAP110 set up and shown
''' as Sub Main does it. Dialogs are answered by the test; grid cells are typed into through the
''' grid's own edit cycle.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Private Const Seed As String =
        "insert into xxCode (CodeType, Code, Dscp, Remark) values ('MatType', '001', '原料', ''), ('MatType', '002', '包材', ''), " &
        "('SuppID', 'S01', '供應商甲', ''), ('SuppID', 'S02', '供應商乙', ''), ('BOMC', '麵粉', '麵粉袋', '25'); " &
        "insert into MatList (MatNo, MatName, MatUnit, MatPrice, MatType, Remark) values ('M01', '麵粉', 'kg', 12.5, '原料', ''), " &
        "('M02', '麵粉袋', '袋', 300, '原料', ''), ('M03', '紙箱', '個', 5, '雜項', '');"

    Protected fm As fmAP110
    ''' <summary>The text of each dialog answered.</summary>
    Protected Dialogs As New List(Of String)

    Public Sub New()
        Dim lsDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "ap110-test")
        goFC = New FitsConn(If(Environment.GetEnvironmentVariable("AP110_TEST_DB"), "Host=localhost;Database=ap110_test;Username=ap110;Password=ap110"))
        goFC.Execute("drop table if exists xxCode, MatList; " & IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")) & Seed, 0)
        If IO.Directory.Exists(lsDir) Then IO.Directory.Delete(lsDir, True)
        IO.Directory.CreateDirectory(lsDir)
        gUserID = "tester"
        gLOGFile = IO.Path.Combine(lsDir, "AP110.log")
        gERRFile = IO.Path.Combine(lsDir, "AP110.err")
        fm = New fmAP110
        fm.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fm.Dispose()
    End Sub

    Protected Shared ReadOnly OK As Action(Of Form) = Sub(f) f.AcceptButton.PerformClick()
    Protected Shared ReadOnly Cancel As Action(Of Form) = Sub(f) f.CancelButton.PerformClick()

    ''' <summary>Picks a row of frmSelect's list and presses OK.</summary>
    Protected Shared Function Pick(ByVal piRow As Integer) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of C1FlexGridClassic)().First().Row = piRow
                   f.AcceptButton.PerformClick()
               End Sub
    End Function

    ''' <summary>Types into frmANumKey and presses OK.</summary>
    Protected Shared Function Type(ByVal psText As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox)().First().Text = psText
                   f.AcceptButton.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Runs poAction, answering the dialogs it opens in turn with paAnswers; one more dialog is
    ''' closed and fails the test.
    ''' </summary>
    Protected Sub Answering(ByVal poAction As Action, ByVal ParamArray paAnswers() As Action(Of Form))
        Dim liCount As Integer = 0
        Dim loLast As Form = Nothing
        Using loTimer As New Timer With {.Interval = 100}
            AddHandler loTimer.Tick,
                Sub()
                    Dim loForm As Form = Application.OpenForms.OfType(Of frmMsg)().LastOrDefault()
                    If loForm Is Nothing OrElse loForm Is loLast OrElse Not loForm.Visible Then Return
                    loLast = loForm
                    Dialogs.Add(loForm.Controls.OfType(Of Label)().First().Text)
                    liCount = liCount + 1
                    If liCount > paAnswers.Length Then loForm.Close() Else paAnswers(liCount - 1)(loForm)
                End Sub
            loTimer.Start()
            poAction()
        End Using
        Assert.True(paAnswers.Length = liCount, "dialogs: " & String.Join(" / ", Dialogs))
    End Sub

    Protected Sub Click(ByVal poButton As Button, ByVal ParamArray paAnswers() As Action(Of Form))
        Answering(AddressOf poButton.PerformClick, paAnswers)
    End Sub

    ''' <summary>Types psText into a cell as a user does; False when the cell won't open.</summary>
    Protected Function EditCell(ByVal poFG As DataGridView, ByVal piRow As Integer, ByVal piCol As Integer, ByVal psText As String, ByVal ParamArray paAnswers() As Action(Of Form)) As Boolean
        poFG.CurrentCell = poFG.Rows(piRow - 1).Cells(piCol)
        If Not poFG.BeginEdit(True) Then Return False
        poFG.EditingControl.Text = psText
        Answering(Sub() poFG.EndEdit(), paAnswers)
        Return True
    End Function

    ''' <summary>The row's cells joined by "|".</summary>
    Protected Shared Function RowText(ByVal poFG As C1FlexGridClassic, ByVal piRow As Integer) As String
        Return String.Join("|", Enumerable.Range(0, poFG.Cols).Select(Function(c) poFG.Item(piRow, c)))
    End Function

    ''' <summary>The first field of the first row, Nothing when there is none.</summary>
    Protected Shared Function Scalar(ByVal psSQL As String, ByVal ParamArray paValues() As Object) As Object
        Dim loRS As FitsRS = goFC.Execute(psSQL, 0, paValues)
        Return If(loRS.EOF, Nothing, loRS.Value(0))
    End Function
End Class
