<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMST011
    Inherits BraleVio.frmBaseMaster

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windowsフォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMST011))
        Me.grpTabBase = New System.Windows.Forms.GroupBox
        Me.lblSettleM = New System.Windows.Forms.Label
        Me.lblSettleD = New System.Windows.Forms.Label
        Me.iedUserNm = New TORVAVIK.Win.Controls.EditEx
        Me.iedMemo = New TORVAVIK.Win.Controls.EditEx
        Me.btnSwitch = New System.Windows.Forms.Button
        Me.lblUserNm = New System.Windows.Forms.Label
        Me.LabelEx1 = New TORVAVIK.Win.Controls.LabelEx
        Me.lblTaxRound = New System.Windows.Forms.Label
        Me.lblMemo = New System.Windows.Forms.Label
        Me.imaZipCd = New TORVAVIK.Win.Controls.MaskEx
        Me.btnLogoFilePath = New System.Windows.Forms.Button
        Me.lblLogoFilePath = New TORVAVIK.Win.Controls.LabelEx
        Me.iedLogoFilePath = New TORVAVIK.Win.Controls.EditEx
        Me.iedFax = New TORVAVIK.Win.Controls.EditEx
        Me.iedTel = New TORVAVIK.Win.Controls.EditEx
        Me.lblFax = New TORVAVIK.Win.Controls.LabelEx
        Me.lblTel = New TORVAVIK.Win.Controls.LabelEx
        Me.lblZipCd = New TORVAVIK.Win.Controls.LabelEx
        Me.lblAddress3 = New TORVAVIK.Win.Controls.LabelEx
        Me.lblAddress2 = New TORVAVIK.Win.Controls.LabelEx
        Me.lblAddress1 = New TORVAVIK.Win.Controls.LabelEx
        Me.iedAddress3 = New TORVAVIK.Win.Controls.EditEx
        Me.iedAddress2 = New TORVAVIK.Win.Controls.EditEx
        Me.iedAddress1 = New TORVAVIK.Win.Controls.EditEx
        Me.iedEnterprise = New TORVAVIK.Win.Controls.EditEx
        Me.lblEnterprise = New TORVAVIK.Win.Controls.LabelEx
        Me.iedPresidentNm = New TORVAVIK.Win.Controls.EditEx
        Me.lblPresidentNm = New TORVAVIK.Win.Controls.LabelEx
        Me.lblCompanyNm = New TORVAVIK.Win.Controls.LabelEx
        Me.iedCompanyNm = New TORVAVIK.Win.Controls.EditEx
        Me.icoTaxRound = New TORVAVIK.Win.Controls.ComboEx
        Me.icoSettleD = New TORVAVIK.Win.Controls.ComboEx
        Me.inuSettleM = New TORVAVIK.Win.Controls.NumberEx
        Me.eshList = New TORVAVIK.Win.Controls.SheetEx
        Me.pnlRunButton = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnReg = New System.Windows.Forms.Button
        Me.grpTabBase.SuspendLayout()
        CType(Me.iedUserNm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imaZipCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedLogoFilePath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedAddress3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedEnterprise, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedPresidentNm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedCompanyNm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icoTaxRound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icoSettleD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inuSettleM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.eshList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRunButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTabBase
        '
        Me.grpTabBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTabBase.Controls.Add(Me.lblSettleM)
        Me.grpTabBase.Controls.Add(Me.lblSettleD)
        Me.grpTabBase.Controls.Add(Me.iedUserNm)
        Me.grpTabBase.Controls.Add(Me.iedMemo)
        Me.grpTabBase.Controls.Add(Me.btnSwitch)
        Me.grpTabBase.Controls.Add(Me.lblUserNm)
        Me.grpTabBase.Controls.Add(Me.LabelEx1)
        Me.grpTabBase.Controls.Add(Me.lblTaxRound)
        Me.grpTabBase.Controls.Add(Me.lblMemo)
        Me.grpTabBase.Controls.Add(Me.imaZipCd)
        Me.grpTabBase.Controls.Add(Me.btnLogoFilePath)
        Me.grpTabBase.Controls.Add(Me.lblLogoFilePath)
        Me.grpTabBase.Controls.Add(Me.iedLogoFilePath)
        Me.grpTabBase.Controls.Add(Me.iedFax)
        Me.grpTabBase.Controls.Add(Me.iedTel)
        Me.grpTabBase.Controls.Add(Me.lblFax)
        Me.grpTabBase.Controls.Add(Me.lblTel)
        Me.grpTabBase.Controls.Add(Me.lblZipCd)
        Me.grpTabBase.Controls.Add(Me.lblAddress3)
        Me.grpTabBase.Controls.Add(Me.lblAddress2)
        Me.grpTabBase.Controls.Add(Me.lblAddress1)
        Me.grpTabBase.Controls.Add(Me.iedAddress3)
        Me.grpTabBase.Controls.Add(Me.iedAddress2)
        Me.grpTabBase.Controls.Add(Me.iedAddress1)
        Me.grpTabBase.Controls.Add(Me.iedEnterprise)
        Me.grpTabBase.Controls.Add(Me.lblEnterprise)
        Me.grpTabBase.Controls.Add(Me.iedPresidentNm)
        Me.grpTabBase.Controls.Add(Me.lblPresidentNm)
        Me.grpTabBase.Controls.Add(Me.lblCompanyNm)
        Me.grpTabBase.Controls.Add(Me.iedCompanyNm)
        Me.grpTabBase.Controls.Add(Me.icoTaxRound)
        Me.grpTabBase.Controls.Add(Me.icoSettleD)
        Me.grpTabBase.Controls.Add(Me.inuSettleM)
        Me.grpTabBase.Controls.Add(Me.eshList)
        Me.grpTabBase.Location = New System.Drawing.Point(8, 8)
        Me.grpTabBase.Name = "grpTabBase"
        Me.grpTabBase.Size = New System.Drawing.Size(760, 424)
        Me.grpTabBase.TabIndex = 0
        Me.grpTabBase.TabStop = False
        '
        'lblSettleM
        '
        Me.lblSettleM.AutoSize = True
        Me.lblSettleM.Location = New System.Drawing.Point(492, 276)
        Me.lblSettleM.Name = "lblSettleM"
        Me.lblSettleM.Size = New System.Drawing.Size(41, 12)
        Me.lblSettleM.TabIndex = 29
        Me.lblSettleM.Text = "決算月"
        '
        'lblSettleD
        '
        Me.lblSettleD.AutoSize = True
        Me.lblSettleD.Location = New System.Drawing.Point(584, 276)
        Me.lblSettleD.Name = "lblSettleD"
        Me.lblSettleD.Size = New System.Drawing.Size(41, 12)
        Me.lblSettleD.TabIndex = 31
        Me.lblSettleD.Text = "決算日"
        '
        'iedUserNm
        '
        Me.iedUserNm.AutoPad = False
        Me.iedUserNm.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedUserNm.HighlightText = True
        Me.iedUserNm.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedUserNm.LengthAsByte = True
        Me.iedUserNm.Location = New System.Drawing.Point(536, 20)
        Me.iedUserNm.MaxLength = 20
        Me.iedUserNm.Name = "iedUserNm"
        Me.iedUserNm.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedUserNm.Size = New System.Drawing.Size(136, 20)
        Me.iedUserNm.TabIndex = 24
        Me.iedUserNm.Text = "あああああああああん"
        Me.iedUserNm.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedUserNm.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedMemo
        '
        Me.iedMemo.AcceptsReturn = True
        Me.iedMemo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iedMemo.AutoPad = False
        Me.iedMemo.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedMemo.HighlightText = True
        Me.iedMemo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedMemo.LengthAsByte = True
        Me.iedMemo.Location = New System.Drawing.Point(84, 312)
        Me.iedMemo.MaxLength = 100
        Me.iedMemo.Multiline = True
        Me.iedMemo.Name = "iedMemo"
        Me.iedMemo.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedMemo.ScrollBarMode = GrapeCity.Win.Input.ScrollBarMode.Fixed
        Me.iedMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.iedMemo.Size = New System.Drawing.Size(668, 32)
        Me.iedMemo.TabIndex = 19
        Me.iedMemo.Text = "あいう" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "かきく"
        Me.iedMemo.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedMemo.TextVAlign = GrapeCity.Win.Input.AlignVertical.Top
        '
        'btnSwitch
        '
        Me.btnSwitch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSwitch.Location = New System.Drawing.Point(688, 392)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(64, 23)
        Me.btnSwitch.TabIndex = 33
        Me.btnSwitch.Tag = ""
        Me.btnSwitch.Text = "<< 簡易"
        Me.btnSwitch.UseVisualStyleBackColor = True
        '
        'lblUserNm
        '
        Me.lblUserNm.AutoSize = True
        Me.lblUserNm.Location = New System.Drawing.Point(492, 24)
        Me.lblUserNm.Name = "lblUserNm"
        Me.lblUserNm.Size = New System.Drawing.Size(29, 12)
        Me.lblUserNm.TabIndex = 23
        Me.lblUserNm.Text = "氏名"
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Location = New System.Drawing.Point(492, 60)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(53, 12)
        Me.LabelEx1.TabIndex = 25
        Me.LabelEx1.Text = "消費税率"
        '
        'lblTaxRound
        '
        Me.lblTaxRound.AutoSize = True
        Me.lblTaxRound.Location = New System.Drawing.Point(492, 240)
        Me.lblTaxRound.Name = "lblTaxRound"
        Me.lblTaxRound.Size = New System.Drawing.Size(77, 12)
        Me.lblTaxRound.TabIndex = 27
        Me.lblTaxRound.Text = "端数処理方法"
        '
        'lblMemo
        '
        Me.lblMemo.AutoSize = True
        Me.lblMemo.Location = New System.Drawing.Point(16, 316)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(29, 12)
        Me.lblMemo.TabIndex = 18
        Me.lblMemo.Text = "備考"
        '
        'imaZipCd
        '
        Me.imaZipCd.Format = New GrapeCity.Win.Input.MaskFormat("\D{3}-\D{4}", "", "")
        Me.imaZipCd.HighlightText = GrapeCity.Win.Input.HighlightText.Field
        Me.imaZipCd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.imaZipCd.Location = New System.Drawing.Point(84, 128)
        Me.imaZipCd.Name = "imaZipCd"
        Me.imaZipCd.Size = New System.Drawing.Size(56, 20)
        Me.imaZipCd.TabAction = GrapeCity.Win.Input.TabAction.Field
        Me.imaZipCd.TabIndex = 7
        Me.imaZipCd.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.imaZipCd.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.imaZipCd.Value = ""
        '
        'btnLogoFilePath
        '
        Me.btnLogoFilePath.BackColor = System.Drawing.Color.Green
        Me.btnLogoFilePath.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnLogoFilePath.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnLogoFilePath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogoFilePath.ForeColor = System.Drawing.Color.White
        Me.btnLogoFilePath.Location = New System.Drawing.Point(12, 356)
        Me.btnLogoFilePath.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLogoFilePath.Name = "btnLogoFilePath"
        Me.btnLogoFilePath.Size = New System.Drawing.Size(116, 24)
        Me.btnLogoFilePath.TabIndex = 20
        Me.btnLogoFilePath.Tag = "1"
        Me.btnLogoFilePath.Text = "社名ﾛｺﾞﾌｧｲﾙﾊﾟｽ"
        Me.btnLogoFilePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogoFilePath.UseVisualStyleBackColor = False
        '
        'lblLogoFilePath
        '
        Me.lblLogoFilePath.AutoSize = True
        Me.lblLogoFilePath.Location = New System.Drawing.Point(16, 364)
        Me.lblLogoFilePath.Name = "lblLogoFilePath"
        Me.lblLogoFilePath.Size = New System.Drawing.Size(89, 12)
        Me.lblLogoFilePath.TabIndex = 21
        Me.lblLogoFilePath.Text = "社名ﾛｺﾞﾌｧｲﾙﾊﾟｽ"
        '
        'iedLogoFilePath
        '
        Me.iedLogoFilePath.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iedLogoFilePath.AutoPad = False
        Me.iedLogoFilePath.HighlightText = True
        Me.iedLogoFilePath.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.iedLogoFilePath.LengthAsByte = True
        Me.iedLogoFilePath.Location = New System.Drawing.Point(128, 358)
        Me.iedLogoFilePath.MaxLength = 100
        Me.iedLogoFilePath.Name = "iedLogoFilePath"
        Me.iedLogoFilePath.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedLogoFilePath.Size = New System.Drawing.Size(624, 20)
        Me.iedLogoFilePath.TabIndex = 22
        Me.iedLogoFilePath.Text = "ああああああああああああああああああああああああああああああああああああああああああああああああああ"
        Me.iedLogoFilePath.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedLogoFilePath.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedFax
        '
        Me.iedFax.AllowSpace = GrapeCity.Win.Input.AllowSpace.None
        Me.iedFax.AutoPad = False
        Me.iedFax.Format = "#"
        Me.iedFax.HighlightText = True
        Me.iedFax.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedFax.LengthAsByte = True
        Me.iedFax.Location = New System.Drawing.Point(252, 272)
        Me.iedFax.MaxLength = 13
        Me.iedFax.Name = "iedFax"
        Me.iedFax.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedFax.Size = New System.Drawing.Size(88, 20)
        Me.iedFax.TabIndex = 17
        Me.iedFax.Text = "090-1234-5678"
        Me.iedFax.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedFax.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedTel
        '
        Me.iedTel.AllowSpace = GrapeCity.Win.Input.AllowSpace.None
        Me.iedTel.AutoPad = False
        Me.iedTel.Format = "#"
        Me.iedTel.HighlightText = True
        Me.iedTel.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedTel.LengthAsByte = True
        Me.iedTel.Location = New System.Drawing.Point(84, 272)
        Me.iedTel.MaxLength = 13
        Me.iedTel.Name = "iedTel"
        Me.iedTel.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedTel.Size = New System.Drawing.Size(88, 20)
        Me.iedTel.TabIndex = 15
        Me.iedTel.Text = "075-123-4567"
        Me.iedTel.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedTel.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(184, 276)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(65, 12)
        Me.lblFax.TabIndex = 16
        Me.lblFax.Text = "ファックス"
        '
        'lblTel
        '
        Me.lblTel.AutoSize = True
        Me.lblTel.Location = New System.Drawing.Point(16, 276)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.Size(53, 12)
        Me.lblTel.TabIndex = 14
        Me.lblTel.Text = "電話番号"
        '
        'lblZipCd
        '
        Me.lblZipCd.AutoSize = True
        Me.lblZipCd.Location = New System.Drawing.Point(16, 132)
        Me.lblZipCd.Name = "lblZipCd"
        Me.lblZipCd.Size = New System.Drawing.Size(53, 12)
        Me.lblZipCd.TabIndex = 6
        Me.lblZipCd.Text = "郵便番号"
        '
        'lblAddress3
        '
        Me.lblAddress3.AutoSize = True
        Me.lblAddress3.Location = New System.Drawing.Point(16, 240)
        Me.lblAddress3.Name = "lblAddress3"
        Me.lblAddress3.Size = New System.Drawing.Size(41, 12)
        Me.lblAddress3.TabIndex = 12
        Me.lblAddress3.Text = "住所３"
        '
        'lblAddress2
        '
        Me.lblAddress2.AutoSize = True
        Me.lblAddress2.Location = New System.Drawing.Point(16, 204)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.Size(41, 12)
        Me.lblAddress2.TabIndex = 10
        Me.lblAddress2.Text = "住所２"
        '
        'lblAddress1
        '
        Me.lblAddress1.AutoSize = True
        Me.lblAddress1.Location = New System.Drawing.Point(16, 168)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(41, 12)
        Me.lblAddress1.TabIndex = 8
        Me.lblAddress1.Text = "住所１"
        '
        'iedAddress3
        '
        Me.iedAddress3.AutoPad = False
        Me.iedAddress3.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedAddress3.HighlightText = True
        Me.iedAddress3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedAddress3.LengthAsByte = True
        Me.iedAddress3.Location = New System.Drawing.Point(84, 236)
        Me.iedAddress3.MaxLength = 40
        Me.iedAddress3.Name = "iedAddress3"
        Me.iedAddress3.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedAddress3.Size = New System.Drawing.Size(256, 20)
        Me.iedAddress3.TabIndex = 13
        Me.iedAddress3.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedAddress3.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedAddress3.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedAddress2
        '
        Me.iedAddress2.AutoPad = False
        Me.iedAddress2.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedAddress2.HighlightText = True
        Me.iedAddress2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedAddress2.LengthAsByte = True
        Me.iedAddress2.Location = New System.Drawing.Point(84, 200)
        Me.iedAddress2.MaxLength = 40
        Me.iedAddress2.Name = "iedAddress2"
        Me.iedAddress2.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedAddress2.Size = New System.Drawing.Size(256, 20)
        Me.iedAddress2.TabIndex = 11
        Me.iedAddress2.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedAddress2.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedAddress2.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedAddress1
        '
        Me.iedAddress1.AutoPad = False
        Me.iedAddress1.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedAddress1.HighlightText = True
        Me.iedAddress1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedAddress1.LengthAsByte = True
        Me.iedAddress1.Location = New System.Drawing.Point(84, 164)
        Me.iedAddress1.MaxLength = 40
        Me.iedAddress1.Name = "iedAddress1"
        Me.iedAddress1.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedAddress1.Size = New System.Drawing.Size(256, 20)
        Me.iedAddress1.TabIndex = 9
        Me.iedAddress1.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedAddress1.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedAddress1.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedEnterprise
        '
        Me.iedEnterprise.AutoPad = False
        Me.iedEnterprise.HighlightText = True
        Me.iedEnterprise.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedEnterprise.LengthAsByte = True
        Me.iedEnterprise.Location = New System.Drawing.Point(84, 56)
        Me.iedEnterprise.MaxLength = 60
        Me.iedEnterprise.Name = "iedEnterprise"
        Me.iedEnterprise.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedEnterprise.Size = New System.Drawing.Size(376, 20)
        Me.iedEnterprise.TabIndex = 3
        Me.iedEnterprise.Text = "あいうえおかきくけこあいうえおかきくけこあいうえおかきくけこ"
        Me.iedEnterprise.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedEnterprise.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'lblEnterprise
        '
        Me.lblEnterprise.AutoSize = True
        Me.lblEnterprise.Location = New System.Drawing.Point(16, 60)
        Me.lblEnterprise.Name = "lblEnterprise"
        Me.lblEnterprise.Size = New System.Drawing.Size(53, 12)
        Me.lblEnterprise.TabIndex = 2
        Me.lblEnterprise.Text = "事業部名"
        '
        'iedPresidentNm
        '
        Me.iedPresidentNm.AutoPad = False
        Me.iedPresidentNm.HighlightText = True
        Me.iedPresidentNm.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedPresidentNm.LengthAsByte = True
        Me.iedPresidentNm.Location = New System.Drawing.Point(84, 92)
        Me.iedPresidentNm.MaxLength = 60
        Me.iedPresidentNm.Name = "iedPresidentNm"
        Me.iedPresidentNm.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedPresidentNm.Size = New System.Drawing.Size(376, 20)
        Me.iedPresidentNm.TabIndex = 5
        Me.iedPresidentNm.Text = "あいうえおかきくけこあいうえおかきくけこあいうえおかきくけこ"
        Me.iedPresidentNm.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedPresidentNm.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'lblPresidentNm
        '
        Me.lblPresidentNm.AutoSize = True
        Me.lblPresidentNm.Location = New System.Drawing.Point(16, 96)
        Me.lblPresidentNm.Name = "lblPresidentNm"
        Me.lblPresidentNm.Size = New System.Drawing.Size(53, 12)
        Me.lblPresidentNm.TabIndex = 4
        Me.lblPresidentNm.Text = "代表者名"
        '
        'lblCompanyNm
        '
        Me.lblCompanyNm.AutoSize = True
        Me.lblCompanyNm.Location = New System.Drawing.Point(16, 24)
        Me.lblCompanyNm.Name = "lblCompanyNm"
        Me.lblCompanyNm.Size = New System.Drawing.Size(41, 12)
        Me.lblCompanyNm.TabIndex = 0
        Me.lblCompanyNm.Text = "会社名"
        '
        'iedCompanyNm
        '
        Me.iedCompanyNm.AutoPad = False
        Me.iedCompanyNm.HighlightText = True
        Me.iedCompanyNm.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedCompanyNm.LengthAsByte = True
        Me.iedCompanyNm.Location = New System.Drawing.Point(84, 20)
        Me.iedCompanyNm.MaxLength = 60
        Me.iedCompanyNm.Name = "iedCompanyNm"
        Me.iedCompanyNm.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedCompanyNm.Size = New System.Drawing.Size(376, 20)
        Me.iedCompanyNm.TabIndex = 1
        Me.iedCompanyNm.Text = "あいうえおかきくけこあいうえおかきくけこあいうえおかきくけこ"
        Me.iedCompanyNm.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedCompanyNm.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'icoTaxRound
        '
        Me.icoTaxRound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.icoTaxRound.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.icoTaxRound.IntegralHeight = False
        Me.icoTaxRound.LengthAsByte = False
        Me.icoTaxRound.Location = New System.Drawing.Point(596, 236)
        Me.icoTaxRound.MaxLength = 0
        Me.icoTaxRound.Name = "icoTaxRound"
        Me.icoTaxRound.Size = New System.Drawing.Size(156, 20)
        Me.icoTaxRound.TabIndex = 28
        Me.icoTaxRound.Tag = ""
        Me.icoTaxRound.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.icoTaxRound.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.icoTaxRound.Value = ""
        '
        'icoSettleD
        '
        Me.icoSettleD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.icoSettleD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.icoSettleD.IntegralHeight = False
        Me.icoSettleD.LengthAsByte = False
        Me.icoSettleD.Location = New System.Drawing.Point(632, 272)
        Me.icoSettleD.MaxLength = 0
        Me.icoSettleD.Name = "icoSettleD"
        Me.icoSettleD.Size = New System.Drawing.Size(120, 20)
        Me.icoSettleD.TabIndex = 32
        Me.icoSettleD.Tag = ""
        Me.icoSettleD.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.icoSettleD.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.icoSettleD.Value = ""
        '
        'inuSettleM
        '
        Me.inuSettleM.ClearAction = GrapeCity.Win.Input.ClearAction.UseNullText
        Me.inuSettleM.DisplayFormat = New GrapeCity.Win.Input.NumberDisplayFormat("###,###,###,##0", "", "", "-", "", "", "")
        Me.inuSettleM.DropDown = New GrapeCity.Win.Input.DropDown(GrapeCity.Win.Input.ButtonPosition.Right, True, GrapeCity.Win.Input.Visibility.NotShown, System.Windows.Forms.FlatStyle.System)
        Me.inuSettleM.Format = New GrapeCity.Win.Input.NumberFormat("###,###,###,##0", "", "", "-", "", "", "")
        Me.inuSettleM.HighlightText = True
        Me.inuSettleM.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.inuSettleM.Location = New System.Drawing.Point(544, 272)
        Me.inuSettleM.MaxValue = New Decimal(New Integer() {12, 0, 0, 0})
        Me.inuSettleM.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.inuSettleM.Name = "inuSettleM"
        Me.inuSettleM.Size = New System.Drawing.Size(24, 20)
        Me.inuSettleM.TabIndex = 30
        Me.inuSettleM.Tag = ""
        Me.inuSettleM.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Right
        Me.inuSettleM.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.inuSettleM.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'eshList
        '
        Me.eshList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.eshList.AutoSort = False
        Me.eshList.Data = CType(resources.GetObject("eshList.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.eshList.Location = New System.Drawing.Point(492, 80)
        Me.eshList.Name = "eshList"
        Me.eshList.Size = New System.Drawing.Size(260, 144)
        Me.eshList.SortAscString = "▲"
        Me.eshList.SortDescString = "▼"
        Me.eshList.SrotString = TORVAVIK.Win.Controls.SheetEx.SrotStrings.ASCII
        Me.eshList.TabIndex = 26
        '
        'pnlRunButton
        '
        Me.pnlRunButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRunButton.BackColor = System.Drawing.Color.Navy
        Me.pnlRunButton.Controls.Add(Me.btnClose)
        Me.pnlRunButton.Controls.Add(Me.btnClear)
        Me.pnlRunButton.Controls.Add(Me.btnReg)
        Me.pnlRunButton.Location = New System.Drawing.Point(0, 436)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(780, 24)
        Me.pnlRunButton.TabIndex = 1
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
        Me.btnClose.Location = New System.Drawing.Point(700, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Tag = "3"
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.BackColor = System.Drawing.Color.Navy
        Me.btnClear.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnClear.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.ForeColor = System.Drawing.Color.White
        Me.btnClear.Location = New System.Drawing.Point(132, 0)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 24)
        Me.btnClear.TabIndex = 0
        Me.btnClear.Tag = "3"
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnReg
        '
        Me.btnReg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReg.BackColor = System.Drawing.Color.Navy
        Me.btnReg.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnReg.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnReg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReg.ForeColor = System.Drawing.Color.White
        Me.btnReg.Location = New System.Drawing.Point(624, 0)
        Me.btnReg.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(80, 24)
        Me.btnReg.TabIndex = 1
        Me.btnReg.Tag = "3"
        Me.btnReg.Text = "登　録"
        Me.btnReg.UseVisualStyleBackColor = False
        '
        'frmMST011
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(778, 460)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Controls.Add(Me.grpTabBase)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMST011"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "基本情報"
        Me.grpTabBase.ResumeLayout(False)
        Me.grpTabBase.PerformLayout()
        CType(Me.iedUserNm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imaZipCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedLogoFilePath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedAddress3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedEnterprise, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedPresidentNm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedCompanyNm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icoTaxRound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icoSettleD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inuSettleM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.eshList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRunButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpTabBase As System.Windows.Forms.GroupBox
    Friend WithEvents lblPresidentNm As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblCompanyNm As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedCompanyNm As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents iedEnterprise As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents lblEnterprise As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedPresidentNm As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedFax As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedTel As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents lblFax As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblTel As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblZipCd As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblAddress3 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblAddress2 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblAddress1 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedAddress3 As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedAddress2 As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedAddress1 As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents lblLogoFilePath As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedLogoFilePath As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents btnLogoFilePath As System.Windows.Forms.Button
    Friend WithEvents imaZipCd As TORVAVIK.Win.Controls.MaskEx
    Friend WithEvents LabelEx1 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblTaxRound As System.Windows.Forms.Label
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents lblUserNm As System.Windows.Forms.Label
    Friend WithEvents btnSwitch As System.Windows.Forms.Button
    Friend WithEvents iedUserNm As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents iedMemo As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblSettleM As System.Windows.Forms.Label
    Friend WithEvents lblSettleD As System.Windows.Forms.Label
    Friend WithEvents icoTaxRound As TORVAVIK.Win.Controls.ComboEx
    Friend WithEvents icoSettleD As TORVAVIK.Win.Controls.ComboEx
    Friend WithEvents inuSettleM As TORVAVIK.Win.Controls.NumberEx
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents eshList As TORVAVIK.Win.Controls.SheetEx
End Class
