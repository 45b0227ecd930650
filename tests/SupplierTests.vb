''' <summary>
''' Jobs 9 to 14: the suppliers tab (fgSuppID) and the stock-conversion tab (fgBOMC).
''' </summary>
Public Class SupplierTests
    Inherits FormTest

    ''' <summary>
    ''' Joins Code, Dscp and Remark with '|' so a whole xxCode row is checked in one assertion. A
    ''' missing row gives Nothing, as DeleteConversion expects.
    ''' </summary>
    Private Shared Function CodeRow(ByVal piRNo As Integer) As Object
        Return Scalar("select Code || '|' || Dscp || '|' || Remark from xxCode where RNo = @p0", piRNo)
    End Function

    <Fact>
    Public Sub AddSupplier()
        fm.TabPage.SelectedIndex = 2
        Click(fm.cmdSuppAdd)
        Assert.Equal("7|編號|廠商名稱|", RowText(fm.fgSuppID, 3))
        Assert.Equal("SuppID", Scalar("select CodeType from xxCode where RNo = 7"))
    End Sub

    <Fact>
    Public Sub DeleteSuppliersDeletesEverySelectedRow()
        fm.TabPage.SelectedIndex = 2
        fm.fgSuppID.Row = 1
        ' Selecting both supplier rows makes one delete remove every SuppID row, so the message
        ' counts 2.
        CType(fm.fgSuppID, DataGridView).SelectAll()
        Click(fm.cmdSuppDel, OK)
        Assert.Equal(1, fm.fgSuppID.Rows)
        Assert.Equal("共刪除資料筆數:2", fm.lblMsg.Text)
        Assert.Equal(0L, Scalar("select count(*) from xxCode where CodeType = 'SuppID'"))
    End Sub

    <Fact>
    Public Sub EditSupplier()
        fm.TabPage.SelectedIndex = 2
        EditCell(fm.fgSuppID, 1, 1, "A01")
        EditCell(fm.fgSuppID, 1, 2, "甲公司")
        EditCell(fm.fgSuppID, 1, 3, "月結")
        Assert.Equal("A01|甲公司|月結", CodeRow(3))
    End Sub

    <Fact>
    Public Sub AddConversionFromTwoPicksAndAQuantity()
        fm.TabPage.SelectedIndex = 3
        ' The first pass is cancelled at the quantity prompt and adds no row.
        Click(fm.cmdBOMCadd, Pick(3), Pick(1), Cancel)
        Assert.Equal(2, fm.fgBOMC.Rows)
        Click(fm.cmdBOMCadd, Pick(3), Pick(1), Type("10"))
        Assert.Equal("請選擇要作入庫轉換的採購物料", Dialogs(3))
        Assert.Equal("7|紙箱|個|10|kg|麵粉", RowText(fm.fgBOMC, 2))
        ' Picks 3 then 1 with quantity 10 are stored as Code = main material, Dscp = purchased
        ' item, Remark = quantity.
        Assert.Equal("麵粉|紙箱|10", CodeRow(7))

        ' With MatList empty, the add stops at "物料未建檔" and the BOMC count stays at two.
        goFC.Execute("delete from MatList", 0)
        Click(fm.cmdBOMCadd, OK)
        Assert.Equal("物料未建檔", Dialogs(6))
        Assert.Equal(2L, Scalar("select count(*) from xxCode where CodeType = 'BOMC'"))
    End Sub

    <Fact>
    Public Sub DeleteConversion()
        fm.TabPage.SelectedIndex = 3
        fm.fgBOMC.Row = 1
        Click(fm.cmdBOMCdel, OK)
        Assert.Equal(1, fm.fgBOMC.Rows)
        Assert.Null(CodeRow(5))
    End Sub

    <Fact>
    Public Sub EditConversionOnlyTakesANumericQuantity()
        fm.TabPage.SelectedIndex = 3
        ' Only the quantity column accepts edits. A non-numeric entry is refused and the cell
        ' keeps 25.
        Assert.False(EditCell(fm.fgBOMC, 1, 1, "紙箱"))
        Assert.False(EditCell(fm.fgBOMC, 1, 5, "紙箱"))
        EditCell(fm.fgBOMC, 1, 3, "x", OK)
        Assert.Equal("請輸入數字", Dialogs(0))
        Assert.Equal("25", fm.fgBOMC.Item(1, 3))
        EditCell(fm.fgBOMC, 1, 3, "30")
        Assert.Equal("麵粉|麵粉袋|30", CodeRow(5))
    End Sub
End Class
