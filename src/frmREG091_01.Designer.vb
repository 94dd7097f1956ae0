<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmREG091_01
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmREG091_01))
        Me.icoClassCd = New ISJ.Win.Controls.ComboEx
        Me.lblClassCd = New ISJ.Win.Controls.LabelEx
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnMenu = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.pnlRunButton = New System.Windows.Forms.Panel
        Me.idaReceiveTime = New ISJ.Win.Controls.DateEx
        Me.idaReceiveDt = New ISJ.Win.Controls.DateEx
        Me.lblReceiveDt = New ISJ.Win.Controls.LabelEx
        Me.btnDeliveryPlace = New System.Windows.Forms.Button
        Me.lblConSectionNm = New ISJ.Win.Controls.LabelEx
        Me.iedConSectionCd = New ISJ.Win.Controls.EditEx
        Me.inuReceiveKindId = New ISJ.Win.Controls.NumberEx
        Me.inuAddressId = New ISJ.Win.Controls.NumberEx
        Me.lblLotOrderCnt = New ISJ.Win.Controls.LabelEx
        Me.lblReceiveCd = New ISJ.Win.Controls.LabelEx
        Me.lblAddressCd = New ISJ.Win.Controls.LabelEx
        Me.icoReceiveNm = New ISJ.Win.Controls.ComboEx
        Me.icoDeliveryPlace = New ISJ.Win.Controls.ComboEx
        Me.icoUnit = New ISJ.Win.Controls.ComboEx
        Me.lblTitleMinQuantity = New ISJ.Win.Controls.LabelEx
        Me.lblQuantity = New ISJ.Win.Controls.LabelEx
        Me.inuQuantity = New ISJ.Win.Controls.NumberEx
        Me.iedMaterialCd = New ISJ.Win.Controls.EditEx
        Me.Label2 = New ISJ.Win.Controls.LabelEx
        Me.iedDeliveryMemo = New ISJ.Win.Controls.EditEx
        Me.Label1 = New ISJ.Win.Controls.LabelEx
        Me.lblDeliveryMemo = New ISJ.Win.Controls.LabelEx
        Me.lblMemoNotes = New ISJ.Win.Controls.LabelEx
        Me.lblDetailMemo = New ISJ.Win.Controls.LabelEx
        Me.iedDetailMemo = New ISJ.Win.Controls.EditEx
        Me.lblPrice = New ISJ.Win.Controls.LabelEx
        Me.lblUnitPrice = New ISJ.Win.Controls.LabelEx
        Me.inuPrice = New ISJ.Win.Controls.NumberEx
        Me.inuUnitPrice = New ISJ.Win.Controls.NumberEx
        Me.idaDeliveryDt = New ISJ.Win.Controls.DateEx
        Me.lblCatalog = New ISJ.Win.Controls.LabelEx
        Me.lblDeliveryDt = New ISJ.Win.Controls.LabelEx
        Me.btnConSectionCd = New System.Windows.Forms.Button
        Me.lblDeliveryPlace = New ISJ.Win.Controls.LabelEx
        Me.lblConSectionCd = New ISJ.Win.Controls.LabelEx
        Me.iedCatalog = New ISJ.Win.Controls.EditEx
        Me.iedMaterialNm = New ISJ.Win.Controls.EditEx
        Me.btnReceiveCd = New System.Windows.Forms.Button
        Me.lblReceive = New ISJ.Win.Controls.LabelEx
        Me.btnMaterialCd = New System.Windows.Forms.Button
        Me.lblMaterialCd = New ISJ.Win.Controls.LabelEx
        Me.grpTab = New System.Windows.Forms.GroupBox
        Me.btnReceive = New System.Windows.Forms.Button
        Me.btnDelivery = New System.Windows.Forms.Button
        CType(Me.icoClassCd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRunButton.SuspendLayout()
        CType(Me.idaReceiveTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.idaReceiveDt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedConSectionCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inuReceiveKindId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inuAddressId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icoReceiveNm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icoDeliveryPlace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icoUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inuQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedMaterialCd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedDeliveryMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedDetailMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inuPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inuUnitPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.idaDeliveryDt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedCatalog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedMaterialNm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'icoClassCd
        '
        CType(Me.icoClassCd, GrapeCity.Win.Input.Combo).DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.icoClassCd.ImeMode = System.Windows.Forms.ImeMode.On
        CType(Me.icoClassCd, GrapeCity.Win.Input.Combo).IntegralHeight = False
        Me.icoClassCd.LengthAsByte = False
        Me.icoClassCd.Location = New System.Drawing.Point(92, 16)
        Me.icoClassCd.MaxLength = 0
        Me.icoClassCd.Name = "icoClassCd"
        Me.icoClassCd.Size = New System.Drawing.Size(160, 20)
        Me.icoClassCd.TabIndex = 1
        CType(Me.icoClassCd, GrapeCity.Win.Input.EditBase).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.icoClassCd, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        CType(Me.icoClassCd, GrapeCity.Win.Input.Combo).Value = ""
        '
        'lblClassCd
        '
        Me.lblClassCd.AutoSize = True
        Me.lblClassCd.Location = New System.Drawing.Point(24, 20)
        Me.lblClassCd.Name = "lblClassCd"
        Me.lblClassCd.Size = New System.Drawing.Size(29, 12)
        Me.lblClassCd.TabIndex = 0
        Me.lblClassCd.Text = "分類"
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
        'btnMenu
        '
        Me.btnMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenu.BackColor = System.Drawing.Color.Navy
        Me.btnMenu.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnMenu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMenu.Location = New System.Drawing.Point(775, 0)
        Me.btnMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(80, 24)
        Me.btnMenu.TabIndex = 3
        Me.btnMenu.Tag = "3"
        Me.btnMenu.Text = "メニュー"
        Me.btnMenu.UseVisualStyleBackColor = False
        Me.btnMenu.Visible = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.Navy
        Me.btnOk.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnOk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.ForeColor = System.Drawing.Color.White
        Me.btnOk.Location = New System.Drawing.Point(535, 0)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 24)
        Me.btnOk.TabIndex = 49
        Me.btnOk.Tag = "3"
        Me.btnOk.Text = "Ｏ　Ｋ"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.BackColor = System.Drawing.Color.Navy
        Me.btnBack.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(695, 0)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(80, 24)
        Me.btnBack.TabIndex = 50
        Me.btnBack.Tag = "3"
        Me.btnBack.Text = "戻　る"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'pnlRunButton
        '
        Me.pnlRunButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRunButton.BackColor = System.Drawing.Color.Navy
        Me.pnlRunButton.Controls.Add(Me.btnBack)
        Me.pnlRunButton.Controls.Add(Me.btnOk)
        Me.pnlRunButton.Controls.Add(Me.btnMenu)
        Me.pnlRunButton.Controls.Add(Me.btnClear)
        Me.pnlRunButton.Location = New System.Drawing.Point(-3, 364)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(855, 24)
        Me.pnlRunButton.TabIndex = 71
        Me.pnlRunButton.Tag = "3"
        '
        'idaReceiveTime
        '
        CType(Me.idaReceiveTime, GrapeCity.Win.Input.Date).DisplayFormat = New GrapeCity.Win.Input.DateDisplayFormat("HH:mm", "", "")
        CType(Me.idaReceiveTime, GrapeCity.Win.Input.Date).DropDown = New GrapeCity.Win.Input.DropDown(CType(0, GrapeCity.Win.Input.ButtonPosition), False, CType(0, GrapeCity.Win.Input.Visibility), System.Windows.Forms.FlatStyle.System)
        CType(Me.idaReceiveTime, GrapeCity.Win.Input.Date).Format = New GrapeCity.Win.Input.DateFormat("HH:mm", "", "")
        CType(Me.idaReceiveTime, GrapeCity.Win.Input.Date).HighlightText = CType(2, GrapeCity.Win.Input.HighlightText)
        Me.idaReceiveTime.Location = New System.Drawing.Point(559, 97)
        Me.idaReceiveTime.Name = "idaReceiveTime"
        Me.idaReceiveTime.Size = New System.Drawing.Size(40, 20)
        Me.idaReceiveTime.TabIndex = 23
        Me.idaReceiveTime.Tag = ""
        CType(Me.idaReceiveTime, GrapeCity.Win.Input.EditBase).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.idaReceiveTime, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        Me.idaReceiveTime.Value = New GrapeCity.Win.Input.DateTimeEx(New Date(2006, 5, 15, 13, 31, 20, 687))
        '
        'idaReceiveDt
        '
        CType(Me.idaReceiveDt, GrapeCity.Win.Input.Date).DisplayFormat = New GrapeCity.Win.Input.DateDisplayFormat("yyyy/MM/dd", "", "")
        CType(Me.idaReceiveDt, GrapeCity.Win.Input.Date).Format = New GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "")
        CType(Me.idaReceiveDt, GrapeCity.Win.Input.Date).HighlightText = CType(2, GrapeCity.Win.Input.HighlightText)
        Me.idaReceiveDt.Location = New System.Drawing.Point(463, 97)
        Me.idaReceiveDt.Name = "idaReceiveDt"
        Me.idaReceiveDt.Size = New System.Drawing.Size(88, 20)
        Me.idaReceiveDt.TabIndex = 22
        Me.idaReceiveDt.Tag = ""
        CType(Me.idaReceiveDt, GrapeCity.Win.Input.EditBase).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.idaReceiveDt, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        Me.idaReceiveDt.Value = New GrapeCity.Win.Input.DateTimeEx(New Date(2006, 5, 15, 13, 31, 20, 687))
        '
        'lblReceiveDt
        '
        Me.lblReceiveDt.Location = New System.Drawing.Point(387, 101)
        Me.lblReceiveDt.Name = "lblReceiveDt"
        Me.lblReceiveDt.Size = New System.Drawing.Size(60, 12)
        Me.lblReceiveDt.TabIndex = 21
        Me.lblReceiveDt.Tag = ""
        Me.lblReceiveDt.Text = "引取日時"
        Me.lblReceiveDt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblReceiveDt.UseMnemonic = False
        '
        'btnDeliveryPlace
        '
        Me.btnDeliveryPlace.BackColor = System.Drawing.Color.Green
        Me.btnDeliveryPlace.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnDeliveryPlace.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnDeliveryPlace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeliveryPlace.ForeColor = System.Drawing.Color.White
        Me.btnDeliveryPlace.Location = New System.Drawing.Point(15, 131)
        Me.btnDeliveryPlace.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDeliveryPlace.Name = "btnDeliveryPlace"
        Me.btnDeliveryPlace.Size = New System.Drawing.Size(72, 24)
        Me.btnDeliveryPlace.TabIndex = 25
        Me.btnDeliveryPlace.Tag = "1"
        Me.btnDeliveryPlace.Text = "納入場所"
        Me.btnDeliveryPlace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeliveryPlace.UseVisualStyleBackColor = False
        '
        'lblConSectionNm
        '
        Me.lblConSectionNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblConSectionNm.Location = New System.Drawing.Point(167, 241)
        Me.lblConSectionNm.Name = "lblConSectionNm"
        Me.lblConSectionNm.Size = New System.Drawing.Size(272, 20)
        Me.lblConSectionNm.TabIndex = 54
        Me.lblConSectionNm.Tag = "SECTION_CD"
        Me.lblConSectionNm.Text = "ああああああああああああああああああああ"
        Me.lblConSectionNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'iedConSectionCd
        '
        Me.iedConSectionCd.AutoPad = True
        CType(Me.iedConSectionCd, GrapeCity.Win.Input.Edit).HighlightText = True
        Me.iedConSectionCd.ImeMode = System.Windows.Forms.ImeMode.Disable
        CType(Me.iedConSectionCd, GrapeCity.Win.Input.Edit).LengthAsByte = True
        Me.iedConSectionCd.Location = New System.Drawing.Point(87, 241)
        CType(Me.iedConSectionCd, GrapeCity.Win.Input.Edit).MaxLength = 10
        Me.iedConSectionCd.Name = "iedConSectionCd"
        Me.iedConSectionCd.PadString = CType("0", Char)
        Me.iedConSectionCd.Size = New System.Drawing.Size(72, 20)
        Me.iedConSectionCd.TabIndex = 53
        Me.iedConSectionCd.Tag = "SECTION_CD"
        CType(Me.iedConSectionCd, GrapeCity.Win.Input.Edit).Text = "XXXXXXXXXX"
        CType(Me.iedConSectionCd, GrapeCity.Win.Input.Edit).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.iedConSectionCd, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        '
        'inuReceiveKindId
        '
        CType(Me.inuReceiveKindId, GrapeCity.Win.Input.Number).DisplayFormat = New GrapeCity.Win.Input.NumberDisplayFormat("###,###,##0", "", "", "-", "", "", "")
        CType(Me.inuReceiveKindId, GrapeCity.Win.Input.Number).DropDown = New GrapeCity.Win.Input.DropDown(CType(0, GrapeCity.Win.Input.ButtonPosition), True, CType(0, GrapeCity.Win.Input.Visibility), System.Windows.Forms.FlatStyle.System)
        CType(Me.inuReceiveKindId, GrapeCity.Win.Input.Number).Format = New GrapeCity.Win.Input.NumberFormat("###,###,##0", "", "", "-", "", "", "")
        CType(Me.inuReceiveKindId, GrapeCity.Win.Input.Number).HighlightText = True
        Me.inuReceiveKindId.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.inuReceiveKindId.Location = New System.Drawing.Point(583, 169)
        CType(Me.inuReceiveKindId, GrapeCity.Win.Input.Number).MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        CType(Me.inuReceiveKindId, GrapeCity.Win.Input.Number).MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        Me.inuReceiveKindId.Name = "inuReceiveKindId"
        Me.inuReceiveKindId.Size = New System.Drawing.Size(51, 20)
        Me.inuReceiveKindId.TabIndex = 33
        CType(Me.inuReceiveKindId, GrapeCity.Win.Input.EditBase).TextHAlign = CType(1, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.inuReceiveKindId, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        CType(Me.inuReceiveKindId, GrapeCity.Win.Input.Number).Value = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.inuReceiveKindId.Visible = False
        '
        'inuAddressId
        '
        CType(Me.inuAddressId, GrapeCity.Win.Input.Number).DisplayFormat = New GrapeCity.Win.Input.NumberDisplayFormat("###,###,##0", "", "", "-", "", "", "")
        CType(Me.inuAddressId, GrapeCity.Win.Input.Number).DropDown = New GrapeCity.Win.Input.DropDown(CType(0, GrapeCity.Win.Input.ButtonPosition), True, CType(0, GrapeCity.Win.Input.Visibility), System.Windows.Forms.FlatStyle.System)
        CType(Me.inuAddressId, GrapeCity.Win.Input.Number).Format = New GrapeCity.Win.Input.NumberFormat("###,###,##0", "", "", "-", "", "", "")
        CType(Me.inuAddressId, GrapeCity.Win.Input.Number).HighlightText = True
        Me.inuAddressId.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.inuAddressId.Location = New System.Drawing.Point(583, 133)
        CType(Me.inuAddressId, GrapeCity.Win.Input.Number).MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        CType(Me.inuAddressId, GrapeCity.Win.Input.Number).MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        Me.inuAddressId.Name = "inuAddressId"
        Me.inuAddressId.Size = New System.Drawing.Size(51, 20)
        Me.inuAddressId.TabIndex = 28
        CType(Me.inuAddressId, GrapeCity.Win.Input.EditBase).TextHAlign = CType(1, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.inuAddressId, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        CType(Me.inuAddressId, GrapeCity.Win.Input.Number).Value = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.inuAddressId.Visible = False
        '
        'lblLotOrderCnt
        '
        Me.lblLotOrderCnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLotOrderCnt.Location = New System.Drawing.Point(703, 61)
        Me.lblLotOrderCnt.Name = "lblLotOrderCnt"
        Me.lblLotOrderCnt.Size = New System.Drawing.Size(88, 20)
        Me.lblLotOrderCnt.TabIndex = 16
        Me.lblLotOrderCnt.Tag = "LOT_ORDER_CNT"
        Me.lblLotOrderCnt.Text = "999,999,999"
        Me.lblLotOrderCnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLotOrderCnt.UseMnemonic = False
        '
        'lblReceiveCd
        '
        Me.lblReceiveCd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReceiveCd.Location = New System.Drawing.Point(483, 169)
        Me.lblReceiveCd.Name = "lblReceiveCd"
        Me.lblReceiveCd.Size = New System.Drawing.Size(88, 20)
        Me.lblReceiveCd.TabIndex = 32
        Me.lblReceiveCd.Tag = "ADDRESS_CD"
        Me.lblReceiveCd.Text = "7777"
        Me.lblReceiveCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblReceiveCd.UseMnemonic = False
        '
        'lblAddressCd
        '
        Me.lblAddressCd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAddressCd.Location = New System.Drawing.Point(483, 133)
        Me.lblAddressCd.Name = "lblAddressCd"
        Me.lblAddressCd.Size = New System.Drawing.Size(88, 20)
        Me.lblAddressCd.TabIndex = 27
        Me.lblAddressCd.Tag = "ADDRESS_CD"
        Me.lblAddressCd.Text = "7777"
        Me.lblAddressCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAddressCd.UseMnemonic = False
        '
        'icoReceiveNm
        '
        CType(Me.icoReceiveNm, GrapeCity.Win.Input.Combo).HighlightText = CType(2, GrapeCity.Win.Input.HighlightText)
        Me.icoReceiveNm.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        CType(Me.icoReceiveNm, GrapeCity.Win.Input.Combo).IntegralHeight = False
        Me.icoReceiveNm.LengthAsByte = True
        Me.icoReceiveNm.Location = New System.Drawing.Point(87, 169)
        Me.icoReceiveNm.MaxLength = 60
        Me.icoReceiveNm.Name = "icoReceiveNm"
        Me.icoReceiveNm.Size = New System.Drawing.Size(392, 20)
        Me.icoReceiveNm.TabIndex = 31
        Me.icoReceiveNm.Tag = "BDT092.RECEIVE"
        CType(Me.icoReceiveNm, GrapeCity.Win.Input.EditBase).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.icoReceiveNm, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        CType(Me.icoReceiveNm, GrapeCity.Win.Input.Combo).Value = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        '
        'icoDeliveryPlace
        '
        CType(Me.icoDeliveryPlace, GrapeCity.Win.Input.Combo).HighlightText = CType(2, GrapeCity.Win.Input.HighlightText)
        Me.icoDeliveryPlace.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        CType(Me.icoDeliveryPlace, GrapeCity.Win.Input.Combo).IntegralHeight = False
        Me.icoDeliveryPlace.LengthAsByte = True
        Me.icoDeliveryPlace.Location = New System.Drawing.Point(87, 133)
        Me.icoDeliveryPlace.MaxLength = 60
        Me.icoDeliveryPlace.Name = "icoDeliveryPlace"
        Me.icoDeliveryPlace.Size = New System.Drawing.Size(392, 20)
        Me.icoDeliveryPlace.TabIndex = 26
        Me.icoDeliveryPlace.Tag = "BDT092.DELIVERY"
        CType(Me.icoDeliveryPlace, GrapeCity.Win.Input.EditBase).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.icoDeliveryPlace, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        CType(Me.icoDeliveryPlace, GrapeCity.Win.Input.Combo).Value = "ＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮＮ"
        '
        'icoUnit
        '
        CType(Me.icoUnit, GrapeCity.Win.Input.Combo).HighlightText = CType(2, GrapeCity.Win.Input.HighlightText)
        Me.icoUnit.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        CType(Me.icoUnit, GrapeCity.Win.Input.Combo).IntegralHeight = False
        Me.icoUnit.LengthAsByte = True
        Me.icoUnit.Location = New System.Drawing.Point(191, 61)
        Me.icoUnit.MaxLength = 4
        Me.icoUnit.Name = "icoUnit"
        Me.icoUnit.Size = New System.Drawing.Size(48, 20)
        Me.icoUnit.TabIndex = 9
        Me.icoUnit.Tag = ""
        CType(Me.icoUnit, GrapeCity.Win.Input.EditBase).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.icoUnit, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        CType(Me.icoUnit, GrapeCity.Win.Input.Combo).Value = "ＮＮ"
        '
        'lblTitleMinQuantity
        '
        Me.lblTitleMinQuantity.AutoSize = True
        Me.lblTitleMinQuantity.Location = New System.Drawing.Point(611, 65)
        Me.lblTitleMinQuantity.Name = "lblTitleMinQuantity"
        Me.lblTitleMinQuantity.Size = New System.Drawing.Size(77, 12)
        Me.lblTitleMinQuantity.TabIndex = 15
        Me.lblTitleMinQuantity.Tag = ""
        Me.lblTitleMinQuantity.Text = "ロット発注数"
        Me.lblTitleMinQuantity.UseMnemonic = False
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.Location = New System.Drawing.Point(123, 45)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(29, 12)
        Me.lblQuantity.TabIndex = 7
        Me.lblQuantity.Tag = ""
        Me.lblQuantity.Text = "数量"
        Me.lblQuantity.UseMnemonic = False
        '
        'inuQuantity
        '
        CType(Me.inuQuantity, GrapeCity.Win.Input.Number).DisplayFormat = New GrapeCity.Win.Input.NumberDisplayFormat("###,###,##0", "", "", "-", "", "", "")
        CType(Me.inuQuantity, GrapeCity.Win.Input.Number).DropDown = New GrapeCity.Win.Input.DropDown(CType(0, GrapeCity.Win.Input.ButtonPosition), True, CType(0, GrapeCity.Win.Input.Visibility), System.Windows.Forms.FlatStyle.System)
        CType(Me.inuQuantity, GrapeCity.Win.Input.Number).Format = New GrapeCity.Win.Input.NumberFormat("###,###,##0", "", "", "-", "", "", "")
        CType(Me.inuQuantity, GrapeCity.Win.Input.Number).HighlightText = True
        Me.inuQuantity.Location = New System.Drawing.Point(87, 61)
        CType(Me.inuQuantity, GrapeCity.Win.Input.Number).MaxValue = New Decimal(New Integer() {999999999, 0, 0, 0})
        CType(Me.inuQuantity, GrapeCity.Win.Input.Number).MinValue = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.inuQuantity.Name = "inuQuantity"
        Me.inuQuantity.Size = New System.Drawing.Size(96, 20)
        Me.inuQuantity.TabIndex = 8
        Me.inuQuantity.Tag = ""
        CType(Me.inuQuantity, GrapeCity.Win.Input.EditBase).TextHAlign = CType(1, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.inuQuantity, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        CType(Me.inuQuantity, GrapeCity.Win.Input.Number).Value = New Decimal(New Integer() {999999999, 0, 0, 0})
        '
        'iedMaterialCd
        '
        CType(Me.iedMaterialCd, GrapeCity.Win.Input.Edit).AllowSpace = CType(0, GrapeCity.Win.Input.AllowSpace)
        Me.iedMaterialCd.AutoPad = True
        CType(Me.iedMaterialCd, GrapeCity.Win.Input.Edit).Format = "A9"
        CType(Me.iedMaterialCd, GrapeCity.Win.Input.Edit).HighlightText = True
        Me.iedMaterialCd.ImeMode = System.Windows.Forms.ImeMode.Disable
        CType(Me.iedMaterialCd, GrapeCity.Win.Input.Edit).LengthAsByte = True
        Me.iedMaterialCd.Location = New System.Drawing.Point(87, 16)
        CType(Me.iedMaterialCd, GrapeCity.Win.Input.Edit).MaxLength = 10
        Me.iedMaterialCd.Name = "iedMaterialCd"
        Me.iedMaterialCd.PadString = CType("0", Char)
        Me.iedMaterialCd.Size = New System.Drawing.Size(72, 20)
        Me.iedMaterialCd.TabIndex = 4
        Me.iedMaterialCd.Tag = "MATERIAL_CD"
        CType(Me.iedMaterialCd, GrapeCity.Win.Input.Edit).Text = "XXXXXXXXXX"
        CType(Me.iedMaterialCd, GrapeCity.Win.Input.Edit).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.iedMaterialCd, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(443, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "＝"
        '
        'iedDeliveryMemo
        '
        Me.iedDeliveryMemo.AutoPad = False
        CType(Me.iedDeliveryMemo, GrapeCity.Win.Input.EditBase).DisabledForeColor = System.Drawing.SystemColors.ControlText
        CType(Me.iedDeliveryMemo, GrapeCity.Win.Input.Edit).HighlightText = True
        Me.iedDeliveryMemo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        CType(Me.iedDeliveryMemo, GrapeCity.Win.Input.Edit).LengthAsByte = True
        Me.iedDeliveryMemo.Location = New System.Drawing.Point(267, 97)
        CType(Me.iedDeliveryMemo, GrapeCity.Win.Input.Edit).MaxLength = 10
        Me.iedDeliveryMemo.Name = "iedDeliveryMemo"
        Me.iedDeliveryMemo.PadString = CType("0", Char)
        Me.iedDeliveryMemo.Size = New System.Drawing.Size(80, 20)
        Me.iedDeliveryMemo.TabIndex = 20
        CType(Me.iedDeliveryMemo, GrapeCity.Win.Input.Edit).Text = "ＮＮＮＮＮ"
        CType(Me.iedDeliveryMemo, GrapeCity.Win.Input.Edit).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.iedDeliveryMemo, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(267, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "×"
        '
        'lblDeliveryMemo
        '
        Me.lblDeliveryMemo.AutoSize = True
        Me.lblDeliveryMemo.Location = New System.Drawing.Point(203, 101)
        Me.lblDeliveryMemo.Name = "lblDeliveryMemo"
        Me.lblDeliveryMemo.Size = New System.Drawing.Size(53, 12)
        Me.lblDeliveryMemo.TabIndex = 19
        Me.lblDeliveryMemo.Text = "納期メモ"
        '
        'lblMemoNotes
        '
        Me.lblMemoNotes.AutoSize = True
        Me.lblMemoNotes.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblMemoNotes.Location = New System.Drawing.Point(703, 281)
        Me.lblMemoNotes.Name = "lblMemoNotes"
        Me.lblMemoNotes.Size = New System.Drawing.Size(89, 12)
        Me.lblMemoNotes.TabIndex = 237
        Me.lblMemoNotes.Text = "(帳票印字無し)"
        '
        'lblDetailMemo
        '
        Me.lblDetailMemo.AutoSize = True
        Me.lblDetailMemo.Location = New System.Drawing.Point(20, 281)
        Me.lblDetailMemo.Name = "lblDetailMemo"
        Me.lblDetailMemo.Size = New System.Drawing.Size(53, 12)
        Me.lblDetailMemo.TabIndex = 59
        Me.lblDetailMemo.Text = "明細備考"
        '
        'iedDetailMemo
        '
        Me.iedDetailMemo.AutoPad = False
        CType(Me.iedDetailMemo, GrapeCity.Win.Input.Edit).HighlightText = True
        Me.iedDetailMemo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        CType(Me.iedDetailMemo, GrapeCity.Win.Input.Edit).LengthAsByte = True
        Me.iedDetailMemo.Location = New System.Drawing.Point(87, 277)
        CType(Me.iedDetailMemo, GrapeCity.Win.Input.Edit).MaxLength = 100
        Me.iedDetailMemo.Name = "iedDetailMemo"
        Me.iedDetailMemo.PadString = CType("0", Char)
        Me.iedDetailMemo.Size = New System.Drawing.Size(608, 20)
        Me.iedDetailMemo.TabIndex = 60
        CType(Me.iedDetailMemo, GrapeCity.Win.Input.Edit).Text = "ああああああああああああああああああああああああああああああああああああああああああああああああああ"
        CType(Me.iedDetailMemo, GrapeCity.Win.Input.Edit).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.iedDetailMemo, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(20, 65)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(29, 12)
        Me.lblPrice.TabIndex = 6
        Me.lblPrice.Text = "金額"
        '
        'lblUnitPrice
        '
        Me.lblUnitPrice.AutoSize = True
        Me.lblUnitPrice.Location = New System.Drawing.Point(347, 45)
        Me.lblUnitPrice.Name = "lblUnitPrice"
        Me.lblUnitPrice.Size = New System.Drawing.Size(29, 12)
        Me.lblUnitPrice.TabIndex = 11
        Me.lblUnitPrice.Text = "単価"
        '
        'inuPrice
        '
        CType(Me.inuPrice, GrapeCity.Win.Input.Number).DisplayFormat = New GrapeCity.Win.Input.NumberDisplayFormat("###,###,###,##0", "", "", "-", "", "", "")
        CType(Me.inuPrice, GrapeCity.Win.Input.Number).DropDown = New GrapeCity.Win.Input.DropDown(CType(0, GrapeCity.Win.Input.ButtonPosition), True, CType(0, GrapeCity.Win.Input.Visibility), System.Windows.Forms.FlatStyle.System)
        CType(Me.inuPrice, GrapeCity.Win.Input.Number).Format = New GrapeCity.Win.Input.NumberFormat("###,###,###,##0", "", "", "-", "", "", "")
        CType(Me.inuPrice, GrapeCity.Win.Input.Number).HighlightText = True
        Me.inuPrice.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.inuPrice.Location = New System.Drawing.Point(475, 61)
        CType(Me.inuPrice, GrapeCity.Win.Input.Number).MaxValue = New Decimal(New Integer() {-727379969, 232, 0, 0})
        CType(Me.inuPrice, GrapeCity.Win.Input.Number).MinValue = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.inuPrice.Name = "inuPrice"
        Me.inuPrice.Size = New System.Drawing.Size(112, 20)
        Me.inuPrice.TabIndex = 14
        CType(Me.inuPrice, GrapeCity.Win.Input.EditBase).TextHAlign = CType(1, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.inuPrice, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        CType(Me.inuPrice, GrapeCity.Win.Input.Number).Value = New Decimal(New Integer() {-727379969, 232, 0, 0})
        '
        'inuUnitPrice
        '
        CType(Me.inuUnitPrice, GrapeCity.Win.Input.Number).DisplayFormat = New GrapeCity.Win.Input.NumberDisplayFormat("###,###,##0.00", "", "", "-", "", "", "")
        CType(Me.inuUnitPrice, GrapeCity.Win.Input.Number).DropDown = New GrapeCity.Win.Input.DropDown(CType(0, GrapeCity.Win.Input.ButtonPosition), True, CType(0, GrapeCity.Win.Input.Visibility), System.Windows.Forms.FlatStyle.System)
        CType(Me.inuUnitPrice, GrapeCity.Win.Input.Number).Format = New GrapeCity.Win.Input.NumberFormat("###,###,##0.00", "", "", "-", "", "", "")
        CType(Me.inuUnitPrice, GrapeCity.Win.Input.Number).HighlightText = True
        Me.inuUnitPrice.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.inuUnitPrice.Location = New System.Drawing.Point(307, 61)
        CType(Me.inuUnitPrice, GrapeCity.Win.Input.Number).MaxValue = New Decimal(New Integer() {1215752191, 23, 0, 131072})
        CType(Me.inuUnitPrice, GrapeCity.Win.Input.Number).MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.inuUnitPrice.Name = "inuUnitPrice"
        Me.inuUnitPrice.Size = New System.Drawing.Size(112, 20)
        Me.inuUnitPrice.TabIndex = 12
        CType(Me.inuUnitPrice, GrapeCity.Win.Input.EditBase).TextHAlign = CType(1, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.inuUnitPrice, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        CType(Me.inuUnitPrice, GrapeCity.Win.Input.Number).Value = New Decimal(New Integer() {1215752191, 23, 0, 131072})
        '
        'idaDeliveryDt
        '
        CType(Me.idaDeliveryDt, GrapeCity.Win.Input.Date).DisplayFormat = New GrapeCity.Win.Input.DateDisplayFormat("yyyy/MM/dd", "", "")
        CType(Me.idaDeliveryDt, GrapeCity.Win.Input.Date).Format = New GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "")
        CType(Me.idaDeliveryDt, GrapeCity.Win.Input.Date).HighlightText = CType(2, GrapeCity.Win.Input.HighlightText)
        Me.idaDeliveryDt.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.idaDeliveryDt.Location = New System.Drawing.Point(87, 97)
        Me.idaDeliveryDt.Name = "idaDeliveryDt"
        Me.idaDeliveryDt.Size = New System.Drawing.Size(88, 20)
        Me.idaDeliveryDt.TabIndex = 18
        CType(Me.idaDeliveryDt, GrapeCity.Win.Input.EditBase).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.idaDeliveryDt, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        Me.idaDeliveryDt.Value = New GrapeCity.Win.Input.DateTimeEx(New Date(2006, 5, 24, 0, 0, 0, 0))
        '
        'lblCatalog
        '
        Me.lblCatalog.AutoSize = True
        Me.lblCatalog.Location = New System.Drawing.Point(20, 209)
        Me.lblCatalog.Name = "lblCatalog"
        Me.lblCatalog.Size = New System.Drawing.Size(53, 12)
        Me.lblCatalog.TabIndex = 34
        Me.lblCatalog.Text = "品目内容"
        '
        'lblDeliveryDt
        '
        Me.lblDeliveryDt.AutoSize = True
        Me.lblDeliveryDt.Location = New System.Drawing.Point(20, 101)
        Me.lblDeliveryDt.Name = "lblDeliveryDt"
        Me.lblDeliveryDt.Size = New System.Drawing.Size(29, 12)
        Me.lblDeliveryDt.TabIndex = 17
        Me.lblDeliveryDt.Text = "納期"
        '
        'btnConSectionCd
        '
        Me.btnConSectionCd.BackColor = System.Drawing.Color.Green
        Me.btnConSectionCd.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnConSectionCd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnConSectionCd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConSectionCd.ForeColor = System.Drawing.Color.White
        Me.btnConSectionCd.Location = New System.Drawing.Point(15, 240)
        Me.btnConSectionCd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnConSectionCd.Name = "btnConSectionCd"
        Me.btnConSectionCd.Size = New System.Drawing.Size(69, 24)
        Me.btnConSectionCd.TabIndex = 52
        Me.btnConSectionCd.Tag = "1"
        Me.btnConSectionCd.Text = "消費部門"
        Me.btnConSectionCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConSectionCd.UseVisualStyleBackColor = False
        '
        'lblDeliveryPlace
        '
        Me.lblDeliveryPlace.AutoSize = True
        Me.lblDeliveryPlace.Location = New System.Drawing.Point(20, 137)
        Me.lblDeliveryPlace.Name = "lblDeliveryPlace"
        Me.lblDeliveryPlace.Size = New System.Drawing.Size(53, 12)
        Me.lblDeliveryPlace.TabIndex = 246
        Me.lblDeliveryPlace.Text = "納入場所"
        Me.lblDeliveryPlace.UseMnemonic = False
        '
        'lblConSectionCd
        '
        Me.lblConSectionCd.AutoSize = True
        Me.lblConSectionCd.Location = New System.Drawing.Point(20, 245)
        Me.lblConSectionCd.Name = "lblConSectionCd"
        Me.lblConSectionCd.Size = New System.Drawing.Size(53, 12)
        Me.lblConSectionCd.TabIndex = 248
        Me.lblConSectionCd.Text = "消費部門"
        '
        'iedCatalog
        '
        Me.iedCatalog.AutoPad = False
        CType(Me.iedCatalog, GrapeCity.Win.Input.Edit).HighlightText = True
        Me.iedCatalog.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        CType(Me.iedCatalog, GrapeCity.Win.Input.Edit).LengthAsByte = True
        Me.iedCatalog.Location = New System.Drawing.Point(87, 205)
        CType(Me.iedCatalog, GrapeCity.Win.Input.Edit).MaxLength = 120
        Me.iedCatalog.Name = "iedCatalog"
        Me.iedCatalog.PadString = CType("0", Char)
        Me.iedCatalog.Size = New System.Drawing.Size(608, 20)
        Me.iedCatalog.TabIndex = 35
        CType(Me.iedCatalog, GrapeCity.Win.Input.Edit).Text = "ああああああああああああああああああああああああああああああ"
        CType(Me.iedCatalog, GrapeCity.Win.Input.Edit).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.iedCatalog, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        '
        'iedMaterialNm
        '
        Me.iedMaterialNm.AutoPad = False
        CType(Me.iedMaterialNm, GrapeCity.Win.Input.Edit).HighlightText = True
        Me.iedMaterialNm.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        CType(Me.iedMaterialNm, GrapeCity.Win.Input.Edit).LengthAsByte = True
        Me.iedMaterialNm.Location = New System.Drawing.Point(128, 16)
        CType(Me.iedMaterialNm, GrapeCity.Win.Input.Edit).MaxLength = 60
        Me.iedMaterialNm.Name = "iedMaterialNm"
        Me.iedMaterialNm.PadString = CType("0", Char)
        Me.iedMaterialNm.Size = New System.Drawing.Size(392, 20)
        Me.iedMaterialNm.TabIndex = 5
        CType(Me.iedMaterialNm, GrapeCity.Win.Input.Edit).Text = "ああああああああああああああああああああああああああああああ"
        CType(Me.iedMaterialNm, GrapeCity.Win.Input.Edit).TextHAlign = CType(0, GrapeCity.Win.Input.AlignHorizontal)
        CType(Me.iedMaterialNm, GrapeCity.Win.Input.EditBase).TextVAlign = CType(2, GrapeCity.Win.Input.AlignVertical)
        '
        'btnReceiveCd
        '
        Me.btnReceiveCd.BackColor = System.Drawing.Color.Green
        Me.btnReceiveCd.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnReceiveCd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnReceiveCd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReceiveCd.ForeColor = System.Drawing.Color.White
        Me.btnReceiveCd.Location = New System.Drawing.Point(15, 167)
        Me.btnReceiveCd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnReceiveCd.Name = "btnReceiveCd"
        Me.btnReceiveCd.Size = New System.Drawing.Size(72, 24)
        Me.btnReceiveCd.TabIndex = 30
        Me.btnReceiveCd.Tag = "1"
        Me.btnReceiveCd.Text = "引取場所"
        Me.btnReceiveCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReceiveCd.UseVisualStyleBackColor = False
        '
        'lblReceive
        '
        Me.lblReceive.AutoSize = True
        Me.lblReceive.Location = New System.Drawing.Point(20, 173)
        Me.lblReceive.Name = "lblReceive"
        Me.lblReceive.Size = New System.Drawing.Size(53, 12)
        Me.lblReceive.TabIndex = 245
        Me.lblReceive.Text = "引取場所"
        Me.lblReceive.UseMnemonic = False
        '
        'btnMaterialCd
        '
        Me.btnMaterialCd.BackColor = System.Drawing.Color.Green
        Me.btnMaterialCd.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnMaterialCd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnMaterialCd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMaterialCd.ForeColor = System.Drawing.Color.White
        Me.btnMaterialCd.Location = New System.Drawing.Point(15, 16)
        Me.btnMaterialCd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMaterialCd.Name = "btnMaterialCd"
        Me.btnMaterialCd.Size = New System.Drawing.Size(68, 24)
        Me.btnMaterialCd.TabIndex = 3
        Me.btnMaterialCd.Tag = "1"
        Me.btnMaterialCd.Text = "発注品目"
        Me.btnMaterialCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMaterialCd.UseVisualStyleBackColor = False
        '
        'lblMaterialCd
        '
        Me.lblMaterialCd.AutoSize = True
        Me.lblMaterialCd.Location = New System.Drawing.Point(20, 21)
        Me.lblMaterialCd.Name = "lblMaterialCd"
        Me.lblMaterialCd.Size = New System.Drawing.Size(53, 12)
        Me.lblMaterialCd.TabIndex = 244
        Me.lblMaterialCd.Text = "発注品目"
        '
        'grpTab
        '
        Me.grpTab.Controls.Add(Me.btnReceive)
        Me.grpTab.Controls.Add(Me.btnDelivery)
        Me.grpTab.Controls.Add(Me.idaReceiveTime)
        Me.grpTab.Controls.Add(Me.idaReceiveDt)
        Me.grpTab.Controls.Add(Me.lblReceiveDt)
        Me.grpTab.Controls.Add(Me.lblConSectionNm)
        Me.grpTab.Controls.Add(Me.iedCatalog)
        Me.grpTab.Controls.Add(Me.iedConSectionCd)
        Me.grpTab.Controls.Add(Me.inuReceiveKindId)
        Me.grpTab.Controls.Add(Me.inuAddressId)
        Me.grpTab.Controls.Add(Me.lblLotOrderCnt)
        Me.grpTab.Controls.Add(Me.lblDeliveryDt)
        Me.grpTab.Controls.Add(Me.lblReceiveCd)
        Me.grpTab.Controls.Add(Me.lblCatalog)
        Me.grpTab.Controls.Add(Me.lblAddressCd)
        Me.grpTab.Controls.Add(Me.idaDeliveryDt)
        Me.grpTab.Controls.Add(Me.icoReceiveNm)
        Me.grpTab.Controls.Add(Me.inuUnitPrice)
        Me.grpTab.Controls.Add(Me.icoDeliveryPlace)
        Me.grpTab.Controls.Add(Me.inuPrice)
        Me.grpTab.Controls.Add(Me.icoUnit)
        Me.grpTab.Controls.Add(Me.lblUnitPrice)
        Me.grpTab.Controls.Add(Me.lblTitleMinQuantity)
        Me.grpTab.Controls.Add(Me.lblPrice)
        Me.grpTab.Controls.Add(Me.lblQuantity)
        Me.grpTab.Controls.Add(Me.iedDetailMemo)
        Me.grpTab.Controls.Add(Me.inuQuantity)
        Me.grpTab.Controls.Add(Me.lblDetailMemo)
        Me.grpTab.Controls.Add(Me.iedMaterialCd)
        Me.grpTab.Controls.Add(Me.lblMemoNotes)
        Me.grpTab.Controls.Add(Me.Label2)
        Me.grpTab.Controls.Add(Me.lblDeliveryMemo)
        Me.grpTab.Controls.Add(Me.iedDeliveryMemo)
        Me.grpTab.Controls.Add(Me.Label1)
        Me.grpTab.Controls.Add(Me.btnMaterialCd)
        Me.grpTab.Controls.Add(Me.btnReceiveCd)
        Me.grpTab.Controls.Add(Me.btnDeliveryPlace)
        Me.grpTab.Controls.Add(Me.btnConSectionCd)
        Me.grpTab.Controls.Add(Me.lblMaterialCd)
        Me.grpTab.Controls.Add(Me.lblDeliveryPlace)
        Me.grpTab.Controls.Add(Me.lblConSectionCd)
        Me.grpTab.Controls.Add(Me.lblReceive)
        Me.grpTab.Controls.Add(Me.iedMaterialNm)
        Me.grpTab.Location = New System.Drawing.Point(8, 44)
        Me.grpTab.Name = "grpTab"
        Me.grpTab.Size = New System.Drawing.Size(832, 308)
        Me.grpTab.TabIndex = 2
        Me.grpTab.TabStop = False
        '
        'btnReceive
        '
        Me.btnReceive.FlatAppearance.BorderSize = 0
        Me.btnReceive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReceive.Image = CType(resources.GetObject("btnReceive.Image"), System.Drawing.Image)
        Me.btnReceive.Location = New System.Drawing.Point(572, 164)
        Me.btnReceive.Name = "btnReceive"
        Me.btnReceive.Size = New System.Drawing.Size(28, 28)
        Me.btnReceive.TabIndex = 249
        Me.btnReceive.TabStop = False
        Me.btnReceive.Tag = "1"
        Me.btnReceive.UseVisualStyleBackColor = True
        '
        'btnDelivery
        '
        Me.btnDelivery.FlatAppearance.BorderSize = 0
        Me.btnDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelivery.Image = CType(resources.GetObject("btnDelivery.Image"), System.Drawing.Image)
        Me.btnDelivery.Location = New System.Drawing.Point(572, 128)
        Me.btnDelivery.Name = "btnDelivery"
        Me.btnDelivery.Size = New System.Drawing.Size(28, 28)
        Me.btnDelivery.TabIndex = 249
        Me.btnDelivery.TabStop = False
        Me.btnDelivery.Tag = "1"
        Me.btnDelivery.UseVisualStyleBackColor = True
        '
        'frmREG091_01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(849, 388)
        Me.Controls.Add(Me.grpTab)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Controls.Add(Me.lblClassCd)
        Me.Controls.Add(Me.icoClassCd)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmREG091_01"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "発注明細登録"
        CType(Me.icoClassCd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRunButton.ResumeLayout(False)
        CType(Me.idaReceiveTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.idaReceiveDt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedConSectionCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inuReceiveKindId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inuAddressId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icoReceiveNm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icoDeliveryPlace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icoUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inuQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedMaterialCd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedDeliveryMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedDetailMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inuPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inuUnitPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.idaDeliveryDt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedCatalog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedMaterialNm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTab.ResumeLayout(False)
        Me.grpTab.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClassCd As ISJ.Win.Controls.LabelEx
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnMenu As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents icoClassCd As ISJ.Win.Controls.ComboEx
    Friend WithEvents idaReceiveTime As ISJ.Win.Controls.DateEx
    Friend WithEvents idaReceiveDt As ISJ.Win.Controls.DateEx
    Friend WithEvents lblReceiveDt As ISJ.Win.Controls.LabelEx
    Friend WithEvents btnDeliveryPlace As System.Windows.Forms.Button
    Friend WithEvents lblConSectionNm As ISJ.Win.Controls.LabelEx
    Friend WithEvents iedConSectionCd As ISJ.Win.Controls.EditEx
    Friend WithEvents inuReceiveKindId As ISJ.Win.Controls.NumberEx
    Friend WithEvents inuAddressId As ISJ.Win.Controls.NumberEx
    Friend WithEvents lblLotOrderCnt As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblReceiveCd As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblAddressCd As ISJ.Win.Controls.LabelEx
    Friend WithEvents icoReceiveNm As ISJ.Win.Controls.ComboEx
    Friend WithEvents icoDeliveryPlace As ISJ.Win.Controls.ComboEx
    Friend WithEvents icoUnit As ISJ.Win.Controls.ComboEx
    Friend WithEvents lblTitleMinQuantity As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblQuantity As ISJ.Win.Controls.LabelEx
    Friend WithEvents inuQuantity As ISJ.Win.Controls.NumberEx
    Friend WithEvents iedMaterialCd As ISJ.Win.Controls.EditEx
    Friend WithEvents Label2 As ISJ.Win.Controls.LabelEx
    Friend WithEvents iedDeliveryMemo As ISJ.Win.Controls.EditEx
    Friend WithEvents Label1 As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblDeliveryMemo As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblMemoNotes As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblDetailMemo As ISJ.Win.Controls.LabelEx
    Friend WithEvents iedDetailMemo As ISJ.Win.Controls.EditEx
    Friend WithEvents lblPrice As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblUnitPrice As ISJ.Win.Controls.LabelEx
    Friend WithEvents inuPrice As ISJ.Win.Controls.NumberEx
    Friend WithEvents inuUnitPrice As ISJ.Win.Controls.NumberEx
    Friend WithEvents idaDeliveryDt As ISJ.Win.Controls.DateEx
    Friend WithEvents lblCatalog As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblDeliveryDt As ISJ.Win.Controls.LabelEx
    Friend WithEvents btnConSectionCd As System.Windows.Forms.Button
    Friend WithEvents lblDeliveryPlace As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblConSectionCd As ISJ.Win.Controls.LabelEx
    Friend WithEvents iedCatalog As ISJ.Win.Controls.EditEx
    Friend WithEvents iedMaterialNm As ISJ.Win.Controls.EditEx
    Friend WithEvents btnReceiveCd As System.Windows.Forms.Button
    Friend WithEvents lblReceive As ISJ.Win.Controls.LabelEx
    Friend WithEvents btnMaterialCd As System.Windows.Forms.Button
    Friend WithEvents lblMaterialCd As ISJ.Win.Controls.LabelEx
    Friend WithEvents grpTab As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelivery As System.Windows.Forms.Button
    Friend WithEvents btnReceive As System.Windows.Forms.Button
End Class
