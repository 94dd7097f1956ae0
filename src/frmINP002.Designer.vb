Imports TORVAVIK.Win.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmINP002
    Inherits frmBase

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
        Me.lblName = New TORVAVIK.Win.Controls.LabelEx
        Me.lblNm = New TORVAVIK.Win.Controls.LabelEx
        Me.lblFormalNm3 = New TORVAVIK.Win.Controls.LabelEx
        Me.lblFormalNm2 = New TORVAVIK.Win.Controls.LabelEx
        Me.lblFormalNm1 = New TORVAVIK.Win.Controls.LabelEx
        Me.iedFormalNm3 = New TORVAVIK.Win.Controls.EditEx
        Me.iedFormalNm2 = New TORVAVIK.Win.Controls.EditEx
        Me.iedFormalNm1 = New TORVAVIK.Win.Controls.EditEx
        Me.pnlRunButton.SuspendLayout()
        CType(Me.iedFormalNm3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedFormalNm2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedFormalNm1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.btnBack.Location = New System.Drawing.Point(400, 0)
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
        Me.btnOk.Location = New System.Drawing.Point(320, 0)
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
        Me.pnlRunButton.Location = New System.Drawing.Point(0, 161)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(487, 24)
        Me.pnlRunButton.TabIndex = 8
        Me.pnlRunButton.Tag = "3"
        '
        'lblName
        '
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblName.Location = New System.Drawing.Point(80, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(376, 20)
        Me.lblName.TabIndex = 1
        Me.lblName.Tag = "NM"
        Me.lblName.Text = "ああああああああああああああああああああああああああああああ"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblName.UseMnemonic = False
        '
        'lblNm
        '
        Me.lblNm.AutoSize = True
        Me.lblNm.Location = New System.Drawing.Point(24, 28)
        Me.lblNm.Name = "lblNm"
        Me.lblNm.Size = New System.Drawing.Size(41, 12)
        Me.lblNm.TabIndex = 0
        Me.lblNm.Text = "表示名"
        '
        'lblFormalNm3
        '
        Me.lblFormalNm3.AutoSize = True
        Me.lblFormalNm3.Location = New System.Drawing.Point(24, 124)
        Me.lblFormalNm3.Name = "lblFormalNm3"
        Me.lblFormalNm3.Size = New System.Drawing.Size(53, 12)
        Me.lblFormalNm3.TabIndex = 6
        Me.lblFormalNm3.Text = "正式名３"
        '
        'lblFormalNm2
        '
        Me.lblFormalNm2.AutoSize = True
        Me.lblFormalNm2.Location = New System.Drawing.Point(24, 92)
        Me.lblFormalNm2.Name = "lblFormalNm2"
        Me.lblFormalNm2.Size = New System.Drawing.Size(53, 12)
        Me.lblFormalNm2.TabIndex = 4
        Me.lblFormalNm2.Text = "正式名２"
        '
        'lblFormalNm1
        '
        Me.lblFormalNm1.AutoSize = True
        Me.lblFormalNm1.Location = New System.Drawing.Point(24, 60)
        Me.lblFormalNm1.Name = "lblFormalNm1"
        Me.lblFormalNm1.Size = New System.Drawing.Size(53, 12)
        Me.lblFormalNm1.TabIndex = 2
        Me.lblFormalNm1.Text = "正式名１"
        '
        'iedFormalNm3
        '
        Me.iedFormalNm3.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedFormalNm3.HighlightText = True
        Me.iedFormalNm3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedFormalNm3.LengthAsByte = True
        Me.iedFormalNm3.Location = New System.Drawing.Point(80, 120)
        Me.iedFormalNm3.MaxLength = 60
        Me.iedFormalNm3.Name = "iedFormalNm3"
        Me.iedFormalNm3.Size = New System.Drawing.Size(376, 20)
        Me.iedFormalNm3.TabIndex = 7
        Me.iedFormalNm3.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedFormalNm3.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedFormalNm3.TextVAlign = GrapeCity.Win.Input.AlignVertical.Bottom
        '
        'iedFormalNm2
        '
        Me.iedFormalNm2.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedFormalNm2.HighlightText = True
        Me.iedFormalNm2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedFormalNm2.LengthAsByte = True
        Me.iedFormalNm2.Location = New System.Drawing.Point(80, 88)
        Me.iedFormalNm2.MaxLength = 60
        Me.iedFormalNm2.Name = "iedFormalNm2"
        Me.iedFormalNm2.Size = New System.Drawing.Size(376, 20)
        Me.iedFormalNm2.TabIndex = 5
        Me.iedFormalNm2.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedFormalNm2.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedFormalNm2.TextVAlign = GrapeCity.Win.Input.AlignVertical.Bottom
        '
        'iedFormalNm1
        '
        Me.iedFormalNm1.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedFormalNm1.HighlightText = True
        Me.iedFormalNm1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedFormalNm1.LengthAsByte = True
        Me.iedFormalNm1.Location = New System.Drawing.Point(80, 56)
        Me.iedFormalNm1.MaxLength = 60
        Me.iedFormalNm1.Name = "iedFormalNm1"
        Me.iedFormalNm1.Size = New System.Drawing.Size(376, 20)
        Me.iedFormalNm1.TabIndex = 3
        Me.iedFormalNm1.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedFormalNm1.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedFormalNm1.TextVAlign = GrapeCity.Win.Input.AlignVertical.Bottom
        '
        'frmINP002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(481, 185)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblNm)
        Me.Controls.Add(Me.lblFormalNm3)
        Me.Controls.Add(Me.lblFormalNm2)
        Me.Controls.Add(Me.lblFormalNm1)
        Me.Controls.Add(Me.iedFormalNm3)
        Me.Controls.Add(Me.iedFormalNm2)
        Me.Controls.Add(Me.iedFormalNm1)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmINP002"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "正式名入力"
        Me.pnlRunButton.ResumeLayout(False)
        CType(Me.iedFormalNm3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedFormalNm2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedFormalNm1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents lblName As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblNm As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblFormalNm3 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblFormalNm2 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblFormalNm1 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedFormalNm3 As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedFormalNm2 As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedFormalNm1 As TORVAVIK.Win.Controls.EditEx
End Class
