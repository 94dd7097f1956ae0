<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmINP006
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
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.pnlRunButton = New System.Windows.Forms.Panel
        Me.lblZipCd = New TORVAVIK.Win.Controls.LabelEx
        Me.lblAddress3 = New TORVAVIK.Win.Controls.LabelEx
        Me.lblAddress2 = New TORVAVIK.Win.Controls.LabelEx
        Me.lblAddress1 = New TORVAVIK.Win.Controls.LabelEx
        Me.iedAddress3 = New TORVAVIK.Win.Controls.EditEx
        Me.iedAddress2 = New TORVAVIK.Win.Controls.EditEx
        Me.iedAddress1 = New TORVAVIK.Win.Controls.EditEx
        Me.lblFax = New TORVAVIK.Win.Controls.LabelEx
        Me.lblTel = New TORVAVIK.Win.Controls.LabelEx
        Me.iedFax = New TORVAVIK.Win.Controls.EditEx
        Me.iedTel = New TORVAVIK.Win.Controls.EditEx
        Me.imaZipCd = New TORVAVIK.Win.Controls.MaskEx
        Me.pnlRunButton.SuspendLayout()
        CType(Me.iedAddress3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imaZipCd, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.btnBack.Location = New System.Drawing.Point(296, 0)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(80, 24)
        Me.btnBack.TabIndex = 1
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
        Me.btnOk.Location = New System.Drawing.Point(216, 0)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 24)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Tag = "3"
        Me.btnOk.Text = "Ｏ　Ｋ"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'pnlRunButton
        '
        Me.pnlRunButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRunButton.BackColor = System.Drawing.Color.Navy
        Me.pnlRunButton.Controls.Add(Me.btnBack)
        Me.pnlRunButton.Controls.Add(Me.btnOk)
        Me.pnlRunButton.Location = New System.Drawing.Point(0, 225)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(383, 24)
        Me.pnlRunButton.TabIndex = 12
        Me.pnlRunButton.Tag = "3"
        '
        'lblZipCd
        '
        Me.lblZipCd.AutoSize = True
        Me.lblZipCd.Location = New System.Drawing.Point(24, 28)
        Me.lblZipCd.Name = "lblZipCd"
        Me.lblZipCd.Size = New System.Drawing.Size(53, 12)
        Me.lblZipCd.TabIndex = 0
        Me.lblZipCd.Text = "郵便番号"
        '
        'lblAddress3
        '
        Me.lblAddress3.AutoSize = True
        Me.lblAddress3.Location = New System.Drawing.Point(24, 124)
        Me.lblAddress3.Name = "lblAddress3"
        Me.lblAddress3.Size = New System.Drawing.Size(41, 12)
        Me.lblAddress3.TabIndex = 6
        Me.lblAddress3.Text = "住所３"
        '
        'lblAddress2
        '
        Me.lblAddress2.AutoSize = True
        Me.lblAddress2.Location = New System.Drawing.Point(24, 92)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.Size(41, 12)
        Me.lblAddress2.TabIndex = 4
        Me.lblAddress2.Text = "住所２"
        '
        'lblAddress1
        '
        Me.lblAddress1.AutoSize = True
        Me.lblAddress1.Location = New System.Drawing.Point(24, 60)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(41, 12)
        Me.lblAddress1.TabIndex = 2
        Me.lblAddress1.Text = "住所１"
        '
        'iedAddress3
        '
        Me.iedAddress3.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedAddress3.HighlightText = True
        Me.iedAddress3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedAddress3.LengthAsByte = True
        Me.iedAddress3.Location = New System.Drawing.Point(96, 120)
        Me.iedAddress3.MaxLength = 40
        Me.iedAddress3.Name = "iedAddress3"
        Me.iedAddress3.Size = New System.Drawing.Size(256, 20)
        Me.iedAddress3.TabIndex = 7
        Me.iedAddress3.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedAddress3.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedAddress3.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedAddress2
        '
        Me.iedAddress2.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedAddress2.HighlightText = True
        Me.iedAddress2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedAddress2.LengthAsByte = True
        Me.iedAddress2.Location = New System.Drawing.Point(96, 88)
        Me.iedAddress2.MaxLength = 40
        Me.iedAddress2.Name = "iedAddress2"
        Me.iedAddress2.Size = New System.Drawing.Size(256, 20)
        Me.iedAddress2.TabIndex = 5
        Me.iedAddress2.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedAddress2.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedAddress2.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedAddress1
        '
        Me.iedAddress1.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedAddress1.HighlightText = True
        Me.iedAddress1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedAddress1.LengthAsByte = True
        Me.iedAddress1.Location = New System.Drawing.Point(96, 56)
        Me.iedAddress1.MaxLength = 40
        Me.iedAddress1.Name = "iedAddress1"
        Me.iedAddress1.Size = New System.Drawing.Size(256, 20)
        Me.iedAddress1.TabIndex = 3
        Me.iedAddress1.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedAddress1.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedAddress1.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(24, 188)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(65, 12)
        Me.lblFax.TabIndex = 10
        Me.lblFax.Text = "ファックス"
        '
        'lblTel
        '
        Me.lblTel.AutoSize = True
        Me.lblTel.Location = New System.Drawing.Point(24, 156)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.Size(53, 12)
        Me.lblTel.TabIndex = 8
        Me.lblTel.Text = "電話番号"
        '
        'iedFax
        '
        Me.iedFax.AllowSpace = GrapeCity.Win.Input.AllowSpace.None
        Me.iedFax.Format = "#"
        Me.iedFax.HighlightText = True
        Me.iedFax.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedFax.LengthAsByte = True
        Me.iedFax.Location = New System.Drawing.Point(96, 184)
        Me.iedFax.MaxLength = 13
        Me.iedFax.Name = "iedFax"
        Me.iedFax.Size = New System.Drawing.Size(88, 20)
        Me.iedFax.TabIndex = 11
        Me.iedFax.Text = "1234567890123"
        Me.iedFax.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedFax.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedTel
        '
        Me.iedTel.AllowSpace = GrapeCity.Win.Input.AllowSpace.None
        Me.iedTel.Format = "#"
        Me.iedTel.HighlightText = True
        Me.iedTel.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedTel.LengthAsByte = True
        Me.iedTel.Location = New System.Drawing.Point(96, 152)
        Me.iedTel.MaxLength = 13
        Me.iedTel.Name = "iedTel"
        Me.iedTel.Size = New System.Drawing.Size(88, 20)
        Me.iedTel.TabIndex = 9
        Me.iedTel.Text = "1234567890123"
        Me.iedTel.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedTel.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'imaZipCd
        '
        Me.imaZipCd.Format = New GrapeCity.Win.Input.MaskFormat("\D{3}-\D{4}", "", "")
        Me.imaZipCd.HighlightText = GrapeCity.Win.Input.HighlightText.Field
        Me.imaZipCd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.imaZipCd.Location = New System.Drawing.Point(96, 24)
        Me.imaZipCd.Name = "imaZipCd"
        Me.imaZipCd.Size = New System.Drawing.Size(56, 20)
        Me.imaZipCd.TabAction = GrapeCity.Win.Input.TabAction.Field
        Me.imaZipCd.TabIndex = 1
        Me.imaZipCd.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.imaZipCd.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.imaZipCd.Value = ""
        '
        'frmINP006
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(377, 249)
        Me.Controls.Add(Me.imaZipCd)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.lblTel)
        Me.Controls.Add(Me.iedFax)
        Me.Controls.Add(Me.iedTel)
        Me.Controls.Add(Me.lblZipCd)
        Me.Controls.Add(Me.lblAddress3)
        Me.Controls.Add(Me.lblAddress2)
        Me.Controls.Add(Me.lblAddress1)
        Me.Controls.Add(Me.iedAddress3)
        Me.Controls.Add(Me.iedAddress2)
        Me.Controls.Add(Me.iedAddress1)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmINP006"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "住所録入力"
        Me.pnlRunButton.ResumeLayout(False)
        CType(Me.iedAddress3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imaZipCd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents lblZipCd As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblAddress3 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblAddress2 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblAddress1 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedAddress3 As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedAddress2 As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedAddress1 As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents lblFax As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblTel As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedFax As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedTel As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents imaZipCd As TORVAVIK.Win.Controls.MaskEx
End Class
