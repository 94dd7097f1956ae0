<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmINP009
    Inherits BraleVio.frmBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ:  以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmINP009))
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnProcMst004 = New System.Windows.Forms.Button
        Me.btnProcMst043 = New System.Windows.Forms.Button
        Me.btnProcMst011 = New System.Windows.Forms.Button
        Me.pnlRunButton = New System.Windows.Forms.Panel
        Me.btnMST = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.eshList = New ISJ.Win.Controls.SheetEx
        Me.grpSrc = New System.Windows.Forms.GroupBox
        Me.iedName = New ISJ.Win.Controls.EditEx
        Me.lblName = New ISJ.Win.Controls.LabelEx
        Me.btnDisp = New System.Windows.Forms.Button
        Me.pnlRunButton.SuspendLayout()
        CType(Me.eshList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSrc.SuspendLayout()
        CType(Me.iedName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.BackColor = System.Drawing.Color.Navy
        Me.btnBack.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(800, 0)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(80, 24)
        Me.btnBack.TabIndex = 3
        Me.btnBack.Tag = "3"
        Me.btnBack.Text = "戻　る"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.Navy
        Me.btnOk.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnOk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.ForeColor = System.Drawing.Color.White
        Me.btnOk.Location = New System.Drawing.Point(640, 0)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 24)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Tag = "3"
        Me.btnOk.Text = "Ｏ　Ｋ"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnProcMst004
        '
        Me.btnProcMst004.BackColor = System.Drawing.Color.Green
        Me.btnProcMst004.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnProcMst004.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnProcMst004.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProcMst004.ForeColor = System.Drawing.Color.White
        Me.btnProcMst004.Location = New System.Drawing.Point(0, 0)
        Me.btnProcMst004.Margin = New System.Windows.Forms.Padding(0)
        Me.btnProcMst004.Name = "btnProcMst004"
        Me.btnProcMst004.Size = New System.Drawing.Size(80, 24)
        Me.btnProcMst004.TabIndex = 0
        Me.btnProcMst004.Tag = "0"
        Me.btnProcMst004.Text = "仕入先"
        Me.btnProcMst004.UseVisualStyleBackColor = False
        '
        'btnProcMst043
        '
        Me.btnProcMst043.BackColor = System.Drawing.Color.Green
        Me.btnProcMst043.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnProcMst043.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnProcMst043.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProcMst043.ForeColor = System.Drawing.Color.White
        Me.btnProcMst043.Location = New System.Drawing.Point(80, 0)
        Me.btnProcMst043.Margin = New System.Windows.Forms.Padding(0)
        Me.btnProcMst043.Name = "btnProcMst043"
        Me.btnProcMst043.Size = New System.Drawing.Size(80, 24)
        Me.btnProcMst043.TabIndex = 2
        Me.btnProcMst043.Tag = "0"
        Me.btnProcMst043.Text = "住所録"
        Me.btnProcMst043.UseVisualStyleBackColor = False
        '
        'btnProcMst011
        '
        Me.btnProcMst011.BackColor = System.Drawing.Color.Green
        Me.btnProcMst011.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnProcMst011.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnProcMst011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProcMst011.ForeColor = System.Drawing.Color.White
        Me.btnProcMst011.Location = New System.Drawing.Point(160, 0)
        Me.btnProcMst011.Margin = New System.Windows.Forms.Padding(0)
        Me.btnProcMst011.Name = "btnProcMst011"
        Me.btnProcMst011.Size = New System.Drawing.Size(80, 24)
        Me.btnProcMst011.TabIndex = 3
        Me.btnProcMst011.Tag = "0"
        Me.btnProcMst011.Text = "自社"
        Me.btnProcMst011.UseVisualStyleBackColor = False
        '
        'pnlRunButton
        '
        Me.pnlRunButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRunButton.BackColor = System.Drawing.Color.Navy
        Me.pnlRunButton.Controls.Add(Me.btnMST)
        Me.pnlRunButton.Controls.Add(Me.btnClear)
        Me.pnlRunButton.Controls.Add(Me.btnBack)
        Me.pnlRunButton.Controls.Add(Me.btnOk)
        Me.pnlRunButton.Location = New System.Drawing.Point(0, 664)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(960, 24)
        Me.pnlRunButton.TabIndex = 6
        Me.pnlRunButton.Tag = "3"
        '
        'btnMST
        '
        Me.btnMST.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMST.BackColor = System.Drawing.Color.Green
        Me.btnMST.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnMST.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnMST.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMST.ForeColor = System.Drawing.Color.White
        Me.btnMST.Location = New System.Drawing.Point(0, 0)
        Me.btnMST.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMST.Name = "btnMST"
        Me.btnMST.Size = New System.Drawing.Size(80, 24)
        Me.btnMST.TabIndex = 0
        Me.btnMST.Tag = "3"
        Me.btnMST.Text = "マスタ編集"
        Me.btnMST.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.BackColor = System.Drawing.Color.Navy
        Me.btnClear.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnClear.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.ForeColor = System.Drawing.Color.White
        Me.btnClear.Location = New System.Drawing.Point(320, 0)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 24)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Tag = "3"
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'eshList
        '
        Me.eshList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eshList.AutoSort = True
        Me.eshList.Data = CType(resources.GetObject("eshList.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.eshList.Location = New System.Drawing.Point(9, 80)
        Me.eshList.Name = "eshList"
        Me.eshList.Size = New System.Drawing.Size(936, 576)
        Me.eshList.SortAscString = "▲"
        Me.eshList.SortDescString = "▼"
        Me.eshList.SrotString = ISJ.Win.Controls.SheetEx.SrotStrings.Bar
        Me.eshList.TabIndex = 5
        '
        'grpSrc
        '
        Me.grpSrc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSrc.Controls.Add(Me.iedName)
        Me.grpSrc.Controls.Add(Me.lblName)
        Me.grpSrc.Controls.Add(Me.btnDisp)
        Me.grpSrc.Location = New System.Drawing.Point(8, 24)
        Me.grpSrc.Name = "grpSrc"
        Me.grpSrc.Size = New System.Drawing.Size(936, 48)
        Me.grpSrc.TabIndex = 4
        Me.grpSrc.TabStop = False
        '
        'iedName
        '
        Me.iedName.AutoPad = False
        Me.iedName.HighlightText = True
        Me.iedName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedName.LengthAsByte = True
        Me.iedName.Location = New System.Drawing.Point(56, 16)
        Me.iedName.MaxLength = 60
        Me.iedName.Name = "iedName"
        Me.iedName.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedName.Size = New System.Drawing.Size(376, 20)
        Me.iedName.TabIndex = 1
        Me.iedName.Text = "あああああああああああああああああああああああああああああい"
        Me.iedName.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedName.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(16, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(29, 12)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "名称"
        '
        'btnDisp
        '
        Me.btnDisp.Location = New System.Drawing.Point(440, 14)
        Me.btnDisp.Name = "btnDisp"
        Me.btnDisp.Size = New System.Drawing.Size(80, 24)
        Me.btnDisp.TabIndex = 2
        Me.btnDisp.Text = "表　示"
        Me.btnDisp.UseVisualStyleBackColor = True
        '
        'frmINP009
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(954, 688)
        Me.Controls.Add(Me.grpSrc)
        Me.Controls.Add(Me.eshList)
        Me.Controls.Add(Me.btnProcMst011)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Controls.Add(Me.btnProcMst004)
        Me.Controls.Add(Me.btnProcMst043)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmINP009"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "住所選択"
        Me.pnlRunButton.ResumeLayout(False)
        CType(Me.eshList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSrc.ResumeLayout(False)
        Me.grpSrc.PerformLayout()
        CType(Me.iedName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnProcMst004 As System.Windows.Forms.Button
    Friend WithEvents btnProcMst043 As System.Windows.Forms.Button
    Friend WithEvents btnProcMst011 As System.Windows.Forms.Button
    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents grpSrc As System.Windows.Forms.GroupBox
    Friend WithEvents btnDisp As System.Windows.Forms.Button
    Friend WithEvents iedName As ISJ.Win.Controls.EditEx
    Friend WithEvents lblName As ISJ.Win.Controls.LabelEx
    Friend WithEvents btnMST As System.Windows.Forms.Button
    Friend WithEvents eshList As ISJ.Win.Controls.SheetEx
End Class
