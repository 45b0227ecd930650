''' <summary>
''' Jobs 2 to 8: the categories tab (fgList) and the materials tab (fgMat).
''' </summary>
Public Class CategoryTests
    Inherits FormTest

    ''' <summary>
    ''' Scalar returns Nothing when no material has this name, so a missing row shows up as a Null
    ''' result rather than an error.
    ''' </summary>
    Private Shared Function MatTypeOf(ByVal psName As String) As Object
        Return Scalar("select MatType from MatList where MatName = @p0", psName)
    End Function

    ''' <summary>Selects a category row and opens the materials tab.</summary>
    Private Sub OpenMaterials(ByVal piRow As Integer)
        ' Row is 1-based over data rows. Row 1 is 原料 and row 2 is 包材, as the delete test's
        ' assertions show.
        fm.fgList.Row = piRow
        fm.TabPage.SelectedIndex = 1
        Assert.Equal(1, fm.TabPage.SelectedIndex)
    End Sub

    <Fact>
    Public Sub AddCategoryNumbersAfterTheLastRow()
        Click(fm.cmdAddMattype)
        ' Three categories fill rows 1 to 3 before the add, so the new one lands in row 4 with the
        ' next code, 004. Row 4 also becomes the current row.
        Assert.Equal("7|004|物料類別004|", RowText(fm.fgList, 4))
        Assert.Equal(4, fm.fgList.Row)
        Assert.Equal("物料類別004", Scalar("select Dscp from xxCode where CodeType = 'MatType' and Code = @p0", "004"))
    End Sub

    <Fact>
    Public Sub DeleteCategoryIsRefusedWhileUsedAndAsksOtherwise()
        fm.fgList.Row = 1
        Click(fm.cmdDelMattype, OK)
        ' 原料 is used by 麵粉 and 麵粉袋, so the delete stops at a refusal dialog and leaves both the
        ' grid and the table unchanged.
        Assert.Equal("尚有物料屬於此類別,不可以刪除", Dialogs(0))
        Assert.Equal("原料", fm.fgList.Item(1, 2))
        Assert.Equal(3L, Scalar("select count(*) from xxCode where CodeType = 'MatType'"))

        fm.fgList.Row = 2
        Click(fm.cmdDelMattype, Cancel)
        Assert.Equal(4, fm.fgList.Rows)
        Click(fm.cmdDelMattype, OK)
        ' Dialogs gathers every dialog answered in this test: the refusal, the cancelled confirm,
        ' then this confirm. That is why this confirm is at index 2.
        Assert.Equal("選取類別:包材" & vbCrLf & "確定要刪除嗎?", Dialogs(2))
        Assert.Equal(3, fm.fgList.Rows)
        Assert.Equal(-1, fm.fgList.FindRow("包材", 1, 2))
        Assert.Null(Scalar("select RNo from xxCode where Dscp = @p0", "包材"))
    End Sub

    <Fact>
    Public Sub EditCategoryPadsTheNumberAndRenamesItsMaterials()
        ' Column 0 (RNo) won't open for editing. A typed 7 in column 1 is stored padded to 007.
        Assert.False(EditCell(fm.fgList, 2, 0, "9"))
        Assert.True(EditCell(fm.fgList, 2, 1, "7"))
        Assert.Equal("007", fm.fgList.Item(2, 1))
        Assert.Equal("007", Scalar("select Code from xxCode where RNo = 2"))
        EditCell(fm.fgList, 2, 1, "x7")
        Assert.Equal("排序號必需為數字", fm.lblMsg.Text)
        Assert.Equal("007", fm.fgList.Item(2, 1))
        Assert.Equal("007", Scalar("select Code from xxCode where RNo = 2"))

        ' Renaming 原料 also rewrites MatType on its materials. 紙箱 stays under 雜項.
        EditCell(fm.fgList, 1, 2, "主原料")
        Assert.Equal("主原料", Scalar("select Dscp from xxCode where RNo = 1"))
        Assert.Equal("主原料", MatTypeOf("麵粉"))
        Assert.Equal("主原料", MatTypeOf("麵粉袋"))
        Assert.Equal("雜項", MatTypeOf("紙箱"))
        EditCell(fm.fgList, 1, 3, "進口")
        Assert.Equal("進口", Scalar("select Remark from xxCode where RNo = 1"))
    End Sub

    <Fact>
    Public Sub MaterialsTabOpensOnlyOnACategoryAndListsItsMaterials()
        ' With no category current, the switch to tab 1 is cancelled.
        fm.fgList.Row = 0
        fm.TabPage.SelectedIndex = 1
        Assert.Equal(0, fm.TabPage.SelectedIndex)
        OpenMaterials(1)
        Assert.Equal(3, fm.fgMat.Rows)
        ' Columns are RNo, MatNo, MatName, MatUnit, MatPrice and Remark.
        Assert.Equal("1|M01|麵粉|kg|12.5|", RowText(fm.fgMat, 1))
        Assert.Equal("2|M02|麵粉袋|袋|300|", RowText(fm.fgMat, 2))
    End Sub

    <Fact>
    Public Sub AddMaterialToTheSelectedCategory()
        OpenMaterials(2)
        Click(fm.cmdAddMatItem)
        Assert.Equal(2, fm.fgMat.Rows)
        ' 包材 has no materials, so the new one, with key 4, is its only row.
        Assert.Equal("4||新增物料4||0|", RowText(fm.fgMat, 1))
        Assert.Equal("包材", MatTypeOf("新增物料4"))
    End Sub

    <Fact>
    Public Sub DeleteMaterialsDeletesEverySelectedRow()
        OpenMaterials(1)
        ' All selected rows go with a single confirm, leaving only 紙箱 in MatList.
        CType(fm.fgMat, DataGridView).SelectAll()
        Click(fm.cmdDelMatItem, OK)
        Assert.Equal(1, fm.fgMat.Rows)
        Assert.Equal("共刪除資料筆數:2", fm.lblMsg.Text)
        Assert.Equal(1L, Scalar("select count(*) from MatList"))
    End Sub

    <Fact>
    Public Sub EditMaterialSavesAndRefusesDuplicateNamesAndWrongPrices()
        OpenMaterials(1)
        EditCell(fm.fgMat, 1, 1, "M11")
        EditCell(fm.fgMat, 1, 3, "包")
        EditCell(fm.fgMat, 1, 5, "進口")
        Assert.Equal("M11|包|進口", Scalar("select MatNo || '|' || MatUnit || '|' || Remark from MatList where RNo = 1"))

        EditCell(fm.fgMat, 1, 2, "麵粉袋", OK)
        Assert.Equal("物料名稱重複", Dialogs(0))
        Assert.Equal("麵粉", fm.fgMat.Item(1, 2))
        EditCell(fm.fgMat, 1, 2, "高筋麵粉")
        Assert.Equal("高筋麵粉", Scalar("select MatName from MatList where RNo = 1"))
        ' The seeded BOMC row names 麵粉, so the rename must reach it and fgBOMC.
        Assert.Equal("高筋麵粉", Scalar("select Code from xxCode where CodeType = 'BOMC'"))
        Assert.Equal("麵粉袋|高筋麵粉", fm.fgBOMC.Item(1, 1) & "|" & fm.fgBOMC.Item(1, 5))

        EditCell(fm.fgMat, 1, 4, "abc")
        Assert.Equal("物料單價必需為數字", fm.lblMsg.Text)
        Assert.Equal("12.5", fm.fgMat.Item(1, 4))
        EditCell(fm.fgMat, 1, 4, "13.5")
        Assert.Equal(13.5D, Scalar("select MatPrice from MatList where RNo = 1"))
    End Sub
End Class
