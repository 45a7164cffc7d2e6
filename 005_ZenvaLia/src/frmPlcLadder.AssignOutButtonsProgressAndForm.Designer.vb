Partial Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlcLadder))
        Dim Cell_IntergerCell1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim Cell_IntergerCell2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(34, 1).Value = "1"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(35, 1).Value = "2"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(36, 1).Value = "3"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(37, 1).Value = "4"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(38, 1).Value = "5"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(39, 1).Value = "6"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(40, 0).BackColor = System.Drawing.Color.Cyan
        CType(Cell_IntergerCell1, FarPoint.Win.Spread.CellType.EditBaseCellType).TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(40, 0).CellType = Cell_IntergerCell1
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(40, 0).RowSpan = 24
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(40, 1).Value = "1"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(41, 1).Value = "2"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(42, 1).Value = "3"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(43, 1).Value = "4"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(44, 1).Value = "5"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(45, 1).Value = "6"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(46, 1).Value = "7"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(47, 1).Value = "8"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(48, 1).Value = "9"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(49, 1).Value = "10"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(50, 1).Value = "11"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(51, 1).Value = "12"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(52, 1).Value = "13"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(53, 1).Value = "14"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(54, 1).Value = "15"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(55, 1).Value = "16"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(56, 1).Value = "17"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(57, 1).Value = "18"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(58, 1).Value = "19"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(59, 1).Value = "20"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(60, 1).Value = "21"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(61, 1).Value = "22"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(62, 1).Value = "23"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(63, 1).Value = "24"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(64, 0).BackColor = System.Drawing.Color.Cyan
        CType(Cell_IntergerCell2, FarPoint.Win.Spread.CellType.EditBaseCellType).TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(64, 0).CellType = Cell_IntergerCell2
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(64, 0).RowSpan = 3
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(64, 1).Value = "1"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(65, 1).Value = "2"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(66, 1).Value = "3"
        Me.FpSpread_SheetOUT.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_SheetOUT.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetOUT.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_SheetOUT.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_SheetOUT.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetOUT.RowHeader.DefaultStyle.Border = LineBorder1
        Me.FpSpread_SheetOUT.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_SheetOUT.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_SheetOUT.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUT.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_SheetOUT.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_SheetOUT.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetOUT.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetOUT.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetOUT.Rows.Default.Resizable = False
        Me.FpSpread_SheetOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(346, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(214, 12)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "割当元 外部I/O"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonDown2
        '
        Me.ButtonDown2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDown2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonDown2.Location = New System.Drawing.Point(111, 434)
        Me.ButtonDown2.Name = "ButtonDown2"
        Me.ButtonDown2.Size = New System.Drawing.Size(69, 58)
        Me.ButtonDown2.TabIndex = 22
        Me.ButtonDown2.Text = "下入替"
        Me.ButtonDown2.UseVisualStyleBackColor = True
        '
        'ButtonUp2
        '
        Me.ButtonUp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonUp2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonUp2.Location = New System.Drawing.Point(36, 434)
        Me.ButtonUp2.Name = "ButtonUp2"
        Me.ButtonUp2.Size = New System.Drawing.Size(69, 58)
        Me.ButtonUp2.TabIndex = 21
        Me.ButtonUp2.Text = "上入替"
        Me.ButtonUp2.UseVisualStyleBackColor = True
        '
        'ButtonToOut2
        '
        Me.ButtonToOut2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonToOut2.Location = New System.Drawing.Point(258, 173)
        Me.ButtonToOut2.Name = "ButtonToOut2"
        Me.ButtonToOut2.Size = New System.Drawing.Size(82, 58)
        Me.ButtonToOut2.TabIndex = 19
        Me.ButtonToOut2.Text = "解除 >>"
        Me.ButtonToOut2.UseVisualStyleBackColor = True
        '
        'ButtonToIn2
        '
        Me.ButtonToIn2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonToIn2.Location = New System.Drawing.Point(258, 98)
        Me.ButtonToIn2.Name = "ButtonToIn2"
        Me.ButtonToIn2.Size = New System.Drawing.Size(82, 58)
        Me.ButtonToIn2.TabIndex = 18
        Me.ButtonToIn2.Text = "<< 割当"
        Me.ButtonToIn2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(214, 12)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "割当先　内部I/O"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(673, 542)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(88, 1)
        Me.OK_Button.TabIndex = 17
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Visible = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnCancel, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 571)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(781, 24)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblProgressMsg2)
        Me.Panel2.Controls.Add(Me.lblProgressMsg1)
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(286, 19)
        Me.Panel2.TabIndex = 49
        '
        'lblProgressMsg2
        '
        Me.lblProgressMsg2.Location = New System.Drawing.Point(120, 3)
        Me.lblProgressMsg2.Name = "lblProgressMsg2"
        Me.lblProgressMsg2.Size = New System.Drawing.Size(162, 11)
        Me.lblProgressMsg2.TabIndex = 0
        Me.lblProgressMsg2.Text = "データ処理中..."
        '
        'lblProgressMsg1
        '
        Me.lblProgressMsg1.Location = New System.Drawing.Point(120, 3)
        Me.lblProgressMsg1.Name = "lblProgressMsg1"
        Me.lblProgressMsg1.Size = New System.Drawing.Size(149, 11)
        Me.lblProgressMsg1.TabIndex = 1
        Me.lblProgressMsg1.Text = "通信中..."
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(9, 3)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(106, 13)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 0
        Me.ProgressBar1.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(684, 1)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(1)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 22)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "n閉じる"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOK.Location = New System.Drawing.Point(582, 2)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(1)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.TabStop = False
        Me.btnOK.Text = "nOK"
        '
        'TimerMoni
        '
        Me.TimerMoni.Interval = 50
        '
        'LadderImageList
        '
        Me.LadderImageList.ImageStream = CType(resources.GetObject("LadderImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LadderImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.LadderImageList.Images.SetKeyName(0, "line1-off.gif")
        Me.LadderImageList.Images.SetKeyName(1, "line1-on.gif")
        Me.LadderImageList.Images.SetKeyName(2, "line2-off.gif")
        Me.LadderImageList.Images.SetKeyName(3, "line2-on.gif")
        Me.LadderImageList.Images.SetKeyName(4, "line3-off.gif")
        Me.LadderImageList.Images.SetKeyName(5, "line3-on.gif")
        Me.LadderImageList.Images.SetKeyName(6, "line4-off.gif")
        Me.LadderImageList.Images.SetKeyName(7, "line4-on.gif")
        Me.LadderImageList.Images.SetKeyName(8, "a-contact-off.gif")
        Me.LadderImageList.Images.SetKeyName(9, "a-contact-on.gif")
        Me.LadderImageList.Images.SetKeyName(10, "b-contact-off.gif")
        Me.LadderImageList.Images.SetKeyName(11, "b-contact-on.gif")
        Me.LadderImageList.Images.SetKeyName(12, "coil-off.gif")
        Me.LadderImageList.Images.SetKeyName(13, "coil-on.gif")
        Me.LadderImageList.Images.SetKeyName(14, "timer-off.gif")
        Me.LadderImageList.Images.SetKeyName(15, "timer-on.gif")
        Me.LadderImageList.Images.SetKeyName(16, "start.gif")
        Me.LadderImageList.Images.SetKeyName(17, "end.gif")
        Me.LadderImageList.Images.SetKeyName(18, "v-line-off.gif")
        Me.LadderImageList.Images.SetKeyName(19, "v-line-on.gif")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(90, 18)
        Me.TabControl1.Location = New System.Drawing.Point(-90, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(290, 208)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Red
        Me.TabPage2.ForeColor = System.Drawing.Color.White
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(282, 182)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "割付済入力"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Size = New System.Drawing.Size(282, 182)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "外部I/O入力"
        '
        'frmPlcLadder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(781, 598)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(16, 450)
        Me.Name = "frmPlcLadder"
        Me.Text = "PLCラダー＆I/O割付"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControlTop1.ResumeLayout(False)
        Me.LadderTab.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.FpSpreadLadder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetLadder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TabControlTop2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.FpSpreadAssignedInp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_AssignedInp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.FpSpreadExtIoInp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_ExtIoInp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.FpSpreadIntIoInp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_IntIoInp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.FpSpreadAssignedOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_AssignedOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        CType(Me.FpSpreadExtIoOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_ExtIoOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.FpSpreadIntIoOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_IntIoOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.CommentTab.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TabControlComment.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        CType(Me.FpSpreadCmtExtInp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_CmtExtInp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        CType(Me.FpSpreadCmtExtOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_CmtExtOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.FpSpreadCmtIntInp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_CmtIntInp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadCmtIntOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_CmtIntOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IoAssignTab.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControlAssign.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        CType(Me.FpSpreadSheetINIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetINIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadSheetIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        CType(Me.FpSpreadSheetOUTIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetOUTIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadSheetOUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetOUT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
