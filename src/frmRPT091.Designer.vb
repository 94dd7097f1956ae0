<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRPT091
    Inherits BraleVio.frmBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRPT091))
        Me.iedTradeCd = New ISJ.Win.Controls.EditEx
        Me.lblTradeNm = New ISJ.Win.Controls.LabelEx
        Me.btnTradeCd = New System.Windows.Forms.Button
        Me.idaOutOrdDtTo = New ISJ.Win.Controls.DateEx
        Me.lblOrdDtFrom = New ISJ.Win.Controls.LabelEx
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlRunButton = New System.Windows.Forms.Panel
        Me.btnExcelOutput = New System.Windows.Forms.Button
        Me.idaOutOrdDtFrom = New ISJ.Win.Controls.DateEx
        Me.lblOutOrdDt = New ISJ.Win.Controls.LabelEx
        Me.grpOutCond = New System.Windows.Forms.GroupBox
        Me.lblOutOrdNo = New ISJ.Win.Controls.LabelEx
        Me.lblStaffCd = New ISJ.Win.Controls.LabelEx
        Me.lblStaffNm = New ISJ.Win.Controls.LabelEx
        Me.iedStaffCd = New ISJ.Win.Controls.EditEx
        Me.btnStaffCd = New System.Windows.Forms.Button
        CType(Me.iedTradeCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.idaOutOrdDtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRunButton.SuspendLayout()
        CType(Me.idaOutOrdDtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOutCond.SuspendLayout()
        CType(Me.iedStaffCd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iedTradeCd
        '
        Me.iedTradeCd.AllowSpace = GrapeCity.Win.Input.AllowSpace.Disable
        Me.iedTradeCd.AutoPad = True
        Me.iedTradeCd.Format = "A9"
        Me.iedTradeCd.HighlightText = True
        Me.iedTradeCd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedTradeCd.LengthAsByte = True
        Me.iedTradeCd.Location = New System.Drawing.Point(112, 144)
        Me.iedTradeCd.MaxLength = 10
        Me.iedTradeCd.Name = "iedTradeCd"
        Me.iedTradeCd.PadString = "0"c
        Me.iedTradeCd.Size = New System.Drawing.Size(72, 20)
        Me.iedTradeCd.TabIndex = 8
        Me.iedTradeCd.Tag = "TRADE_CD"
        Me.iedTradeCd.Text = "XXXXXXXXXX"
        Me.iedTradeCd.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedTradeCd.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'lblTradeNm
        '
        Me.lblTradeNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTradeNm.Location = New System.Drawing.Point(192, 144)
        Me.lblTradeNm.Name = "lblTradeNm"
        Me.lblTradeNm.Size = New System.Drawing.Size(368, 20)
        Me.lblTradeNm.TabIndex = 9
        Me.lblTradeNm.Tag = "TRADE_CD"
        Me.lblTradeNm.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.lblTradeNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTradeNm.UseMnemonic = False
        '
        'btnTradeCd
        '
        Me.btnTradeCd.BackColor = System.Drawing.Color.Green
        Me.btnTradeCd.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnTradeCd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnTradeCd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTradeCd.ForeColor = System.Drawing.Color.White
        Me.btnTradeCd.Location = New System.Drawing.Point(27, 142)
        Me.btnTradeCd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTradeCd.Name = "btnTradeCd"
        Me.btnTradeCd.Size = New System.Drawing.Size(84, 24)
        Me.btnTradeCd.TabIndex = 7
        Me.btnTradeCd.Tag = "1"
        Me.btnTradeCd.Text = "仕入先"
        Me.btnTradeCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTradeCd.UseVisualStyleBackColor = False
        '
        'idaOutOrdDtTo
        '
        Me.idaOutOrdDtTo.DisplayFormat = New GrapeCity.Win.Input.DateDisplayFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDtTo.Format = New GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDtTo.HighlightText = GrapeCity.Win.Input.HighlightText.All
        Me.idaOutOrdDtTo.Location = New System.Drawing.Point(232, 48)
        Me.idaOutOrdDtTo.Name = "idaOutOrdDtTo"
        Me.idaOutOrdDtTo.Size = New System.Drawing.Size(88, 20)
        Me.idaOutOrdDtTo.TabIndex = 3
        Me.idaOutOrdDtTo.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.idaOutOrdDtTo.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.idaOutOrdDtTo.Value = New GrapeCity.Win.Input.DateTimeEx(New Date(2006, 5, 15, 13, 31, 20, 687))
        '
        'lblOrdDtFrom
        '
        Me.lblOrdDtFrom.AutoSize = True
        Me.lblOrdDtFrom.Location = New System.Drawing.Point(208, 52)
        Me.lblOrdDtFrom.Name = "lblOrdDtFrom"
        Me.lblOrdDtFrom.Size = New System.Drawing.Size(17, 12)
        Me.lblOrdDtFrom.TabIndex = 2
        Me.lblOrdDtFrom.Text = "～"
        Me.lblOrdDtFrom.UseMnemonic = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Navy
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(512, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Tag = "3"
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'pnlRunButton
        '
        Me.pnlRunButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRunButton.BackColor = System.Drawing.Color.Navy
        Me.pnlRunButton.Controls.Add(Me.btnClose)
        Me.pnlRunButton.Controls.Add(Me.btnExcelOutput)
        Me.pnlRunButton.Location = New System.Drawing.Point(0, 240)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(600, 24)
        Me.pnlRunButton.TabIndex = 1
        Me.pnlRunButton.Tag = "3"
        '
        'btnExcelOutput
        '
        Me.btnExcelOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcelOutput.BackColor = System.Drawing.Color.Navy
        Me.btnExcelOutput.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnExcelOutput.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnExcelOutput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExcelOutput.ForeColor = System.Drawing.Color.White
        Me.btnExcelOutput.Location = New System.Drawing.Point(0, 0)
        Me.btnExcelOutput.Margin = New System.Windows.Forms.Padding(0)
        Me.btnExcelOutput.Name = "btnExcelOutput"
        Me.btnExcelOutput.Size = New System.Drawing.Size(80, 24)
        Me.btnExcelOutput.TabIndex = 0
        Me.btnExcelOutput.Tag = "3"
        Me.btnExcelOutput.Text = "Excel出力"
        Me.btnExcelOutput.UseVisualStyleBackColor = False
        '
        'idaOutOrdDtFrom
        '
        Me.idaOutOrdDtFrom.DisplayFormat = New GrapeCity.Win.Input.DateDisplayFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDtFrom.Format = New GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDtFrom.HighlightText = GrapeCity.Win.Input.HighlightText.All
        Me.idaOutOrdDtFrom.Location = New System.Drawing.Point(112, 48)
        Me.idaOutOrdDtFrom.Name = "idaOutOrdDtFrom"
        Me.idaOutOrdDtFrom.Size = New System.Drawing.Size(88, 20)
        Me.idaOutOrdDtFrom.TabIndex = 1
        Me.idaOutOrdDtFrom.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.idaOutOrdDtFrom.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.idaOutOrdDtFrom.Value = New GrapeCity.Win.Input.DateTimeEx(New Date(2006, 5, 15, 13, 31, 20, 687))
        '
        'lblOutOrdDt
        '
        Me.lblOutOrdDt.AutoSize = True
        Me.lblOutOrdDt.Location = New System.Drawing.Point(32, 52)
        Me.lblOutOrdDt.Name = "lblOutOrdDt"
        Me.lblOutOrdDt.Size = New System.Drawing.Size(41, 12)
        Me.lblOutOrdDt.TabIndex = 0
        Me.lblOutOrdDt.Text = "発注日"
        '
        'grpOutCond
        '
        Me.grpOutCond.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutCond.Controls.Add(Me.lblOutOrdNo)
        Me.grpOutCond.Controls.Add(Me.lblStaffCd)
        Me.grpOutCond.Controls.Add(Me.lblStaffNm)
        Me.grpOutCond.Controls.Add(Me.iedStaffCd)
        Me.grpOutCond.Controls.Add(Me.iedTradeCd)
        Me.grpOutCond.Controls.Add(Me.lblTradeNm)
        Me.grpOutCond.Controls.Add(Me.idaOutOrdDtTo)
        Me.grpOutCond.Controls.Add(Me.lblOrdDtFrom)
        Me.grpOutCond.Controls.Add(Me.idaOutOrdDtFrom)
        Me.grpOutCond.Controls.Add(Me.lblOutOrdDt)
        Me.grpOutCond.Controls.Add(Me.btnStaffCd)
        Me.grpOutCond.Controls.Add(Me.btnTradeCd)
        Me.grpOutCond.Location = New System.Drawing.Point(8, 8)
        Me.grpOutCond.Name = "grpOutCond"
        Me.grpOutCond.Size = New System.Drawing.Size(576, 224)
        Me.grpOutCond.TabIndex = 0
        Me.grpOutCond.TabStop = False
        Me.grpOutCond.Text = "出力条件"
        '
        'lblOutOrdNo
        '
        Me.lblOutOrdNo.AutoSize = True
        Me.lblOutOrdNo.Location = New System.Drawing.Point(384, 48)
        Me.lblOutOrdNo.Name = "lblOutOrdNo"
        Me.lblOutOrdNo.Size = New System.Drawing.Size(41, 12)
        Me.lblOutOrdNo.TabIndex = 99
        Me.lblOutOrdNo.Text = "発注No"
        Me.lblOutOrdNo.Visible = False
        '
        'lblStaffCd
        '
        Me.lblStaffCd.AutoSize = True
        Me.lblStaffCd.Location = New System.Drawing.Point(384, 24)
        Me.lblStaffCd.Name = "lblStaffCd"
        Me.lblStaffCd.Size = New System.Drawing.Size(53, 12)
        Me.lblStaffCd.TabIndex = 99
        Me.lblStaffCd.Text = "発注担当"
        Me.lblStaffCd.Visible = False
        '
        'lblStaffNm
        '
        Me.lblStaffNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStaffNm.Location = New System.Drawing.Point(192, 96)
        Me.lblStaffNm.Name = "lblStaffNm"
        Me.lblStaffNm.Size = New System.Drawing.Size(144, 20)
        Me.lblStaffNm.TabIndex = 6
        Me.lblStaffNm.Tag = "USER_CD"
        Me.lblStaffNm.Text = "ああああああああああ"
        Me.lblStaffNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStaffNm.UseMnemonic = False
        '
        'iedStaffCd
        '
        Me.iedStaffCd.AllowSpace = GrapeCity.Win.Input.AllowSpace.Disable
        Me.iedStaffCd.AutoPad = True
        Me.iedStaffCd.HighlightText = True
        Me.iedStaffCd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedStaffCd.LengthAsByte = True
        Me.iedStaffCd.Location = New System.Drawing.Point(112, 96)
        Me.iedStaffCd.MaxLength = 10
        Me.iedStaffCd.Name = "iedStaffCd"
        Me.iedStaffCd.PadString = "0"c
        Me.iedStaffCd.Size = New System.Drawing.Size(72, 20)
        Me.iedStaffCd.TabIndex = 5
        Me.iedStaffCd.Tag = "USER_CD"
        Me.iedStaffCd.Text = "XXXXXXXXXX"
        Me.iedStaffCd.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedStaffCd.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'btnStaffCd
        '
        Me.btnStaffCd.BackColor = System.Drawing.Color.Green
        Me.btnStaffCd.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnStaffCd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnStaffCd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStaffCd.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStaffCd.ForeColor = System.Drawing.Color.White
        Me.btnStaffCd.Location = New System.Drawing.Point(27, 94)
        Me.btnStaffCd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnStaffCd.Name = "btnStaffCd"
        Me.btnStaffCd.Size = New System.Drawing.Size(84, 24)
        Me.btnStaffCd.TabIndex = 4
        Me.btnStaffCd.Tag = "1"
        Me.btnStaffCd.Text = "発注担当"
        Me.btnStaffCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStaffCd.UseVisualStyleBackColor = False
        '
        'frmRPT091
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(594, 264)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Controls.Add(Me.grpOutCond)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmRPT091"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "発注一覧表"
        CType(Me.iedTradeCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.idaOutOrdDtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRunButton.ResumeLayout(False)
        CType(Me.idaOutOrdDtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOutCond.ResumeLayout(False)
        Me.grpOutCond.PerformLayout()
        CType(Me.iedStaffCd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents iedTradeCd As ISJ.Win.Controls.EditEx
    Friend WithEvents lblTradeNm As ISJ.Win.Controls.LabelEx
    Friend WithEvents btnTradeCd As System.Windows.Forms.Button
    Friend WithEvents idaOutOrdDtTo As ISJ.Win.Controls.DateEx
    Friend WithEvents lblOrdDtFrom As ISJ.Win.Controls.LabelEx
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents btnExcelOutput As System.Windows.Forms.Button
    Friend WithEvents idaOutOrdDtFrom As ISJ.Win.Controls.DateEx
    Friend WithEvents lblOutOrdDt As ISJ.Win.Controls.LabelEx
    Friend WithEvents grpOutCond As System.Windows.Forms.GroupBox
    Friend WithEvents lblStaffNm As ISJ.Win.Controls.LabelEx
    Friend WithEvents iedStaffCd As ISJ.Win.Controls.EditEx
    Friend WithEvents btnStaffCd As System.Windows.Forms.Button
    Friend WithEvents lblStaffCd As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblOutOrdNo As ISJ.Win.Controls.LabelEx
End Class
