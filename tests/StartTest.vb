Public Class StartTest
    Inherits FormTest

    <Fact>
    Public Sub StartFillsTheFourGridsAndAddsMissingCategories()
        Assert.Equal(Format(Now, "yyyy-MM-dd"), fm.lblDate.Text)
        Assert.Equal("tester", fm.lblMode.Text)
        Assert.Equal("U.211227", fm.lblMsg.Text)
        ' 雜項 has a material but no category row: CheckMatType adds it after the last number.
        Assert.Equal(4, fm.fgList.Rows)
        Assert.Equal("1|001|原料|", RowText(fm.fgList, 1))
        Assert.Equal("6|003|雜項|", RowText(fm.fgList, 3))
        Assert.Equal("003", Scalar("select Code from xxCode where CodeType = 'MatType' and Dscp = @p0", "雜項"))
        Assert.Equal("3|S01|供應商甲|", RowText(fm.fgSuppID, 1))
        Assert.Equal(3, fm.fgSuppID.Rows)
        Assert.Equal("RNo|採購物料|進貨單位|轉換=>|入庫單位|BOM主料", RowText(fm.fgBOMC, 0))
        ' Both units of the conversion come from MatList.
        Assert.Equal("5|麵粉袋|袋|25|kg|麵粉", RowText(fm.fgBOMC, 1))
    End Sub
End Class
