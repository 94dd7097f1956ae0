<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMST041
    Inherits BraleVio.frmBaseMaster

    'Form は Dispose をオーバーライドして、コンポーネントの一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMST041))
        Me.pnlRunButton = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.btnMst000 = New System.Windows.Forms.Button
        Me.btnReg = New System.Windows.Forms.Button
        Me.btnExcelOutput = New System.Windows.Forms.Button
        Me.eshList = New TORVAVIK.Win.Controls.SheetEx
        Me.pnlRunButton.SuspendLayout()
        CType(Me.eshList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRunButton
        '
        Me.pnlRunButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRunButton.BackColor = System.Drawing.Color.Navy
        Me.pnlRunButton.Controls.Add(Me.btnClose)
        Me.pnlRunButton.Controls.Add(Me.btnDisplay)
        Me.pnlRunButton.Controls.Add(Me.btnMst000)
        Me.pnlRunButton.Controls.Add(Me.btnReg)
        Me.pnlRunButton.Controls.Add(Me.btnExcelOutput)
        Me.pnlRunButton.Location = New System.Drawing.Point(0, 564)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(960, 24)
        Me.pnlRunButton.TabIndex = 3
        Me.pnlRunButton.Tag = "3"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Navy
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(880, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Tag = "3"
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnDisplay
        '
        Me.btnDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDisplay.BackColor = System.Drawing.Color.Navy
        Me.btnDisplay.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnDisplay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDisplay.ForeColor = System.Drawing.Color.White
        Me.btnDisplay.Location = New System.Drawing.Point(400, 0)
        Me.btnDisplay.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(80, 24)
        Me.btnDisplay.TabIndex = 3
        Me.btnDisplay.Tag = "3"
        Me.btnDisplay.Text = "再表示"
        Me.btnDisplay.UseVisualStyleBackColor = False
        '
        'btnMst000
        '
        Me.btnMst000.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMst000.BackColor = System.Drawing.Color.Navy
        Me.btnMst000.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnMst000.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnMst000.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMst000.ForeColor = System.Drawing.Color.White
        Me.btnMst000.Location = New System.Drawing.Point(0, 0)
        Me.btnMst000.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMst000.Name = "btnMst000"
        Me.btnMst000.Size = New System.Drawing.Size(80, 24)
        Me.btnMst000.TabIndex = 0
        Me.btnMst000.Tag = "3"
        Me.btnMst000.Text = "リスト編集"
        Me.btnMst000.UseVisualStyleBackColor = False
        '
        'btnReg
        '
        Me.btnReg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReg.BackColor = System.Drawing.Color.Navy
        Me.btnReg.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnReg.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnReg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReg.ForeColor = System.Drawing.Color.White
        Me.btnReg.Location = New System.Drawing.Point(720, 0)
        Me.btnReg.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(80, 24)
        Me.btnReg.TabIndex = 5
        Me.btnReg.Tag = "3"
        Me.btnReg.Text = "登　録"
        Me.btnReg.UseVisualStyleBackColor = False
        '
        'btnExcelOutput
        '
        Me.btnExcelOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcelOutput.BackColor = System.Drawing.Color.Navy
        Me.btnExcelOutput.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnExcelOutput.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnExcelOutput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExcelOutput.ForeColor = System.Drawing.Color.White
        Me.btnExcelOutput.Location = New System.Drawing.Point(160, 0)
        Me.btnExcelOutput.Margin = New System.Windows.Forms.Padding(0)
        Me.btnExcelOutput.Name = "btnExcelOutput"
        Me.btnExcelOutput.Size = New System.Drawing.Size(80, 24)
        Me.btnExcelOutput.TabIndex = 2
        Me.btnExcelOutput.Tag = "3"
        Me.btnExcelOutput.Text = "Excel出力"
        Me.btnExcelOutput.UseVisualStyleBackColor = False
        '
        'eshList
        '
        Me.eshList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eshList.AutoSort = False
        Me.eshList.Data = CType(resources.GetObject("eshList.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.eshList.Location = New System.Drawing.Point(8, 8)
        Me.eshList.Name = "eshList"
        Me.eshList.Size = New System.Drawing.Size(936, 548)
        Me.eshList.SortAscString = "▲"
        Me.eshList.SortDescString = "▼"
        Me.eshList.SrotString = TORVAVIK.Win.Controls.SheetEx.SrotStrings.String1
        Me.eshList.TabIndex = 2
        '
        'frmMST041
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(954, 588)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Controls.Add(Me.eshList)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMST041"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "発注品目マスタメンテナンス"
        Me.pnlRunButton.ResumeLayout(False)
        CType(Me.eshList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnMst000 As System.Windows.Forms.Button
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents btnExcelOutput As System.Windows.Forms.Button
    Friend WithEvents eshList As TORVAVIK.Win.Controls.SheetEx
End Class
