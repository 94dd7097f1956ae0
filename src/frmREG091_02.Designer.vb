<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmREG091_02
    Inherits frmBase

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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.grpTab = New System.Windows.Forms.GroupBox()
        Me.lblSalesNote = New System.Windows.Forms.Label()
        Me.lblCombo = New System.Windows.Forms.Label()
        Me.radSalesNote1 = New System.Windows.Forms.RadioButton()
        Me.radSalesNote0 = New System.Windows.Forms.RadioButton()
        Me.pnlRunButton = New System.Windows.Forms.Panel()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.icoSendKind = New TORVAVIK.Win.Controls.ComboEx()
        Me.grpTab.SuspendLayout()
        Me.pnlRunButton.SuspendLayout()
        CType(Me.icoSendKind, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.btnBack.Location = New System.Drawing.Point(280, 0)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(80, 24)
        Me.btnBack.TabIndex = 1
        Me.btnBack.Tag = "3"
        Me.btnBack.Text = "戻　る"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'grpTab
        '
        Me.grpTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTab.Controls.Add(Me.icoSendKind)
        Me.grpTab.Controls.Add(Me.lblSalesNote)
        Me.grpTab.Controls.Add(Me.lblCombo)
        Me.grpTab.Controls.Add(Me.radSalesNote1)
        Me.grpTab.Controls.Add(Me.radSalesNote0)
        Me.grpTab.Location = New System.Drawing.Point(8, 0)
        Me.grpTab.Name = "grpTab"
        Me.grpTab.Size = New System.Drawing.Size(345, 144)
        Me.grpTab.TabIndex = 0
        Me.grpTab.TabStop = False
        '
        'lblSalesNote
        '
        Me.lblSalesNote.AutoSize = True
        Me.lblSalesNote.Location = New System.Drawing.Point(20, 84)
        Me.lblSalesNote.Name = "lblSalesNote"
        Me.lblSalesNote.Size = New System.Drawing.Size(53, 12)
        Me.lblSalesNote.TabIndex = 2
        Me.lblSalesNote.Text = "注文請書"
        '
        'lblCombo
        '
        Me.lblCombo.AutoSize = True
        Me.lblCombo.Location = New System.Drawing.Point(20, 36)
        Me.lblCombo.Name = "lblCombo"
        Me.lblCombo.Size = New System.Drawing.Size(53, 12)
        Me.lblCombo.TabIndex = 0
        Me.lblCombo.Text = "送信種別"
        '
        'radSalesNote1
        '
        Me.radSalesNote1.AutoSize = True
        Me.radSalesNote1.Location = New System.Drawing.Point(192, 84)
        Me.radSalesNote1.Name = "radSalesNote1"
        Me.radSalesNote1.Size = New System.Drawing.Size(71, 16)
        Me.radSalesNote1.TabIndex = 4
        Me.radSalesNote1.TabStop = True
        Me.radSalesNote1.Text = "発行する"
        Me.radSalesNote1.UseVisualStyleBackColor = True
        '
        'radSalesNote0
        '
        Me.radSalesNote0.AutoSize = True
        Me.radSalesNote0.Location = New System.Drawing.Point(92, 84)
        Me.radSalesNote0.Name = "radSalesNote0"
        Me.radSalesNote0.Size = New System.Drawing.Size(83, 16)
        Me.radSalesNote0.TabIndex = 3
        Me.radSalesNote0.TabStop = True
        Me.radSalesNote0.Text = "発行しない"
        Me.radSalesNote0.UseVisualStyleBackColor = True
        '
        'pnlRunButton
        '
        Me.pnlRunButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRunButton.BackColor = System.Drawing.Color.Navy
        Me.pnlRunButton.Controls.Add(Me.btnOk)
        Me.pnlRunButton.Controls.Add(Me.btnBack)
        Me.pnlRunButton.Location = New System.Drawing.Point(0, 153)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(368, 24)
        Me.pnlRunButton.TabIndex = 1
        Me.pnlRunButton.Tag = "3"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.Navy
        Me.btnOk.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnOk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.ForeColor = System.Drawing.Color.White
        Me.btnOk.Location = New System.Drawing.Point(200, 0)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 24)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Tag = "3"
        Me.btnOk.Text = "Ｏ　Ｋ"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'icoSendKind
        '
        Me.icoSendKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.icoSendKind.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.icoSendKind.IntegralHeight = False
        Me.icoSendKind.LengthAsByte = False
        Me.icoSendKind.Location = New System.Drawing.Point(92, 32)
        Me.icoSendKind.MaxLength = 0
        Me.icoSendKind.Name = "icoSendKind"
        Me.icoSendKind.Size = New System.Drawing.Size(88, 20)
        Me.icoSendKind.TabIndex = 1
        Me.icoSendKind.Tag = ""
        Me.icoSendKind.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.icoSendKind.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.icoSendKind.Value = ""
        '
        'frmREG091_02
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(362, 177)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Controls.Add(Me.grpTab)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmREG091_02"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "注文書発行"
        Me.grpTab.ResumeLayout(False)
        Me.grpTab.PerformLayout()
        Me.pnlRunButton.ResumeLayout(False)
        CType(Me.icoSendKind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents grpTab As System.Windows.Forms.GroupBox
    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblSalesNote As System.Windows.Forms.Label
    Friend WithEvents lblCombo As System.Windows.Forms.Label
    Friend WithEvents radSalesNote1 As System.Windows.Forms.RadioButton
    Friend WithEvents radSalesNote0 As System.Windows.Forms.RadioButton
    Friend WithEvents icoSendKind As TORVAVIK.Win.Controls.ComboEx
End Class
