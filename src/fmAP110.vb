''' <summary>
''' Maintains material categories, materials, supplier codes and material conversion rows in four
''' grids: categories, suppliers and conversions are xxCode rows told apart by CodeType, and
''' materials are MatList rows. The constructor runs initForm, which fills fgList, fgSuppID and
''' fgBOMC and then has CheckMatType add a category for each MatList type missing from fgList. fgMat
''' is filled by DispMatList only when the second tab is entered with a category selected. Add and
''' delete buttons change the database and then mirror the change in the grid. Each ValidateEdit
''' handler writes an edited cell to the row whose RNo sits in column 0.
''' </summary>
Public Class fmAP110

    Private Sub initForm()

        On Error GoTo Error_Handler
        Dim Index As Integer
        Dim loRS As FitsRS
        Dim lsID As String

        ' The sizer is off while the grids load and is turned back on at Exit_Sub, on both the
        ' normal and the error path.
        Me.C1SizerLight1.Enabled = False
        ' DoEvents lets the form repaint with the wait cursor before the blocking queries below
        ' run.
        Me.Cursor = Cursors.WaitCursor
        DoEvents()

        Dim toolTip1 As New ToolTip()
        toolTip1.SetToolTip(Me.lblProgID, App.UpdateDate)

        Me.Text = ""
        Call initCaption(Me, False)

        lblDate.Text = Format(DateTime.Now, gCalendar)
        lblMode.Text = gUserID
        lblMsg.Text = msVER_ID
        Call WriteLog(App.EXEName & ": " & msVER_ID)

        ' The timer gets a one-second interval but is left disabled here, so Timer1_Tick, which
        ' would overwrite the user ID in lblMode with the clock, does not fire until Enabled is
        ' set to True.
        Me.Timer1.Interval = 1000
        Me.Timer1.Enabled = False


        ' The columns are RNO, Code, Dscp and Remark, in the order the query below selects them.
        ' Other methods rely on this order: column 0 is the key for updates and deletes, column 1
        ' is the three-digit number, and column 2 is the category name that MatList.MatType refers
        ' to.
        Call FGSetHeader(fgList, _T("RNo|^排序號|<類別名稱|備註", ""))
        vSQL = "Select RNO, Code, Dscp, Remark From xxCode"
        ' On Postgres both sides of the CodeType test are upper-cased, so the match ignores case;
        ' the other branch compares against the mixed-case literal as it is.
        If goFC.Dscp = DBType.Postgres Then
            vSQL = vSQL & " Where upper(CodeType) = 'MATTYPE' "
        Else
            vSQL = vSQL & " WHERE CodeType = 'MatType' "
        End If
        ' Ordering by Code puts the highest number last, and CheckMatType and cmdAddMattype rely
        ' on that when they number a new category from the last row. Because codes are zero-padded
        ' to three digits, "009" still sorts before "010" as text.
        vSQL = vSQL & " order by Code "
        Call FGLoad(fgList, vSQL)
        ' Only columns 0 to 2 are auto-sized; the Remark column keeps its width.
        fgList.AutoSize(0, 2)
        fgList.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.KbdMouse
        fgList.FixedCols = 1
        ' This must follow FGLoad, because CheckMatType searches fgList and numbers new rows from
        ' its last one.
        Call CheckMatType()

        ' The header order matches the columns DispMatList selects (RNO, MatNo, MatName, MatUnit,
        ' MatPrice, Remark), which fgMat_ValidateEdit and cmdAddMatItem address by position. The
        ' grid stays empty until DispMatList runs.
        Call FGSetHeader(fgMat, _T("RNo|<物料編號|<物料名稱|<單位|>單價|<備註", ""))
        fgMat.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.KbdMouse
        fgMat.FixedCols = 1


        ' Same four-column layout as fgList (RNO, Code, Dscp, Remark), each column written back by
        ' fgSuppID_ValidateEdit.
        Call FGSetHeader(fgSuppID, _T("RNo|<廠商編號|廠商名稱|備註", ""))

        vSQL = "Select RNO, Code, Dscp, Remark From xxCode"
        If goFC.Dscp = DBType.Postgres Then
            vSQL = vSQL & " Where upper(CodeType) = 'SUPPID' "
        Else
            vSQL = vSQL & " WHERE CodeType = 'SuppID' "
        End If
        vSQL = vSQL & " order by Code, Dscp"
        Call FGLoad(fgSuppID, vSQL)

        fgSuppID.AutoSize(0, 2)
        fgSuppID.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.KbdMouse
        fgSuppID.FixedCols = 1

        ' A conversion row keeps the first picked material's name in Dscp, the quantity in Remark
        ' and the second picked material's name in Code. The query places them in columns 1, 3 and
        ' 5 and leaves empty placeholders in columns 2 and 4 for the units filled in below.
        Call FGSetHeader(fgBOMC, _T("RNo|<採購物料|^進貨單位|^轉換=>|^入庫單位|<BOM主料", ""))
        vSQL = "Select RNO, Dscp, '' as f3, Remark, '' as f4, Code From xxCode"
        If goFC.Dscp = DBType.Postgres Then
            vSQL = vSQL & " Where upper(CodeType) = 'BOMC' "
        Else
            vSQL = vSQL & " WHERE CodeType = 'BOMC' "
        End If
        vSQL = vSQL & " order by Code, Dscp"
        Call FGLoad(fgBOMC, vSQL)
        ' Column 0 holds the RNo key used by deletes and edits, so it stays in the grid but
        ' hidden.
        fgBOMC.ColHidden(0) = True
        fgBOMC.ColWidth(1) = 200
        fgBOMC.ColWidth(2) = 100
        fgBOMC.ColWidth(3) = 90
        fgBOMC.ColWidth(4) = 100
        fgBOMC.ColWidth(5) = 180

        fgBOMC.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.KbdMouse
        fgBOMC.FixedCols = 1
        ' Each row costs two MatList queries, one per material name, so 30 conversion rows mean 60
        ' round trips at startup. A name with no MatList match leaves its unit cell empty.
        For Index = 1 To fgBOMC.Rows - 1
            lsID = fgBOMC.Item(Index, 1)
            vSQL = "Select * From MatList Where MatName = " & QuotStr(lsID, False)
            loRS = goFC.Execute(vSQL, 0)
            If loRS.EOF = False Then
                fgBOMC.Item(Index, 2) = loRS.Value("MatUnit") & ""
            End If
            lsID = fgBOMC.Item(Index, 5)
            vSQL = "Select * From MatList Where MatName = " & QuotStr(lsID, False)
            loRS = goFC.Execute(vSQL, 0)
            If loRS.EOF = False Then
                fgBOMC.Item(Index, 4) = loRS.Value("MatUnit") & ""
            End If
        Next

Exit_Sub:
        ' Resume Next here keeps an error during cleanup from jumping back to Error_Handler, which
        ' would send control to Exit_Sub again.
        On Error Resume Next
        Me.Cursor = Cursors.Default
        DoEvents()
        Me.C1SizerLight1.Enabled = True
        Exit Sub
Error_Handler:
        ' Any runtime error above lands here, is reported through ErrorProc under this method's
        ' name, and then leaves through Exit_Sub so the cleanup there still runs. The other
        ' methods below follow the same layout.
        Call ErrorProc("initForm")
        GoTo Exit_Sub
        Resume Next
    End Sub

    Private Sub lblDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDate.DoubleClick
        On Error GoTo Error_Handler

        Dim lsMsg As String = ""

        ' Double-clicking the date opens the log file gLOGFile; if the file is missing, lblMsg
        ' names the path that was looked for.
        If FileExists(gLOGFile) Then
            Call OpenTxtFile(gLOGFile)
        Else
            lsMsg = _T("沒找到檔案:", "") & gLOGFile
            Call DisplblMsg(lblMsg, lsMsg, 0)
        End If

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("lblDate_DoubleClick")
        GoTo Exit_Sub
        Resume Next
    End Sub

    Private Sub lblMode_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMode.DoubleClick
        On Error GoTo Error_Handler

        Dim lsMsg As String = ""

        ' Works like lblDate_DoubleClick, but for the error file gERRFile.
        If FileExists(gERRFile) Then
            Call OpenTxtFile(gERRFile)
        Else
            lsMsg = _T("沒找到檔案:", "") & gERRFile
            Call DisplblMsg(lblMsg, lsMsg, 0)
        End If

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("lblMode_DoubleClick")
        GoTo Exit_Sub
        Resume Next
    End Sub
    
    ''' <summary>
    ''' Adds a MatType code row for each distinct MatList.MatType that has no row in fgList column
    ''' 2, so a type stored only in MatList still gets a category. Numbers continue from the grid's
    ''' last row. Each new row is appended before the next type is checked, so several missing types
    ''' get consecutive numbers: with "003" last, types A and B get "004" and "005".
    ''' </summary>
    Private Sub CheckMatType()
        On Error GoTo Error_Handler
        Dim loRS As FitsRS
        Dim liResult, liNewSN As Integer
        Dim lsDscp As String
        Dim loCODE As xxCODE

        With goFC
            ' The type list is read exactly as stored in MatList, with no Postgres branch; its
            ' ordering decides which missing type is numbered first.
            .SQL = "select distinct mattype from matlist  order by mattype "
            loRS = goFC.Execute("", 0)
            If (loRS.EOF) Then

            Else
                While (loRS.EOF = False)
                    lsDscp = loRS.Value("MatType")
                    ' FindRow searches column 2 from row 1; a result below 1 means the type has no
                    ' category row yet.
                    liResult = fgList.FindRow(lsDscp, 1, 2)
                    If liResult < 1 Then

                        ' Insert
                        liNewSN = 1
                        ' With only the header row present, numbering starts at 1, giving "001".
                        If fgList.Rows > 1 Then
                            liNewSN = ValFS(fgList.Item(fgList.Rows - 1, 1)) + 1
                        End If

                        loCODE = New xxCODE
                        loCODE.CodeType = "MatType"
                        loCODE.Code = FormatFS(liNewSN, "000")
                        loCODE.Dscp = lsDscp
                        loCODE.Remark = ""

                        ' The grid gets the row only if the insert succeeded, and the RNo shown is
                        ' the one loCODE holds after AddNew. Remark is not passed, so that cell
                        ' stays empty.
                        If loCODE.AddNew(goFC) Then
                            fgList.AddItem(loCODE.RNo & vbTab & loCODE.Code & vbTab & loCODE.Dscp)
                        End If
                    End If

                    loRS.MoveNext()
                End While

            End If
        End With

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("CheckMatType")
        GoTo Exit_Sub
        Resume Next
    End Sub

    Private Sub writeFG(ByVal psType As String, ByVal psMessage As String)

        On Error GoTo Error_Handler
        Dim lsData As String
        
        ' A "-" for both arguments clears fgList down to its header row. Any other pair appends a
        ' row of timestamp, type and message and also writes type:message to the log file.
        If psType = "-" And psMessage = "-" Then
            fgList.Rows = 1
        Else
            lsData = Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab & psType & vbTab & psMessage
            fgList.AddItem(lsData)
            Call WriteLog(psType & ":" & psMessage)
        End If
      
Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("writeFG")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Stops the whole application at once with End, rather than only closing this form.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        End
    End Sub

    Private Sub fmAP110_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Replaces the user ID that initForm put in lblMode with the current time, once per
        ' interval while Timer1 is enabled.
        lblMode.Text = Format(Now, "HH:mm:ss")
    End Sub

    Private Sub cmdViewLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The field initializer runs before the constructor body, so the version is already set when
    ''' initForm shows it in lblMsg and writes it to the log.
    ''' </summary>
    Dim msVER_ID As String = "U.211227"

    Public Sub New()
        InitializeComponent()
        ' initForm reads and fills the labels and grids that InitializeComponent creates, so it
        ' must come after that call. All grids are filled here, before the Load event fires.
        Call initForm()
    End Sub

    ''' <summary>
    ''' Adds a category whose placeholder name is a fixed caption followed by the new three-digit
    ''' number, for example the caption plus "004" when the last row's Code is "003". The number
    ''' comes from the last grid row, which holds the highest Code only while the grid is still in
    ''' the order it was loaded in.
    ''' </summary>
    Private Sub cmdAddMattype_Click(sender As Object, e As EventArgs) Handles cmdAddMattype.Click
        On Error GoTo Error_Handler
        Dim liNewSN As Integer
        Dim loCODE As xxCODE
        Dim lsTemp As String = ""

        lsTemp = _T("物料類別", "")
        liNewSN = 1
        If fgList.Rows > 1 Then
            liNewSN = ValFS(fgList.Item(fgList.Rows - 1, 1)) + 1
        End If
        lsTemp = lsTemp & FormatFS(liNewSN, "000")


        loCODE = New xxCODE
        loCODE.CodeType = "MatType"
        loCODE.Code = FormatFS(liNewSN, "000")
        loCODE.Dscp = lsTemp
        loCODE.Remark = ""

        If loCODE.AddNew(goFC) Then
            fgList.AddItem(loCODE.RNo & vbTab & loCODE.Code & vbTab & loCODE.Dscp)

            ' The new row is selected and scrolled to the top, so the user can rename it right
            ' away.
            fgList.Row = fgList.Rows - 1
            fgList.TopRow = fgList.Rows - 1
        End If
Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("cmdAddMattype_Click")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Fills fgMat with the materials whose MatType equals the name in the selected fgList row. It
    ''' does nothing when no data row is selected.
    ''' </summary>
    Private Sub DispMatList()
        On Error GoTo Error_Handler

        Dim liRow As Integer
        Dim lsMatType As String
        Dim lsTemp As String = ""

        liRow = fgList.Row
        If liRow < 1 Then
            Exit Sub
        ElseIf liRow > fgList.Rows - 1 Then
            Exit Sub
        End If
        lsMatType = fgList.Item(liRow, 2)

        ' The match is exact on every database, unlike cmdDelMattype, which folds case on
        ' Postgres.
        lsTemp = " select RNO,MatNo,MatName,MatUnit,MatPrice,Remark from matlist where mattype = "
        lsTemp = lsTemp & QuotStr(lsMatType, False) & " order by  MatNO , matName "

        Call FGLoad(fgMat, lsTemp)
        ' All fgMat columns are auto-sized after each load, because names and remarks change with
        ' the category.
        fgMat.AutoSize(0, fgMat.Cols - 1)

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("DispMatList")
        GoTo Exit_Sub
        Resume Next
    End Sub

    Private Sub TabPage_RightToLeftChanged(sender As Object, e As EventArgs) Handles TabPage.RightToLeftChanged

    End Sub

    ''' <summary>
    ''' Entering the second tab is cancelled while fgList has no data rows or no selected data row,
    ''' so fgMat never shows materials without a category. Otherwise fgMat is reloaded on every
    ''' entry, so it matches the category selected at that moment. Moving to any other tab is never
    ''' blocked.
    ''' </summary>
    Private Sub TabPage_SelectedIndexChanging(sender As Object, e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles TabPage.SelectedIndexChanging
        On Error GoTo Error_Handler

        If e.NewIndex = 1 Then
            If fgList.Rows = 1 Then
                e.Cancel = True
            ElseIf fgList.Row < 1 Then
                e.Cancel = True
            ElseIf fgList.Row > fgList.Rows - 1 Then
                e.Cancel = True
            Else
                Call DispMatList()
            End If

        End If

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("TabPage_SelectedIndexChanging")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Deletes the selected category only when no MatList row still uses its name, and only after
    ''' the user confirms. The xxCode row is removed by the RNo in column 0, and then the grid row
    ''' is removed.
    ''' </summary>
    Private Sub cmdDelMattype_Click(sender As Object, e As EventArgs) Handles cmdDelMattype.Click
        On Error GoTo Error_Handler

        Dim loRS As FitsRS
        Dim liRow As Integer
        Dim lsID As String
        Dim lsMsg As String = ""

        liRow = fgList.Row
        If liRow < 1 Then
            GoTo Exit_Sub
        ElseIf liRow > fgList.Rows - 1 Then
            GoTo Exit_Sub
        End If

        lsID = fgList.Item(liRow, 2)
        ' On Postgres the name check ignores case, so a material of type "PAPER" blocks deleting
        ' the category "Paper"; elsewhere the names must match exactly.
        If goFC.Dscp = DBType.Postgres Then
            goFC.SQL = "select * from matlist where upper(mattype) = " & QuotStr(UCase(lsID), False)
        Else
            goFC.SQL = "select * from matlist where mattype = " & QuotStr(lsID, False)
        End If
        loRS = goFC.Execute("", 0)
        If loRS.EOF = False Then
            lsMsg = _T("尚有物料屬於此類別,不可以刪除", "")
            frmMsg.ShowMsg(lsMsg, App.Title, False)
            GoTo Exit_Sub
        End If

        lsMsg = _T("選取類別:", "") & lsID & vbCrLf
        lsMsg = lsMsg & _T("確定要刪除嗎?", "")
        If frmSure.ShowMsg(lsMsg, "", True) = False Then
            GoTo Exit_Sub
        End If


        Dim liRNO As Integer
        ' RNo is converted to an Integer before it goes into the DELETE statement.
        liRNO = ValFS(fgList.Item(liRow, 0))

        With goFC
            .SQL = " Delete from xxcode where rno= " & liRNO
            .Execute("", 0)

            ' The grid row is removed only after the DELETE has run. If the DELETE raises a
            ' runtime error, control jumps to the handler and the row stays.
            fgList.RemoveItem(liRow)

        End With

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("cmdDelMattype_Click")
        GoTo Exit_Sub
        Resume Next
    End Sub

    Private Sub fgList_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgList.BeforeEdit
        On Error GoTo Error_Handler

        If e.Col = 0 Then

        End If

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("fgList_BeforeEdit")
        GoTo Exit_Sub
        Resume Next
    End Sub

    Private Sub fgList_Click(sender As Object, e As EventArgs) Handles fgList.Click

    End Sub

    ''' <summary>
    ''' ValidateEdit runs before the edit is committed. EditText holds the new value, the cell still
    ''' holds the old one (lsTemp), and column 0 gives the RNo used in every WHERE clause. The
    ''' column, row, value and RNo are echoed in lblMsg first.
    ''' </summary>
    Private Sub fgList_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgList.ValidateEdit
        On Error GoTo Error_Handler

        Dim liCol, liRow As Integer
        Dim lsValue As String
        Dim lsMsg As String = ""
        Dim lsId, lsSQL As String
        Dim lsTemp As String

        lblMsg.Text = ""
        liRow = e.Row
        liCol = e.Col
        lsValue = fgList.EditText
        lsTemp = fgList.Item(e.Row, e.Col)
        lsId = fgList.Item(e.Row, 0)

        lsMsg = liCol & "," & liRow & "," & lsValue & "," & lsId
        lblMsg.Text = lsMsg

        Select Case liCol
            Case 0
            Case 1
                ' A non-numeric sort number is rejected and the edit is cancelled.
                If IsNumeric(lsValue) = False Then
                    lsMsg = _T("排序號必需為數字", "")
                    Call DisplblMsg(lblMsg, lsMsg, 0)
                    e.Cancel = True
                Else
                    ' The number is stored zero-padded to three digits, and EditText is rewritten
                    ' so the cell shows the same text: typing 7 stores and shows "007".
                    Dim newVal As Integer = ValFS(lsValue)
                    lsSQL = " update xxcode set code = " & QuotStr(FormatFS(newVal, "000"), False)
                    lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                    lsSQL = lsSQL & " Where Rno =  " & lsId
                    Call goFC.Execute(lsSQL, 0)

                    fgList.EditText = FormatFS(newVal, "000")
                End If
            Case 2
                ' Renaming a category first moves every material whose MatType equals the old name
                ' (lsTemp) to the new name, then renames the code row, so materials stay in their
                ' category. For example, renaming "Paper" to "Card" retypes all "Paper" materials.
                lsSQL = " update matlist set mattype = " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " where mattype = " & QuotStr(lsTemp, False)
                Call goFC.Execute(lsSQL, 0)

                lsSQL = " update xxcode set dscp = " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " where rno = " & lsId
                Call goFC.Execute(lsSQL, 0)
            Case 3
                lsSQL = "update xxCode set Remark =  " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " Where Rno =  " & lsId
                Call goFC.Execute(lsSQL, 0)

        End Select

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("fgList_ValidateEdit")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Adds a material to the category selected in fgList. Its name is a fixed caption plus one
    ''' more than the highest RNo in MatList, so with a highest RNo of 57 the name ends in 58.
    ''' </summary>
    Private Sub cmdAddMatItem_Click(sender As Object, e As EventArgs) Handles cmdAddMatItem.Click
        On Error GoTo Error_Handler
        Dim loRS As FitsRS
        Dim liRow, liNewSN As Integer
        Dim loMAT As MATLIST
        Dim lsMatType As String
        Dim lsName As String

        liRow = fgList.Row
        lsMatType = fgList.Item(liRow, 2)
        lsName = _T("新增物料", "")
        liNewSN = 1
        goFC.SQL = "Select max(rno) as maxrno from matlist "
        loRS = goFC.Execute("", 0)
        If loRS.EOF = False Then
            liNewSN = ValFS(loRS.Value("maxrno")) + 1
        End If

        lsName = lsName & liNewSN

        loMAT = New MATLIST
        loMAT.MatName = lsName
        loMAT.MatNo = ""
        loMAT.MatPrice = 0
        loMAT.Remark = ""
        loMAT.MatType = lsMatType
        loMAT.MatUnit = ""

        ' The new fgMat row is filled from loMAT after AddNew, in the column order DispMatList
        ' loads, so column 0 gets the RNo value loMAT holds after the insert.
        If loMAT.AddNew(goFC) Then
            fgMat.AddItem("")
            liRow = fgMat.Rows - 1
            fgMat.Item(liRow, 0) = loMAT.RNo
            fgMat.Item(liRow, 1) = loMAT.MatNo
            fgMat.Item(liRow, 2) = loMAT.MatName
            fgMat.Item(liRow, 3) = loMAT.MatUnit
            fgMat.Item(liRow, 4) = loMAT.MatPrice
            fgMat.Item(liRow, 5) = loMAT.Remark

            fgMat.Row = fgMat.Rows - 1
            fgMat.TopRow = fgMat.Rows - 1
        End If

        fgMat.AutoSize(0, fgMat.Cols - 1)

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("cmdAddMatItem_Click")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Deletes every selected fgMat row after one confirmation and reports the count in lblMsg.
    ''' </summary>
    Private Sub cmdDelMatItem_Click(sender As Object, e As EventArgs) Handles cmdDelMatItem.Click
        On Error GoTo Error_Handler

        Dim liRow, liCount, liIdx As Integer
        Dim lsID As String = ""
        Dim lsMsg As String = ""

        If fgMat.Rows = 1 Then
            GoTo Exit_Sub
        End If
        liRow = fgMat.Row

        lsMsg = ""
        lsMsg = lsMsg & _T("確定要刪除選取資料嗎?", "")
        If frmSure.ShowMsg(lsMsg, "", True) = False Then
            GoTo Exit_Sub
        End If

        lsID = ""
        liCount = 0
        ' Rows are scanned from the bottom up, so RemoveItem never shifts a row that is still to
        ' be checked.
        For liIdx = fgMat.Rows - 1 To 1 Step -1
            If fgMat.IsSelected(liIdx) = True Then
                lsID = fgMat.Item(liIdx, 0)
                ' A row with an empty RNo has no MatList key, so it is only removed from the grid.
                If lsID <> "" Then
                    vSQL = "Delete From matlist Where RNo = " & lsID
                    goFC.Execute(vSQL, 0)
                End If
                fgMat.RemoveItem(liIdx)
                liCount = liCount + 1
            End If
        Next

        lsMsg = _T("共刪除資料筆數:", "") & liCount
        Call DisplblMsg(lblMsg, lsMsg, 0)

        ' Selection returns to the old row index, or to the last row if fewer rows remain. With
        ' six rows (five data rows), row 5 selected and rows 4 and 5 deleted, four rows remain and
        ' row 3 is selected. If every data row is gone, the index becomes 0.
        fgMat.Row = 0
        If liRow <= fgMat.Rows - 1 Then
            fgMat.Row = liRow

        Else
            liRow = fgMat.Rows - 1
            fgMat.Row = liRow

        End If

Exit_Sub:
        On Error Resume Next
        ' Focus returns to the grid on both the normal and the error path.
        fgMat.Focus()
        Exit Sub
Error_Handler:
        Call ErrorProc("cmdDelMatItem_Click")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Writes each edited material cell to the MatList row whose RNo is in column 0, together with
    ''' updDate: column 1 to MatNo, 2 to MatName, 3 to MatUnit, 4 to MatPrice and 5 to Remark.
    ''' </summary>
    Private Sub fgMat_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgMat.ValidateEdit
        On Error GoTo Error_Handler

        Dim liCol, liRow, liIdx As Integer
        Dim lsValue As String
        Dim lsMsg As String = ""
        Dim lsId, lsSQL As String
        Dim loRS As FitsRS
        Dim lsName As String

        liRow = e.Row
        liCol = e.Col
        lsValue = fgMat.EditText
        lsId = fgMat.Item(e.Row, 0)

        lsMsg = liCol & "," & liRow & "," & lsValue & "," & lsId
        lblMsg.Text = lsMsg

        Select Case liCol
            Case 0
            Case 1
                lsSQL = " update matlist set matno = " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " where rno = " & lsId
                Call goFC.Execute(lsSQL, 0)
            Case 2
                lsName = fgMat.Item(liRow, 2)
                If lsName = lsValue Then
                    Exit Sub
                End If

                ' Material names must be unique across all of MatList, because the conversion tab
                ' finds units by MatName. An unchanged name returns early above, so a row is never
                ' reported as a duplicate of itself. A rename moves the conversion rows that name
                ' the material, in the database and in fgBOMC, to the new name too.
                lsSQL = "Select rno from matlist where matname = " & QuotStr(lsValue, False)
                loRS = goFC.Execute(lsSQL, 0)
                If loRS.EOF = False Then
                    lsMsg = _T("物料名稱重複", "")
                    frmMsg.ShowMsg(lsMsg, App.Title, False)
                    e.Cancel = True
                Else
                    lsSQL = " update matlist set matname = " & QuotStr(lsValue, False)
                    lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                    lsSQL = lsSQL & " where rno = " & lsId
                    Call goFC.Execute(lsSQL, 0)
                    ' These two statements are parameterized and match CodeType with upper() on
                    ' every database, unlike the branched queries in initForm. The first renames
                    ' the Dscp side of conversion rows, the second the Code side.
                    Call goFC.Execute("update xxCode set Dscp = @p0 where upper(CodeType) = 'BOMC' and Dscp = @p1", 0, lsValue, lsName)
                    Call goFC.Execute("update xxCode set Code = @p0 where upper(CodeType) = 'BOMC' and Code = @p1", 0, lsValue, lsName)
                    For liIdx = 1 To fgBOMC.Rows - 1
                        If fgBOMC.Item(liIdx, 1) = lsName Then fgBOMC.Item(liIdx, 1) = lsValue
                        If fgBOMC.Item(liIdx, 5) = lsName Then fgBOMC.Item(liIdx, 5) = lsValue
                    Next
                End If
            Case 3
                lsSQL = " update matlist set matunit = " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " where rno = " & lsId
                Call goFC.Execute(lsSQL, 0)
            Case 4
                ' A price must be numeric and is written unquoted as a number, so "12.5" sets
                ' matprice = 12.5; any other text cancels the edit.
                If IsNumeric(lsValue) = False Then
                    lsMsg = _T("物料單價必需為數字", "")
                    Call DisplblMsg(lblMsg, lsMsg, 0)
                    e.Cancel = True

                Else
                    lsSQL = " update matlist set matprice = " & ValFS(lsValue)
                    lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                    lsSQL = lsSQL & " where rno = " & lsId
                    Call goFC.Execute(lsSQL, 0)
                End If
            Case 5
                lsSQL = " update matlist set remark = " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " where rno = " & lsId
                Call goFC.Execute(lsSQL, 0)
        End Select

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("fgMat_ValidateEdit")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Adds a supplier code row with fixed placeholder code and name texts. Each click adds another
    ''' row with the same placeholders until they are edited in the grid.
    ''' </summary>
    Private Sub cmdSuppAdd_Click(sender As Object, e As EventArgs) Handles cmdSuppAdd.Click
        On Error GoTo Error_Handler
        Dim loCODE As xxCODE

        loCODE = New xxCODE
        loCODE.CodeType = "SuppID"
        loCODE.Code = _T("編號", "")
        loCODE.Dscp = _T("廠商名稱", "")
        loCODE.Remark = ""

        If loCODE.AddNew(goFC) Then
            fgSuppID.AddItem(loCODE.RNo & vbTab & loCODE.Code & vbTab & loCODE.Dscp)

            fgSuppID.Row = fgSuppID.Rows - 1
            fgSuppID.TopRow = fgSuppID.Rows - 1
        End If
Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("cmdSuppAdd_Click")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Deletes every selected supplier row after confirmation, bottom-up as in cmdDelMatItem. It
    ''' requires a current row of 1 or more, which an empty grid cannot have.
    ''' </summary>
    Private Sub cmdSuppDel_Click(sender As Object, e As EventArgs) Handles cmdSuppDel.Click
        On Error GoTo Error_Handler

        Dim liRow, liCount, liIdx As Integer
        Dim lsID As String = ""
        Dim lsMsg As String = ""

        If fgSuppID.Row < 1 Then
            GoTo Exit_Sub
        End If
        liRow = fgSuppID.Row

        lsMsg = ""
        lsMsg = lsMsg & _T("確定要刪除選取資料嗎?", "")
        If frmSure.ShowMsg(lsMsg, "", True) = False Then
            GoTo Exit_Sub
        End If

        lsID = ""
        liCount = 0
        For liIdx = fgSuppID.Rows - 1 To 1 Step -1
            If fgSuppID.IsSelected(liIdx) = True Then
                lsID = fgSuppID.Item(liIdx, 0)
                If lsID <> "" Then
                    vSQL = "Delete From xxcode Where RNo = " & lsID
                    goFC.Execute(vSQL, 0)
                End If
                fgSuppID.RemoveItem(liIdx)
                liCount = liCount + 1
            End If
        Next

        lsMsg = _T("共刪除資料筆數:", "") & liCount
        Call DisplblMsg(lblMsg, lsMsg, 0)

        ' Selection is restored the same way as in cmdDelMatItem.
        fgSuppID.Row = 0
        If liRow <= fgSuppID.Rows - 1 Then
            fgSuppID.Row = liRow

        Else
            liRow = fgSuppID.Rows - 1
            fgSuppID.Row = liRow
        End If


Exit_Sub:
        On Error Resume Next
        fgSuppID.Focus()
        Exit Sub
Error_Handler:
        Call ErrorProc("cmdSuppDel_Click")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Writes the edited Code, Dscp or Remark straight to the xxCode row keyed by column 0, with no
    ''' checks on the value.
    ''' </summary>
    Private Sub fgSuppID_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgSuppID.ValidateEdit
        On Error GoTo Error_Handler

        Dim liCol, liRow As Integer
        Dim lsValue As String
        Dim lsMsg As String = ""
        Dim lsId, lsSQL As String

        liCol = e.Col
        liRow = e.Row
        lsValue = fgSuppID.EditText
        lsId = fgSuppID.Item(e.Row, 0)

        lsMsg = liCol & "," & liRow & "," & lsValue & "," & lsId
        lblMsg.Text = lsMsg

        Select Case liCol

            Case 0
            Case 1
                lsSQL = "update xxCode set Code =  " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " Where Rno =  " & lsId
                Call goFC.Execute(lsSQL, 0)
            Case 2
                lsSQL = "update xxCode set Dscp =  " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " Where Rno =  " & lsId
                Call goFC.Execute(lsSQL, 0)
            Case 3
                lsSQL = "update xxCode set Remark =  " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " Where Rno =  " & lsId
                Call goFC.Execute(lsSQL, 0)

        End Select


Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("fgSuppID_ValidateEdit")
        GoTo Exit_Sub
        Resume Next
    End Sub

    Private Sub fgSuppID_Click(sender As Object, e As EventArgs) Handles fgSuppID.Click

    End Sub

    Private Sub lblTitle_Click(sender As Object, e As EventArgs) Handles lblTitle.Click

    End Sub

    ''' <summary>
    ''' Builds a conversion row from three prompts: a first material, a second material, then the
    ''' quantity. Cancelling any prompt leaves without saving. The first pick goes to Dscp, the
    ''' second to Code and the quantity to Remark.
    ''' </summary>
    Private Sub cmdBOMCadd_Click(sender As Object, e As EventArgs) Handles cmdBOMCadd.Click
        On Error GoTo Error_Handler

        Dim loRS, loRS2 As FitsRS
        Dim lsSQL, lsID As String
        Dim lsMsg As String = ""
        Dim lsNewCno, lsNewCname As String
        Dim loCODE As xxCODE
        Dim lsREMARK As String = ""
        Dim liRow As Integer

        loCODE = New xxCODE

        lsSQL = "Select MatNo, MatName, MatUnit, Remark From MatList order by MatNo"
        loRS = goFC.Execute(lsSQL, 0)

        ' With no materials at all there is nothing to pick, so the user is told and nothing is
        ' saved.
        If loRS.EOF Then
            lsMsg = _T("物料未建檔", "")
            frmMsg.ShowMsg(lsMsg, "", False)
            Exit Sub
        End If

        If frmSelect.PickRST(loRS, _T("物料編號|名稱|單位|備註", ""), _T("請選擇要作入庫轉換的採購物料", ""), False, 0) = False Then
            Exit Sub
        End If
        ' The PickDscp value is stored as-is and later matched against MatList.MatName to find its
        ' unit.
        lsNewCname = frmSelect.PickDscp

        ' The query runs again, so the second picker gets a fresh recordset.
        loRS = goFC.Execute(lsSQL, 0)
        If frmSelect.PickRST(loRS, _T("物料編號|名稱|單位|備註", ""), _T("請選擇要入庫時要轉換的盤點物料", ""), False, 0) = False Then
            Exit Sub
        End If
        lsNewCno = frmSelect.PickDscp

        If frmANumKey.ShowInput2(lsREMARK, _T("請輸入轉換數量", ""), "") = False Then
            Exit Sub
        End If

        loCODE.CodeType = "BOMC"
        loCODE.Code = lsNewCno
        loCODE.Dscp = lsNewCname
        loCODE.Remark = lsREMARK

        ' If the insert fails, nothing is added to the grid.
        If loCODE.AddNew(goFC) = False Then
            Exit Sub
        End If

        ' The new row uses the same six-cell layout as the load in initForm, with the unit cells
        ' empty until the lookups below fill them.
        fgBOMC.AddItem(loCODE.RNo & vbTab & loCODE.Dscp & vbTab & vbTab & loCODE.Remark & vbTab & vbTab & loCODE.Code)
        liRow = fgBOMC.Rows - 1
        fgBOMC.Row = liRow
        fgBOMC.TopRow = fgBOMC.Rows - 1

        ' These are the same two unit lookups as in initForm, done only for the new row.
        lsID = fgBOMC.Item(liRow, 1)
        vSQL = "Select * From MatList Where MatName = " & QuotStr(lsID, False)
        loRS2 = goFC.Execute(vSQL, 0)
        If loRS2.EOF = False Then
            fgBOMC.Item(liRow, 2) = loRS2.Value("MatUnit") & ""
        End If
        lsID = fgBOMC.Item(liRow, 5)
        vSQL = "Select * From MatList Where MatName = " & QuotStr(lsID, False)
        loRS2 = goFC.Execute(vSQL, 0)
        If loRS2.EOF = False Then
            fgBOMC.Item(liRow, 4) = loRS2.Value("MatUnit") & ""
        End If

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("cmdBOMCadd_Click")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Uses the same bottom-up delete, count message and selection restore as cmdSuppDel, applied
    ''' to the BOMC rows in xxCode.
    ''' </summary>
    Private Sub cmdBOMCdel_Click(sender As Object, e As EventArgs) Handles cmdBOMCdel.Click
        On Error GoTo Error_Handler

        Dim liRow, liCount, liIdx As Integer
        Dim lsID As String = ""
        Dim lsMsg As String = ""

        If fgBOMC.Row < 1 Then
            GoTo Exit_Sub
        End If
        liRow = fgBOMC.Row

        lsMsg = ""
        lsMsg = lsMsg & _T("確定要刪除選取資料嗎?", "")
        If frmSure.ShowMsg(lsMsg, "", True) = False Then
            GoTo Exit_Sub
        End If

        lsID = ""
        liCount = 0
        For liIdx = fgBOMC.Rows - 1 To 1 Step -1
            If fgBOMC.IsSelected(liIdx) = True Then
                lsID = fgBOMC.Item(liIdx, 0)
                If lsID <> "" Then
                    vSQL = "Delete From xxcode Where RNo = " & lsID
                    goFC.Execute(vSQL, 0)
                End If
                fgBOMC.RemoveItem(liIdx)
                liCount = liCount + 1
            End If
        Next

        lsMsg = _T("共刪除資料筆數:", "") & liCount
        Call DisplblMsg(lblMsg, lsMsg, 0)

        fgBOMC.Row = 0
        If liRow <= fgBOMC.Rows - 1 Then
            fgBOMC.Row = liRow

        Else
            liRow = fgBOMC.Rows - 1
            fgBOMC.Row = liRow

        End If

Exit_Sub:
        On Error Resume Next
        fgBOMC.Focus()
        Exit Sub
Error_Handler:
        Call ErrorProc("cmdBOMCdel_Click")
        GoTo Exit_Sub
        Resume Next
    End Sub

    ''' <summary>
    ''' Only column 3, the quantity, can be edited; editing the names and units in the other columns
    ''' is cancelled before an editor opens. To change a conversion's materials, the row must be
    ''' deleted and added again.
    ''' </summary>
    Private Sub fgBOMC_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgBOMC.BeforeEdit
        On Error GoTo Error_Handler

        Select Case e.Col
            Case 3
            Case Else
                e.Cancel = True
        End Select


Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("fgBOMC_BeforeEdit")
        GoTo Exit_Sub
        Resume Next
    End Sub

    Private Sub fgBOMC_Click(sender As Object, e As EventArgs) Handles fgBOMC.Click

    End Sub

    Private Sub fgBOMC_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgBOMC.ValidateEdit

        On Error GoTo Error_Handler
        Dim liCol As Integer
        Dim lsValue As String
        Dim lsMsg As String = ""
        Dim lsId, lsSQL As String

        liCol = e.Col
        lsValue = fgBOMC.EditText
        lsId = fgBOMC.Item(e.Row, 0)

        Select Case liCol
            Case 0
            Case 1
                lsSQL = "update xxCode set Dscp =  " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " Where Rno =  " & lsId
                Call goFC.Execute(lsSQL, 0)
            ' The quantity must be numeric before it is saved into Remark, so "2.5" is accepted,
            ' while "2 kg" is refused with a message and the edit is cancelled.
            Case 3
                If IsNumeric(lsValue) = False Then
                    lsMsg = _T("請輸入數字", "")
                    frmMsg.ShowMsg(lsMsg, "", False)
                    e.Cancel = True
                Else
                    lsSQL = "update xxCode set Remark =  " & QuotStr(lsValue, False)
                    lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                    lsSQL = lsSQL & " Where Rno =  " & lsId
                    Call goFC.Execute(lsSQL, 0)
                End If
            Case 5
                lsSQL = "update xxCode set Code =  " & QuotStr(lsValue, False)
                lsSQL = lsSQL & " , updDate  =  " & goFC.GetDateString
                lsSQL = lsSQL & " Where Rno =  " & lsId
                Call goFC.Execute(lsSQL, 0)

        End Select

Exit_Sub:
        On Error Resume Next
        Exit Sub
Error_Handler:
        Call ErrorProc("fgBOMC_ValidateEdit")
        GoTo Exit_Sub
        Resume Next
    End Sub

    Private Sub fgMat_Click(sender As Object, e As EventArgs) Handles fgMat.Click

    End Sub
End Class
