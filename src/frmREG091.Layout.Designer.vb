Partial Class frmREG091
    Inherits BraleVio.frmBase

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmREG091))
        Me.pnlRunButton = New System.Windows.Forms.Panel
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnReg = New System.Windows.Forms.Button
        Me.grpParent1 = New System.Windows.Forms.GroupBox
        Me.btnCustHonorific = New System.Windows.Forms.Button
        Me.lblStaffNm = New TORVAVIK.Win.Controls.LabelEx
        Me.btnAddress = New System.Windows.Forms.Button
        Me.lblClassCd = New TORVAVIK.Win.Controls.LabelEx
        Me.icoClassCd = New TORVAVIK.Win.Controls.ComboEx
        Me.icoTradeHonorific = New TORVAVIK.Win.Controls.ComboEx
        Me.iedIndustryCd = New TORVAVIK.Win.Controls.EditEx
        Me.lblIndustryNm = New TORVAVIK.Win.Controls.LabelEx
        Me.iedTradeCharge = New TORVAVIK.Win.Controls.EditEx
        Me.lblTradeHonorific = New TORVAVIK.Win.Controls.LabelEx
        Me.lblTradeCharge = New TORVAVIK.Win.Controls.LabelEx
        Me.iedStaffCd = New TORVAVIK.Win.Controls.EditEx
        Me.idaOutOrdDt = New TORVAVIK.Win.Controls.DateEx
        Me.lblMemo = New TORVAVIK.Win.Controls.LabelEx
        Me.iedMemo = New TORVAVIK.Win.Controls.EditEx
        Me.lblOutOrdDt = New TORVAVIK.Win.Controls.LabelEx
        Me.iedTradeCd = New TORVAVIK.Win.Controls.EditEx
        Me.lblTradeNm = New TORVAVIK.Win.Controls.LabelEx
        Me.iedFormalNm1 = New TORVAVIK.Win.Controls.EditEx
        Me.btnStaffCd = New System.Windows.Forms.Button
        Me.lblStaffCd = New TORVAVIK.Win.Controls.LabelEx
        Me.btnIndustryCd = New System.Windows.Forms.Button
        Me.btnTradeCd = New System.Windows.Forms.Button
        Me.btnFormalNm = New System.Windows.Forms.Button
        Me.lblIndustryCd = New TORVAVIK.Win.Controls.LabelEx
        Me.lblFormalNm1 = New TORVAVIK.Win.Controls.LabelEx
        Me.lblTradeCd = New TORVAVIK.Win.Controls.LabelEx
        Me.lblOutOrdNo = New TORVAVIK.Win.Controls.LabelEx
        Me.iedOutOrdNo = New TORVAVIK.Win.Controls.EditEx
        Me.btnDetailAdd = New System.Windows.Forms.Button
        Me.btnDetailDel = New System.Windows.Forms.Button
        Me.eshDetail = New TORVAVIK.Win.Controls.SheetEx
        Me.btnDisp = New System.Windows.Forms.Button
        Me.btnOutOrdNo = New System.Windows.Forms.Button
        Me.lblSum = New TORVAVIK.Win.Controls.LabelEx
        Me.lblSumTitle = New TORVAVIK.Win.Controls.LabelEx
        Me.pnlRunButton.SuspendLayout()
        Me.grpParent1.SuspendLayout()
        CType(Me.icoClassCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icoTradeHonorific, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedIndustryCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedTradeCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedStaffCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.idaOutOrdDt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedTradeCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedFormalNm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedOutOrdNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.eshDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRunButton
        '
        Me.pnlRunButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRunButton.BackColor = System.Drawing.Color.Navy
        Me.pnlRunButton.Controls.Add(Me.btnBack)
        Me.pnlRunButton.Controls.Add(Me.btnPrint)
        Me.pnlRunButton.Controls.Add(Me.btnClose)
        Me.pnlRunButton.Controls.Add(Me.btnClear)
        Me.pnlRunButton.Controls.Add(Me.btnReg)
        Me.pnlRunButton.Location = New System.Drawing.Point(-3, 604)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(960, 24)
        Me.pnlRunButton.TabIndex = 70
        Me.pnlRunButton.Tag = "3"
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
        Me.btnBack.TabIndex = 51
        Me.btnBack.Tag = "3"
        Me.btnBack.Text = "戻　る"
        Me.btnBack.UseVisualStyleBackColor = False
        Me.btnBack.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackColor = System.Drawing.Color.Navy
        Me.btnPrint.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnPrint.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.ForeColor = System.Drawing.Color.White
        Me.btnPrint.Location = New System.Drawing.Point(0, 0)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 24)
        Me.btnPrint.TabIndex = 41
        Me.btnPrint.Tag = "3"
        Me.btnPrint.Text = "印　刷"
        Me.btnPrint.UseVisualStyleBackColor = False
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
        Me.btnClose.TabIndex = 52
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
        Me.btnClear.Location = New System.Drawing.Point(320, 0)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 24)
        Me.btnClear.TabIndex = 45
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
        Me.btnReg.Location = New System.Drawing.Point(720, 0)
        Me.btnReg.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(80, 24)
        Me.btnReg.TabIndex = 50
        Me.btnReg.Tag = "3"
        Me.btnReg.Text = "登　録"
        Me.btnReg.UseVisualStyleBackColor = False
        '
        'grpParent1
        '
        Me.grpParent1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpParent1.Controls.Add(Me.btnCustHonorific)
        Me.grpParent1.Controls.Add(Me.lblStaffNm)
        Me.grpParent1.Controls.Add(Me.btnAddress)
        Me.grpParent1.Controls.Add(Me.lblClassCd)
        Me.grpParent1.Controls.Add(Me.icoClassCd)
        Me.grpParent1.Controls.Add(Me.icoTradeHonorific)
        Me.grpParent1.Controls.Add(Me.iedIndustryCd)
        Me.grpParent1.Controls.Add(Me.lblIndustryNm)
        Me.grpParent1.Controls.Add(Me.iedTradeCharge)
        Me.grpParent1.Controls.Add(Me.lblTradeHonorific)
        Me.grpParent1.Controls.Add(Me.lblTradeCharge)
        Me.grpParent1.Controls.Add(Me.iedStaffCd)
        Me.grpParent1.Controls.Add(Me.idaOutOrdDt)
        Me.grpParent1.Controls.Add(Me.lblMemo)
        Me.grpParent1.Controls.Add(Me.iedMemo)
        Me.grpParent1.Controls.Add(Me.lblOutOrdDt)
        Me.grpParent1.Controls.Add(Me.iedTradeCd)
        Me.grpParent1.Controls.Add(Me.lblTradeNm)
        Me.grpParent1.Controls.Add(Me.iedFormalNm1)
        Me.grpParent1.Controls.Add(Me.btnStaffCd)
        Me.grpParent1.Controls.Add(Me.lblStaffCd)
        Me.grpParent1.Controls.Add(Me.btnIndustryCd)
        Me.grpParent1.Controls.Add(Me.btnTradeCd)
        Me.grpParent1.Controls.Add(Me.btnFormalNm)
        Me.grpParent1.Controls.Add(Me.lblIndustryCd)
        Me.grpParent1.Controls.Add(Me.lblFormalNm1)
        Me.grpParent1.Controls.Add(Me.lblTradeCd)
        Me.grpParent1.Location = New System.Drawing.Point(8, 44)
        Me.grpParent1.Name = "grpParent1"
        Me.grpParent1.Size = New System.Drawing.Size(936, 184)
        Me.grpParent1.TabIndex = 9
        Me.grpParent1.TabStop = False
        '
        'btnCustHonorific
        '
        Me.btnCustHonorific.FlatAppearance.BorderSize = 0
        Me.btnCustHonorific.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCustHonorific.Image = CType(resources.GetObject("btnCustHonorific.Image"), System.Drawing.Image)
        Me.btnCustHonorific.Location = New System.Drawing.Point(736, 80)
        Me.btnCustHonorific.Name = "btnCustHonorific"
        Me.btnCustHonorific.Size = New System.Drawing.Size(28, 28)
        Me.btnCustHonorific.TabIndex = 100
        Me.btnCustHonorific.TabStop = False
        Me.btnCustHonorific.Tag = "1"
        Me.btnCustHonorific.UseVisualStyleBackColor = True
        '
        'lblStaffNm
        '
        Me.lblStaffNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStaffNm.Location = New System.Drawing.Point(368, 20)
        Me.lblStaffNm.Name = "lblStaffNm"
        Me.lblStaffNm.Size = New System.Drawing.Size(144, 20)
        Me.lblStaffNm.TabIndex = 4
        Me.lblStaffNm.Tag = "USER_CD"
        Me.lblStaffNm.Text = "ああああああああああ"
        Me.lblStaffNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAddress
        '
        Me.btnAddress.Location = New System.Drawing.Point(468, 113)
        Me.btnAddress.Name = "btnAddress"
        Me.btnAddress.Size = New System.Drawing.Size(80, 24)
        Me.btnAddress.TabIndex = 17
        Me.btnAddress.Text = "住所"
        Me.btnAddress.UseVisualStyleBackColor = True
        '
        'lblClassCd
        '
        Me.lblClassCd.AutoSize = True
        Me.lblClassCd.Location = New System.Drawing.Point(568, 120)
        Me.lblClassCd.Name = "lblClassCd"
        Me.lblClassCd.Size = New System.Drawing.Size(29, 12)
        Me.lblClassCd.TabIndex = 22
        Me.lblClassCd.Text = "分類"
        '
        'icoClassCd
        '
        Me.icoClassCd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.icoClassCd.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.icoClassCd.IntegralHeight = False
        Me.icoClassCd.LengthAsByte = False
        Me.icoClassCd.Location = New System.Drawing.Point(648, 116)
        Me.icoClassCd.MaxLength = 0
        Me.icoClassCd.Name = "icoClassCd"
        Me.icoClassCd.Size = New System.Drawing.Size(160, 20)
        Me.icoClassCd.TabIndex = 23
        Me.icoClassCd.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.icoClassCd.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.icoClassCd.Value = ""
        '
        'icoTradeHonorific
        '
        Me.icoTradeHonorific.HighlightText = GrapeCity.Win.Input.HighlightText.All
        Me.icoTradeHonorific.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.icoTradeHonorific.IntegralHeight = False
        Me.icoTradeHonorific.LengthAsByte = True
        Me.icoTradeHonorific.Location = New System.Drawing.Point(648, 84)
        Me.icoTradeHonorific.MaxLength = 10
        Me.icoTradeHonorific.Name = "icoTradeHonorific"
        Me.icoTradeHonorific.Size = New System.Drawing.Size(88, 20)
        Me.icoTradeHonorific.TabIndex = 21
        Me.icoTradeHonorific.Tag = "HONORIFIC"
        Me.icoTradeHonorific.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.icoTradeHonorific.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.icoTradeHonorific.Value = "ＮＮＮＮＮ"
        '
        'iedIndustryCd
        '
        Me.iedIndustryCd.AllowSpace = GrapeCity.Win.Input.AllowSpace.None
        Me.iedIndustryCd.AutoPad = True
        Me.iedIndustryCd.Format = "A9"
        Me.iedIndustryCd.HighlightText = True
        Me.iedIndustryCd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedIndustryCd.LengthAsByte = True
        Me.iedIndustryCd.Location = New System.Drawing.Point(88, 52)
        Me.iedIndustryCd.MaxLength = 10
        Me.iedIndustryCd.Name = "iedIndustryCd"
        Me.iedIndustryCd.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedIndustryCd.Size = New System.Drawing.Size(72, 20)
        Me.iedIndustryCd.TabIndex = 10
        Me.iedIndustryCd.Tag = "INDUSTRY_CD"
        Me.iedIndustryCd.Text = "XXXXXXXXXX"
        Me.iedIndustryCd.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedIndustryCd.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'lblIndustryNm
        '
        Me.lblIndustryNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndustryNm.Location = New System.Drawing.Point(169, 52)
        Me.lblIndustryNm.Name = "lblIndustryNm"
        Me.lblIndustryNm.Size = New System.Drawing.Size(369, 20)
        Me.lblIndustryNm.TabIndex = 11
        Me.lblIndustryNm.Tag = "INDUSTRY_CD"
        Me.lblIndustryNm.Text = "ああああああああああああああああああああああああああああああ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblIndustryNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iedTradeCharge
        '
        Me.iedTradeCharge.AutoPad = False
        Me.iedTradeCharge.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedTradeCharge.HighlightText = True
        Me.iedTradeCharge.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedTradeCharge.LengthAsByte = True
        Me.iedTradeCharge.Location = New System.Drawing.Point(648, 52)
        Me.iedTradeCharge.MaxLength = 20
        Me.iedTradeCharge.Name = "iedTradeCharge"
        Me.iedTradeCharge.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedTradeCharge.Size = New System.Drawing.Size(136, 20)
        Me.iedTradeCharge.TabIndex = 19
        Me.iedTradeCharge.Text = "ＮＮＮＮＮＮＮＮＮＮ"
        Me.iedTradeCharge.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedTradeCharge.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'lblTradeHonorific
        '
        Me.lblTradeHonorific.AutoSize = True
        Me.lblTradeHonorific.Location = New System.Drawing.Point(568, 88)
        Me.lblTradeHonorific.Name = "lblTradeHonorific"
        Me.lblTradeHonorific.Size = New System.Drawing.Size(29, 12)
        Me.lblTradeHonorific.TabIndex = 20
        Me.lblTradeHonorific.Text = "敬称"
        '
        'lblTradeCharge
        '
        Me.lblTradeCharge.AutoSize = True
        Me.lblTradeCharge.Location = New System.Drawing.Point(568, 56)
        Me.lblTradeCharge.Name = "lblTradeCharge"
        Me.lblTradeCharge.Size = New System.Drawing.Size(65, 12)
        Me.lblTradeCharge.TabIndex = 18
        Me.lblTradeCharge.Text = "発注先担当"
        '
        'iedStaffCd
        '
        Me.iedStaffCd.AutoPad = True
        Me.iedStaffCd.HighlightText = True
        Me.iedStaffCd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedStaffCd.LengthAsByte = True
        Me.iedStaffCd.Location = New System.Drawing.Point(288, 20)
        Me.iedStaffCd.MaxLength = 10
        Me.iedStaffCd.Name = "iedStaffCd"
        Me.iedStaffCd.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedStaffCd.Size = New System.Drawing.Size(72, 20)
        Me.iedStaffCd.TabIndex = 3
        Me.iedStaffCd.Tag = "USER_CD"
        Me.iedStaffCd.Text = "XXXXXXXXXX"
        Me.iedStaffCd.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedStaffCd.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'idaOutOrdDt
        '
        Me.idaOutOrdDt.DisplayFormat = New GrapeCity.Win.Input.DateDisplayFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDt.Format = New GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDt.HighlightText = GrapeCity.Win.Input.HighlightText.All
        Me.idaOutOrdDt.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.idaOutOrdDt.Location = New System.Drawing.Point(88, 20)
        Me.idaOutOrdDt.Name = "idaOutOrdDt"
        Me.idaOutOrdDt.Size = New System.Drawing.Size(88, 20)
        Me.idaOutOrdDt.TabIndex = 1
        Me.idaOutOrdDt.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.idaOutOrdDt.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.idaOutOrdDt.Value = New GrapeCity.Win.Input.DateTimeEx(New Date(2006, 5, 24, 0, 0, 0, 0))
        '
        'lblMemo
        '
        Me.lblMemo.AutoSize = True
        Me.lblMemo.Location = New System.Drawing.Point(16, 152)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(29, 12)
        Me.lblMemo.TabIndex = 28
        Me.lblMemo.Text = "備考"
        '
        'iedMemo
        '
        Me.iedMemo.AutoPad = False
        Me.iedMemo.HighlightText = True
        Me.iedMemo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedMemo.LengthAsByte = True
        Me.iedMemo.Location = New System.Drawing.Point(88, 148)
        Me.iedMemo.MaxLength = 200
        Me.iedMemo.Name = "iedMemo"
        Me.iedMemo.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedMemo.Size = New System.Drawing.Size(724, 20)
        Me.iedMemo.TabIndex = 29
        Me.iedMemo.Text = "ああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああああ"
        Me.iedMemo.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedMemo.TextVAlign = GrapeCity.Win.Input.AlignVertical.Top
        '
        'lblOutOrdDt
        '
        Me.lblOutOrdDt.AutoSize = True
        Me.lblOutOrdDt.Location = New System.Drawing.Point(16, 24)
        Me.lblOutOrdDt.Name = "lblOutOrdDt"
        Me.lblOutOrdDt.Size = New System.Drawing.Size(41, 12)
        Me.lblOutOrdDt.TabIndex = 0
        Me.lblOutOrdDt.Text = "発注日"
        '
        'iedTradeCd
        '
        Me.iedTradeCd.AllowSpace = GrapeCity.Win.Input.AllowSpace.None
        Me.iedTradeCd.AutoPad = True
        Me.iedTradeCd.Format = "A9"
        Me.iedTradeCd.HighlightText = True
        Me.iedTradeCd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedTradeCd.LengthAsByte = True
        Me.iedTradeCd.Location = New System.Drawing.Point(88, 84)
        Me.iedTradeCd.MaxLength = 10
        Me.iedTradeCd.Name = "iedTradeCd"
        Me.iedTradeCd.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedTradeCd.Size = New System.Drawing.Size(72, 20)
        Me.iedTradeCd.TabIndex = 13
        Me.iedTradeCd.Tag = "TRADE_CD"
        Me.iedTradeCd.Text = "XXXXXXXXXX"
        Me.iedTradeCd.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedTradeCd.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'lblTradeNm
        '
        Me.lblTradeNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTradeNm.Location = New System.Drawing.Point(169, 84)
        Me.lblTradeNm.Name = "lblTradeNm"
        Me.lblTradeNm.Size = New System.Drawing.Size(369, 20)
        Me.lblTradeNm.TabIndex = 14
        Me.lblTradeNm.Tag = "TRADE_CD"
        Me.lblTradeNm.Text = "ああああああああああああああああああああああああああああああ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblTradeNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iedFormalNm1
        '
        Me.iedFormalNm1.AutoPad = False
        Me.iedFormalNm1.DisabledForeColor = System.Drawing.SystemColors.ControlText
        Me.iedFormalNm1.HighlightText = True
        Me.iedFormalNm1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.iedFormalNm1.LengthAsByte = True
        Me.iedFormalNm1.Location = New System.Drawing.Point(88, 116)
        Me.iedFormalNm1.MaxLength = 60
        Me.iedFormalNm1.Name = "iedFormalNm1"
        Me.iedFormalNm1.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedFormalNm1.Size = New System.Drawing.Size(376, 20)
        Me.iedFormalNm1.TabIndex = 16
        Me.iedFormalNm1.Text = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        Me.iedFormalNm1.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedFormalNm1.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'btnStaffCd
        '
        Me.btnStaffCd.BackColor = System.Drawing.Color.Green
        Me.btnStaffCd.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnStaffCd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnStaffCd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStaffCd.ForeColor = System.Drawing.Color.White
        Me.btnStaffCd.Location = New System.Drawing.Point(202, 18)
        Me.btnStaffCd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnStaffCd.Name = "btnStaffCd"
        Me.btnStaffCd.Size = New System.Drawing.Size(82, 24)
        Me.btnStaffCd.TabIndex = 2
        Me.btnStaffCd.Tag = "1"
        Me.btnStaffCd.Text = "発注担当"
        Me.btnStaffCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStaffCd.UseVisualStyleBackColor = False
        '
        'lblStaffCd
        '
        Me.lblStaffCd.AutoSize = True
        Me.lblStaffCd.Location = New System.Drawing.Point(209, 24)
        Me.lblStaffCd.Name = "lblStaffCd"
        Me.lblStaffCd.Size = New System.Drawing.Size(53, 12)
        Me.lblStaffCd.TabIndex = 21
        Me.lblStaffCd.Text = "発注担当"
        '
        'btnIndustryCd
        '
        Me.btnIndustryCd.BackColor = System.Drawing.Color.Green
        Me.btnIndustryCd.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnIndustryCd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnIndustryCd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIndustryCd.ForeColor = System.Drawing.Color.White
        Me.btnIndustryCd.Location = New System.Drawing.Point(11, 51)
        Me.btnIndustryCd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnIndustryCd.Name = "btnIndustryCd"
        Me.btnIndustryCd.Size = New System.Drawing.Size(70, 24)
        Me.btnIndustryCd.TabIndex = 9
        Me.btnIndustryCd.Tag = "1"
        Me.btnIndustryCd.Text = "業種区分"
        Me.btnIndustryCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIndustryCd.UseVisualStyleBackColor = False
        '
        'btnTradeCd
        '
        Me.btnTradeCd.BackColor = System.Drawing.Color.Green
        Me.btnTradeCd.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnTradeCd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnTradeCd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTradeCd.ForeColor = System.Drawing.Color.White
        Me.btnTradeCd.Location = New System.Drawing.Point(11, 84)
        Me.btnTradeCd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTradeCd.Name = "btnTradeCd"
        Me.btnTradeCd.Size = New System.Drawing.Size(70, 24)
        Me.btnTradeCd.TabIndex = 12
        Me.btnTradeCd.Tag = "1"
        Me.btnTradeCd.Text = "発注先"
        Me.btnTradeCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTradeCd.UseVisualStyleBackColor = False
        '
        'btnFormalNm
        '
        Me.btnFormalNm.BackColor = System.Drawing.Color.Green
        Me.btnFormalNm.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnFormalNm.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnFormalNm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFormalNm.ForeColor = System.Drawing.Color.White
        Me.btnFormalNm.Location = New System.Drawing.Point(11, 116)
        Me.btnFormalNm.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFormalNm.Name = "btnFormalNm"
        Me.btnFormalNm.Size = New System.Drawing.Size(70, 24)
        Me.btnFormalNm.TabIndex = 15
        Me.btnFormalNm.Tag = "1"
        Me.btnFormalNm.Text = "正式名称"
        Me.btnFormalNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFormalNm.UseVisualStyleBackColor = False
        '
        'lblIndustryCd
        '
        Me.lblIndustryCd.AutoSize = True
        Me.lblIndustryCd.Location = New System.Drawing.Point(16, 56)
        Me.lblIndustryCd.Name = "lblIndustryCd"
        Me.lblIndustryCd.Size = New System.Drawing.Size(53, 12)
        Me.lblIndustryCd.TabIndex = 97
        Me.lblIndustryCd.Text = "業種区分"
        '
        'lblFormalNm1
        '
        Me.lblFormalNm1.AutoSize = True
        Me.lblFormalNm1.Location = New System.Drawing.Point(16, 122)
        Me.lblFormalNm1.Name = "lblFormalNm1"
        Me.lblFormalNm1.Size = New System.Drawing.Size(53, 12)
        Me.lblFormalNm1.TabIndex = 6
        Me.lblFormalNm1.Text = "正式名称"
        '
        'lblTradeCd
        '
        Me.lblTradeCd.AutoSize = True
        Me.lblTradeCd.Location = New System.Drawing.Point(16, 90)
        Me.lblTradeCd.Name = "lblTradeCd"
        Me.lblTradeCd.Size = New System.Drawing.Size(41, 12)
        Me.lblTradeCd.TabIndex = 97
        Me.lblTradeCd.Text = "発注先"
        '
        'lblOutOrdNo
        '
        Me.lblOutOrdNo.AutoSize = True
        Me.lblOutOrdNo.Location = New System.Drawing.Point(20, 18)
        Me.lblOutOrdNo.Name = "lblOutOrdNo"
        Me.lblOutOrdNo.Size = New System.Drawing.Size(41, 12)
        Me.lblOutOrdNo.TabIndex = 0
        Me.lblOutOrdNo.Text = "発注No"
        '
        'iedOutOrdNo
        '
        Me.iedOutOrdNo.AllowSpace = GrapeCity.Win.Input.AllowSpace.None
        Me.iedOutOrdNo.AutoPad = True
        Me.iedOutOrdNo.Format = "A9"
        Me.iedOutOrdNo.HighlightText = True
        Me.iedOutOrdNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.iedOutOrdNo.LengthAsByte = True
        Me.iedOutOrdNo.Location = New System.Drawing.Point(96, 14)
        Me.iedOutOrdNo.MaxLength = 10
        Me.iedOutOrdNo.Name = "iedOutOrdNo"
        Me.iedOutOrdNo.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedOutOrdNo.Size = New System.Drawing.Size(72, 20)
        Me.iedOutOrdNo.TabIndex = 6
        Me.iedOutOrdNo.Tag = "OUT_ORD_NO"
        Me.iedOutOrdNo.Text = "XXXXXXXXXX"
        Me.iedOutOrdNo.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedOutOrdNo.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'btnDetailAdd
        '
        Me.btnDetailAdd.Location = New System.Drawing.Point(8, 236)
        Me.btnDetailAdd.Name = "btnDetailAdd"
        Me.btnDetailAdd.Size = New System.Drawing.Size(80, 24)
        Me.btnDetailAdd.TabIndex = 10
        Me.btnDetailAdd.Text = "追　加"
        Me.btnDetailAdd.UseVisualStyleBackColor = True
        '
        'btnDetailDel
        '
        Me.btnDetailDel.Location = New System.Drawing.Point(96, 236)
        Me.btnDetailDel.Name = "btnDetailDel"
        Me.btnDetailDel.Size = New System.Drawing.Size(80, 24)
        Me.btnDetailDel.TabIndex = 11
        Me.btnDetailDel.Text = "削　除"
        Me.btnDetailDel.UseVisualStyleBackColor = True
        '
        'eshDetail
        '
        Me.eshDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eshDetail.AutoSort = False
        Me.eshDetail.Data = CType(resources.GetObject("eshDetail.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.eshDetail.Location = New System.Drawing.Point(8, 264)
        Me.eshDetail.Name = "eshDetail"
        Me.eshDetail.Size = New System.Drawing.Size(936, 304)
        Me.eshDetail.SortAscString = "▲"
        Me.eshDetail.SortDescString = "▼"
        Me.eshDetail.SrotString = TORVAVIK.Win.Controls.SheetEx.SrotStrings.Triangle_Black
        Me.eshDetail.TabIndex = 12
        '
        'btnDisp
        '
        Me.btnDisp.Location = New System.Drawing.Point(176, 12)
        Me.btnDisp.Name = "btnDisp"
        Me.btnDisp.Size = New System.Drawing.Size(80, 24)
        Me.btnDisp.TabIndex = 7
        Me.btnDisp.Text = "表　示"
        Me.btnDisp.UseVisualStyleBackColor = True
        '
        'btnOutOrdNo
        '
        Me.btnOutOrdNo.BackColor = System.Drawing.Color.Green
        Me.btnOutOrdNo.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnOutOrdNo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnOutOrdNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOutOrdNo.ForeColor = System.Drawing.Color.White
        Me.btnOutOrdNo.Location = New System.Drawing.Point(15, 12)
        Me.btnOutOrdNo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOutOrdNo.Name = "btnOutOrdNo"
        Me.btnOutOrdNo.Size = New System.Drawing.Size(70, 24)
        Me.btnOutOrdNo.TabIndex = 5
        Me.btnOutOrdNo.Tag = "1"
        Me.btnOutOrdNo.Text = "発注No"
        Me.btnOutOrdNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOutOrdNo.UseVisualStyleBackColor = False
        '
        'lblSum
        '
        Me.lblSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSum.Location = New System.Drawing.Point(804, 576)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.Size = New System.Drawing.Size(112, 20)
        Me.lblSum.TabIndex = 73
        Me.lblSum.Tag = "SUM__PRICE"
        Me.lblSum.Text = "999,999,999,999"
        Me.lblSum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSum.UseMnemonic = False
        '
        'lblSumTitle
        '
        Me.lblSumTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumTitle.AutoSize = True
        Me.lblSumTitle.Location = New System.Drawing.Point(744, 580)
        Me.lblSumTitle.Name = "lblSumTitle"
        Me.lblSumTitle.Size = New System.Drawing.Size(53, 12)
        Me.lblSumTitle.TabIndex = 72
        Me.lblSumTitle.Text = "合計金額"
        Me.lblSumTitle.UseMnemonic = False
        '
        'frmREG091
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(954, 628)
        Me.Controls.Add(Me.lblSum)
        Me.Controls.Add(Me.lblSumTitle)
        Me.Controls.Add(Me.btnDisp)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Controls.Add(Me.iedOutOrdNo)
        Me.Controls.Add(Me.btnDetailAdd)
        Me.Controls.Add(Me.btnDetailDel)
        Me.Controls.Add(Me.eshDetail)
        Me.Controls.Add(Me.grpParent1)
        Me.Controls.Add(Me.btnOutOrdNo)
        Me.Controls.Add(Me.lblOutOrdNo)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmREG091"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "注文書作成"
        Me.pnlRunButton.ResumeLayout(False)
        Me.grpParent1.ResumeLayout(False)
        Me.grpParent1.PerformLayout()
        CType(Me.icoClassCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icoTradeHonorific, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedIndustryCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedTradeCharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedStaffCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.idaOutOrdDt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedTradeCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedFormalNm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedOutOrdNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.eshDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
