<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmAP110
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fmAP110))
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblProgID = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.TabPage = New C1.Win.C1Command.C1DockingTab()
        Me.pag1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.cmdDelMattype = New System.Windows.Forms.Button()
        Me.cmdAddMattype = New System.Windows.Forms.Button()
        Me.fgList = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.pag2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.fgMat = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.cmdAddMatItem = New System.Windows.Forms.Button()
        Me.cmdDelMatItem = New System.Windows.Forms.Button()
        Me.pag3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.cmdSuppDel = New System.Windows.Forms.Button()
        Me.cmdSuppAdd = New System.Windows.Forms.Button()
        Me.fgSuppID = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.pag4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.cmdBOMCdel = New System.Windows.Forms.Button()
        Me.cmdBOMCadd = New System.Windows.Forms.Button()
        Me.fgBOMC = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.C1SizerLight1 = New C1.Win.C1Sizer.C1SizerLight(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBottom.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.TabPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage.SuspendLayout()
        Me.pag1.SuspendLayout()
        CType(Me.fgList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pag2.SuspendLayout()
        CType(Me.fgMat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pag3.SuspendLayout()
        CType(Me.fgSuppID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pag4.SuspendLayout()
        CType(Me.fgBOMC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SizerLight1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.lblMsg)
        Me.pnlBottom.Controls.Add(Me.lblMode)
        Me.pnlBottom.Controls.Add(Me.cmdExit)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 657)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1016, 41)
        Me.pnlBottom.TabIndex = 1
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg.Font = New System.Drawing.Font("新細明體", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(207, 2)
        Me.lblMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(587, 35)
        Me.lblMsg.TabIndex = 12
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMode
        '
        Me.lblMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblMode.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.Location = New System.Drawing.Point(3, 8)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(146, 26)
        Me.lblMode.TabIndex = 11
        Me.lblMode.Text = "lblMode"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(903, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(108, 35)
        Me.cmdExit.TabIndex = 10
        Me.cmdExit.Text = "結束"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.lblDate)
        Me.pnlTop.Controls.Add(Me.lblProgID)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1016, 40)
        Me.pnlTop.TabIndex = 2
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDate.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(864, 9)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(146, 26)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "2014-09-11"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgID
        '
        Me.lblProgID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblProgID.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgID.Location = New System.Drawing.Point(12, 9)
        Me.lblProgID.Name = "lblProgID"
        Me.lblProgID.Size = New System.Drawing.Size(110, 26)
        Me.lblProgID.TabIndex = 1
        Me.lblProgID.Text = "AP110"
        Me.lblProgID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Font = New System.Drawing.Font("新細明體", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(362, 2)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(291, 35)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "物料建檔維護作業"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.TabPage)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 40)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1016, 658)
        Me.pnlMain.TabIndex = 3
        '
        'TabPage
        '
        Me.TabPage.Controls.Add(Me.pag1)
        Me.TabPage.Controls.Add(Me.pag2)
        Me.TabPage.Controls.Add(Me.pag3)
        Me.TabPage.Controls.Add(Me.pag4)
        Me.TabPage.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage.ItemSize = New System.Drawing.Size(120, 36)
        Me.TabPage.Location = New System.Drawing.Point(3, 3)
        Me.TabPage.Name = "TabPage"
        Me.TabPage.Size = New System.Drawing.Size(1010, 654)
        Me.TabPage.TabIndex = 2
        Me.TabPage.TabsSpacing = 1
        Me.TabPage.TabStyle = CType(4, C1.Win.C1Command.TabStyleEnum)
        Me.TabPage.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'pag1
        '
        Me.pag1.CaptionText = "TabPage1"
        Me.pag1.Controls.Add(Me.cmdDelMattype)
        Me.pag1.Controls.Add(Me.cmdAddMattype)
        Me.pag1.Controls.Add(Me.fgList)
        Me.pag1.Location = New System.Drawing.Point(1, 39)
        Me.pag1.Name = "pag1"
        Me.pag1.Size = New System.Drawing.Size(1008, 614)
        Me.pag1.TabIndex = 0
        Me.pag1.Text = "物料類別"
        '
        'cmdDelMattype
        '
        Me.cmdDelMattype.Location = New System.Drawing.Point(837, 330)
        Me.cmdDelMattype.Name = "cmdDelMattype"
        Me.cmdDelMattype.Size = New System.Drawing.Size(116, 53)
        Me.cmdDelMattype.TabIndex = 35
        Me.cmdDelMattype.Text = "&D刪除類別"
        Me.cmdDelMattype.UseVisualStyleBackColor = True
        '
        'cmdAddMattype
        '
        Me.cmdAddMattype.Location = New System.Drawing.Point(837, 229)
        Me.cmdAddMattype.Name = "cmdAddMattype"
        Me.cmdAddMattype.Size = New System.Drawing.Size(116, 53)
        Me.cmdAddMattype.TabIndex = 34
        Me.cmdAddMattype.Text = "&A新增類別"
        Me.cmdAddMattype.UseVisualStyleBackColor = True
        '
        'fgList
        '
        Me.fgList.ColumnInfo = "10,0,0,0,0,145,Columns:"
        Me.fgList.ExtendLastCol = True
        Me.fgList.FixedCols = 0
        Me.fgList.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgList.Location = New System.Drawing.Point(8, 16)
        Me.fgList.Name = "fgList"
        Me.fgList.NodeClosedPicture = Nothing
        Me.fgList.NodeOpenPicture = Nothing
        Me.fgList.OutlineCol = -1
        Me.fgList.RowHeightMin = 30
        Me.fgList.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.ByRow
        Me.fgList.Size = New System.Drawing.Size(756, 533)
        Me.fgList.StyleInfo = resources.GetString("fgList.StyleInfo")
        Me.fgList.TabIndex = 21
        Me.fgList.TreeColor = System.Drawing.Color.DarkGray
        Me.fgList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'pag2
        '
        Me.pag2.CaptionText = "TabPage2"
        Me.pag2.Controls.Add(Me.fgMat)
        Me.pag2.Controls.Add(Me.cmdAddMatItem)
        Me.pag2.Controls.Add(Me.cmdDelMatItem)
        Me.pag2.Location = New System.Drawing.Point(1, 39)
        Me.pag2.Name = "pag2"
        Me.pag2.Size = New System.Drawing.Size(1008, 614)
        Me.pag2.TabIndex = 1
        Me.pag2.Text = "物料項目"
        '
        'fgMat
        '
        Me.fgMat.ColumnInfo = "10,0,0,0,0,145,Columns:"
        Me.fgMat.ExtendLastCol = True
        Me.fgMat.FixedCols = 0
        Me.fgMat.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgMat.Location = New System.Drawing.Point(6, 6)
        Me.fgMat.Name = "fgMat"
        Me.fgMat.NodeClosedPicture = Nothing
        Me.fgMat.NodeOpenPicture = Nothing
        Me.fgMat.OutlineCol = -1
        Me.fgMat.RowHeightMin = 30
        Me.fgMat.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.ListBox
        Me.fgMat.Size = New System.Drawing.Size(987, 509)
        Me.fgMat.StyleInfo = resources.GetString("fgMat.StyleInfo")
        Me.fgMat.TabIndex = 44
        Me.fgMat.TreeColor = System.Drawing.Color.DarkGray
        Me.fgMat.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'cmdAddMatItem
        '
        Me.cmdAddMatItem.Location = New System.Drawing.Point(727, 524)
        Me.cmdAddMatItem.Name = "cmdAddMatItem"
        Me.cmdAddMatItem.Size = New System.Drawing.Size(97, 43)
        Me.cmdAddMatItem.TabIndex = 42
        Me.cmdAddMatItem.Text = "&A 新增"
        Me.cmdAddMatItem.UseVisualStyleBackColor = True
        '
        'cmdDelMatItem
        '
        Me.cmdDelMatItem.Location = New System.Drawing.Point(842, 524)
        Me.cmdDelMatItem.Name = "cmdDelMatItem"
        Me.cmdDelMatItem.Size = New System.Drawing.Size(97, 43)
        Me.cmdDelMatItem.TabIndex = 43
        Me.cmdDelMatItem.Text = "&D 刪除"
        Me.cmdDelMatItem.UseVisualStyleBackColor = True
        '
        'pag3
        '
        Me.pag3.CaptionText = "TabPage3"
        Me.pag3.Controls.Add(Me.cmdSuppDel)
        Me.pag3.Controls.Add(Me.cmdSuppAdd)
        Me.pag3.Controls.Add(Me.fgSuppID)
        Me.pag3.Location = New System.Drawing.Point(1, 39)
        Me.pag3.Name = "pag3"
        Me.pag3.Size = New System.Drawing.Size(1008, 614)
        Me.pag3.TabIndex = 2
        Me.pag3.Text = "廠商建檔"
        '
        'cmdSuppDel
        '
        Me.cmdSuppDel.Location = New System.Drawing.Point(812, 325)
        Me.cmdSuppDel.Name = "cmdSuppDel"
        Me.cmdSuppDel.Size = New System.Drawing.Size(116, 53)
        Me.cmdSuppDel.TabIndex = 38
        Me.cmdSuppDel.Text = "&D 刪除"
        Me.cmdSuppDel.UseVisualStyleBackColor = True
        '
        'cmdSuppAdd
        '
        Me.cmdSuppAdd.Location = New System.Drawing.Point(812, 234)
        Me.cmdSuppAdd.Name = "cmdSuppAdd"
        Me.cmdSuppAdd.Size = New System.Drawing.Size(116, 53)
        Me.cmdSuppAdd.TabIndex = 37
        Me.cmdSuppAdd.Text = "&A 新增"
        Me.cmdSuppAdd.UseVisualStyleBackColor = True
        '
        'fgSuppID
        '
        Me.fgSuppID.ColumnInfo = "10,0,0,0,0,145,Columns:"
        Me.fgSuppID.ExtendLastCol = True
        Me.fgSuppID.FixedCols = 0
        Me.fgSuppID.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgSuppID.Location = New System.Drawing.Point(6, 6)
        Me.fgSuppID.Name = "fgSuppID"
        Me.fgSuppID.NodeClosedPicture = Nothing
        Me.fgSuppID.NodeOpenPicture = Nothing
        Me.fgSuppID.OutlineCol = -1
        Me.fgSuppID.RowHeightMin = 30
        Me.fgSuppID.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.ListBox
        Me.fgSuppID.Size = New System.Drawing.Size(765, 562)
        Me.fgSuppID.StyleInfo = resources.GetString("fgSuppID.StyleInfo")
        Me.fgSuppID.TabIndex = 36
        Me.fgSuppID.TreeColor = System.Drawing.Color.DarkGray
        Me.fgSuppID.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'pag4
        '
        Me.pag4.CaptionText = "TabPage4"
        Me.pag4.Controls.Add(Me.cmdBOMCdel)
        Me.pag4.Controls.Add(Me.cmdBOMCadd)
        Me.pag4.Controls.Add(Me.fgBOMC)
        Me.pag4.Location = New System.Drawing.Point(1, 39)
        Me.pag4.Name = "pag4"
        Me.pag4.Size = New System.Drawing.Size(1008, 614)
        Me.pag4.TabIndex = 3
        Me.pag4.Text = "入庫轉換"
        '
        'cmdBOMCdel
        '
        Me.cmdBOMCdel.Location = New System.Drawing.Point(806, 323)
        Me.cmdBOMCdel.Name = "cmdBOMCdel"
        Me.cmdBOMCdel.Size = New System.Drawing.Size(116, 53)
        Me.cmdBOMCdel.TabIndex = 41
        Me.cmdBOMCdel.Text = "&D 刪除"
        Me.cmdBOMCdel.UseVisualStyleBackColor = True
        '
        'cmdBOMCadd
        '
        Me.cmdBOMCadd.Location = New System.Drawing.Point(806, 232)
        Me.cmdBOMCadd.Name = "cmdBOMCadd"
        Me.cmdBOMCadd.Size = New System.Drawing.Size(116, 53)
        Me.cmdBOMCadd.TabIndex = 40
        Me.cmdBOMCadd.Text = "&A 新增"
        Me.cmdBOMCadd.UseVisualStyleBackColor = True
        '
        'fgBOMC
        '
        Me.fgBOMC.ColumnInfo = "10,0,0,0,0,145,Columns:"
        Me.fgBOMC.ExtendLastCol = True
        Me.fgBOMC.FixedCols = 0
        Me.fgBOMC.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgBOMC.Location = New System.Drawing.Point(5, 5)
        Me.fgBOMC.Name = "fgBOMC"
        Me.fgBOMC.NodeClosedPicture = Nothing
        Me.fgBOMC.NodeOpenPicture = Nothing
        Me.fgBOMC.OutlineCol = -1
        Me.fgBOMC.RowHeightMin = 30
        Me.fgBOMC.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.ListBox
        Me.fgBOMC.Size = New System.Drawing.Size(766, 564)
        Me.fgBOMC.StyleInfo = resources.GetString("fgBOMC.StyleInfo")
        Me.fgBOMC.TabIndex = 39
        Me.fgBOMC.TreeColor = System.Drawing.Color.DarkGray
        Me.fgBOMC.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'C1SizerLight1
        '
        Me.C1SizerLight1.ResizeFonts = False
        Me.C1SizerLight1.SetAutoResize(Me, True)
        '
        'Timer1
        '
        '
        'fmAP110
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1016, 698)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "fmAP110"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fmAP110"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        CType(Me.TabPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage.ResumeLayout(False)
        Me.pag1.ResumeLayout(False)
        CType(Me.fgList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pag2.ResumeLayout(False)
        CType(Me.fgMat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pag3.ResumeLayout(False)
        CType(Me.fgSuppID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pag4.ResumeLayout(False)
        CType(Me.fgBOMC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SizerLight1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents C1SizerLight1 As C1.Win.C1Sizer.C1SizerLight
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblProgID As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TabPage As C1.Win.C1Command.C1DockingTab
    Friend WithEvents pag1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents fgList As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents pag2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents cmdDelMattype As System.Windows.Forms.Button
    Friend WithEvents cmdAddMattype As System.Windows.Forms.Button
    Friend WithEvents fgMat As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents cmdAddMatItem As System.Windows.Forms.Button
    Friend WithEvents cmdDelMatItem As System.Windows.Forms.Button
    Friend WithEvents pag3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents cmdSuppDel As System.Windows.Forms.Button
    Friend WithEvents cmdSuppAdd As System.Windows.Forms.Button
    Friend WithEvents fgSuppID As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents pag4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents cmdBOMCdel As System.Windows.Forms.Button
    Friend WithEvents cmdBOMCadd As System.Windows.Forms.Button
    Friend WithEvents fgBOMC As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

End Class
