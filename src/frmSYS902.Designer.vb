<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSYS902
    Inherits BraleVio.frmBase

    'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSYS902))
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlRunButton = New System.Windows.Forms.Panel
        Me.grpMaster = New System.Windows.Forms.GroupBox
        Me.btnMstAllCancel = New System.Windows.Forms.Button
        Me.btnMstAllSelect = New System.Windows.Forms.Button
        Me.chkBmt044 = New System.Windows.Forms.CheckBox
        Me.chkBmt043 = New System.Windows.Forms.CheckBox
        Me.chkBmt041 = New System.Windows.Forms.CheckBox
        Me.chkBmt015 = New System.Windows.Forms.CheckBox
        Me.chkBmt011 = New System.Windows.Forms.CheckBox
        Me.chkBmt004 = New System.Windows.Forms.CheckBox
        Me.chkBmt002 = New System.Windows.Forms.CheckBox
        Me.chkBmt001 = New System.Windows.Forms.CheckBox
        Me.btnMstExecution = New System.Windows.Forms.Button
        Me.grpOutOrd = New System.Windows.Forms.GroupBox
        Me.iedOutOrdNoTo = New ISJ.Win.Controls.EditEx
        Me.iedOutOrdNoFrom = New ISJ.Win.Controls.EditEx
        Me.btnOutOrdAllCancel = New System.Windows.Forms.Button
        Me.btnOutOrdAllSelect = New System.Windows.Forms.Button
        Me.btnDisp = New System.Windows.Forms.Button
        Me.btnOutOrdExecution = New System.Windows.Forms.Button
        Me.eshOutOrdList = New ISJ.Win.Controls.SheetEx
        Me.lblOutOrdNo2 = New ISJ.Win.Controls.LabelEx
        Me.lblOutOrdNo = New ISJ.Win.Controls.LabelEx
        Me.idaOutOrdDtTo = New ISJ.Win.Controls.DateEx
        Me.lblOutOrdDtFrom = New ISJ.Win.Controls.LabelEx
        Me.lblOutOrdDt = New ISJ.Win.Controls.LabelEx
        Me.idaOutOrdDtFrom = New ISJ.Win.Controls.DateEx
        Me.radDownload = New System.Windows.Forms.RadioButton
        Me.radUpload = New System.Windows.Forms.RadioButton
        Me.grpMasterConfig = New System.Windows.Forms.GroupBox
        Me.btnReg = New System.Windows.Forms.Button
        Me.chkMstAuto = New System.Windows.Forms.CheckBox
        Me.pnlRunButton.SuspendLayout()
        Me.grpMaster.SuspendLayout()
        Me.grpOutOrd.SuspendLayout()
        CType(Me.iedOutOrdNoTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iedOutOrdNoFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.eshOutOrdList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.idaOutOrdDtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.idaOutOrdDtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMasterConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Navy
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(874, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 0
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
        Me.pnlRunButton.Location = New System.Drawing.Point(0, 564)
        Me.pnlRunButton.Name = "pnlRunButton"
        Me.pnlRunButton.Size = New System.Drawing.Size(960, 24)
        Me.pnlRunButton.TabIndex = 3
        Me.pnlRunButton.Tag = "3"
        '
        'grpMaster
        '
        Me.grpMaster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMaster.Controls.Add(Me.btnMstAllCancel)
        Me.grpMaster.Controls.Add(Me.btnMstAllSelect)
        Me.grpMaster.Controls.Add(Me.chkBmt044)
        Me.grpMaster.Controls.Add(Me.chkBmt043)
        Me.grpMaster.Controls.Add(Me.chkBmt041)
        Me.grpMaster.Controls.Add(Me.chkBmt015)
        Me.grpMaster.Controls.Add(Me.chkBmt011)
        Me.grpMaster.Controls.Add(Me.chkBmt004)
        Me.grpMaster.Controls.Add(Me.chkBmt002)
        Me.grpMaster.Controls.Add(Me.chkBmt001)
        Me.grpMaster.Controls.Add(Me.btnMstExecution)
        Me.grpMaster.Location = New System.Drawing.Point(552, 72)
        Me.grpMaster.Name = "grpMaster"
        Me.grpMaster.Size = New System.Drawing.Size(392, 480)
        Me.grpMaster.TabIndex = 2
        Me.grpMaster.TabStop = False
        Me.grpMaster.Text = "マスタデータダウンロード"
        '
        'btnMstAllCancel
        '
        Me.btnMstAllCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMstAllCancel.Location = New System.Drawing.Point(96, 448)
        Me.btnMstAllCancel.Name = "btnMstAllCancel"
        Me.btnMstAllCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnMstAllCancel.TabIndex = 10
        Me.btnMstAllCancel.Text = "全解除"
        Me.btnMstAllCancel.UseVisualStyleBackColor = True
        '
        'btnMstAllSelect
        '
        Me.btnMstAllSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMstAllSelect.Location = New System.Drawing.Point(8, 448)
        Me.btnMstAllSelect.Name = "btnMstAllSelect"
        Me.btnMstAllSelect.Size = New System.Drawing.Size(80, 24)
        Me.btnMstAllSelect.TabIndex = 9
        Me.btnMstAllSelect.Text = "全選択"
        Me.btnMstAllSelect.UseVisualStyleBackColor = True
        '
        'chkBmt044
        '
        Me.chkBmt044.AutoSize = True
        Me.chkBmt044.Location = New System.Drawing.Point(32, 320)
        Me.chkBmt044.Name = "chkBmt044"
        Me.chkBmt044.Size = New System.Drawing.Size(108, 16)
        Me.chkBmt044.TabIndex = 7
        Me.chkBmt044.Text = "業種区分マスタ"
        Me.chkBmt044.UseVisualStyleBackColor = True
        '
        'chkBmt043
        '
        Me.chkBmt043.AutoSize = True
        Me.chkBmt043.Location = New System.Drawing.Point(32, 280)
        Me.chkBmt043.Name = "chkBmt043"
        Me.chkBmt043.Size = New System.Drawing.Size(96, 16)
        Me.chkBmt043.TabIndex = 6
        Me.chkBmt043.Text = "住所録マスタ"
        Me.chkBmt043.UseVisualStyleBackColor = True
        '
        'chkBmt041
        '
        Me.chkBmt041.AutoSize = True
        Me.chkBmt041.Location = New System.Drawing.Point(32, 240)
        Me.chkBmt041.Name = "chkBmt041"
        Me.chkBmt041.Size = New System.Drawing.Size(108, 16)
        Me.chkBmt041.TabIndex = 5
        Me.chkBmt041.Text = "発注品目マスタ"
        Me.chkBmt041.UseVisualStyleBackColor = True
        '
        'chkBmt015
        '
        Me.chkBmt015.AutoSize = True
        Me.chkBmt015.Location = New System.Drawing.Point(32, 200)
        Me.chkBmt015.Name = "chkBmt015"
        Me.chkBmt015.Size = New System.Drawing.Size(96, 16)
        Me.chkBmt015.TabIndex = 4
        Me.chkBmt015.Text = "コンボマスタ"
        Me.chkBmt015.UseVisualStyleBackColor = True
        '
        'chkBmt011
        '
        Me.chkBmt011.AutoSize = True
        Me.chkBmt011.Location = New System.Drawing.Point(32, 40)
        Me.chkBmt011.Name = "chkBmt011"
        Me.chkBmt011.Size = New System.Drawing.Size(72, 16)
        Me.chkBmt011.TabIndex = 0
        Me.chkBmt011.Text = "基本情報"
        Me.chkBmt011.UseVisualStyleBackColor = True
        '
        'chkBmt004
        '
        Me.chkBmt004.AutoSize = True
        Me.chkBmt004.Location = New System.Drawing.Point(32, 160)
        Me.chkBmt004.Name = "chkBmt004"
        Me.chkBmt004.Size = New System.Drawing.Size(96, 16)
        Me.chkBmt004.TabIndex = 3
        Me.chkBmt004.Text = "仕入先マスタ"
        Me.chkBmt004.UseVisualStyleBackColor = True
        '
        'chkBmt002
        '
        Me.chkBmt002.AutoSize = True
        Me.chkBmt002.Location = New System.Drawing.Point(32, 120)
        Me.chkBmt002.Name = "chkBmt002"
        Me.chkBmt002.Size = New System.Drawing.Size(84, 16)
        Me.chkBmt002.TabIndex = 2
        Me.chkBmt002.Text = "部門マスタ"
        Me.chkBmt002.UseVisualStyleBackColor = True
        '
        'chkBmt001
        '
        Me.chkBmt001.AutoSize = True
        Me.chkBmt001.Location = New System.Drawing.Point(32, 80)
        Me.chkBmt001.Name = "chkBmt001"
        Me.chkBmt001.Size = New System.Drawing.Size(84, 16)
        Me.chkBmt001.TabIndex = 1
        Me.chkBmt001.Text = "氏名マスタ"
        Me.chkBmt001.UseVisualStyleBackColor = True
        '
        'btnMstExecution
        '
        Me.btnMstExecution.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMstExecution.Location = New System.Drawing.Point(304, 448)
        Me.btnMstExecution.Name = "btnMstExecution"
        Me.btnMstExecution.Size = New System.Drawing.Size(80, 24)
        Me.btnMstExecution.TabIndex = 11
        Me.btnMstExecution.Text = "実　行"
        Me.btnMstExecution.UseVisualStyleBackColor = True
        '
        'grpOutOrd
        '
        Me.grpOutOrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutOrd.Controls.Add(Me.iedOutOrdNoTo)
        Me.grpOutOrd.Controls.Add(Me.iedOutOrdNoFrom)
        Me.grpOutOrd.Controls.Add(Me.btnOutOrdAllCancel)
        Me.grpOutOrd.Controls.Add(Me.btnOutOrdAllSelect)
        Me.grpOutOrd.Controls.Add(Me.btnDisp)
        Me.grpOutOrd.Controls.Add(Me.btnOutOrdExecution)
        Me.grpOutOrd.Controls.Add(Me.eshOutOrdList)
        Me.grpOutOrd.Controls.Add(Me.lblOutOrdNo2)
        Me.grpOutOrd.Controls.Add(Me.lblOutOrdNo)
        Me.grpOutOrd.Controls.Add(Me.idaOutOrdDtTo)
        Me.grpOutOrd.Controls.Add(Me.lblOutOrdDtFrom)
        Me.grpOutOrd.Controls.Add(Me.lblOutOrdDt)
        Me.grpOutOrd.Controls.Add(Me.idaOutOrdDtFrom)
        Me.grpOutOrd.Controls.Add(Me.radDownload)
        Me.grpOutOrd.Controls.Add(Me.radUpload)
        Me.grpOutOrd.Location = New System.Drawing.Point(8, 8)
        Me.grpOutOrd.Name = "grpOutOrd"
        Me.grpOutOrd.Size = New System.Drawing.Size(536, 544)
        Me.grpOutOrd.TabIndex = 0
        Me.grpOutOrd.TabStop = False
        Me.grpOutOrd.Text = "注文書データアップロード／ダウンロード"
        '
        'iedOutOrdNoTo
        '
        Me.iedOutOrdNoTo.AutoPad = False
        Me.iedOutOrdNoTo.HighlightText = True
        Me.iedOutOrdNoTo.LengthAsByte = True
        Me.iedOutOrdNoTo.Location = New System.Drawing.Point(296, 64)
        Me.iedOutOrdNoTo.MaxLength = 10
        Me.iedOutOrdNoTo.Name = "iedOutOrdNoTo"
        Me.iedOutOrdNoTo.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedOutOrdNoTo.Size = New System.Drawing.Size(72, 20)
        Me.iedOutOrdNoTo.TabIndex = 7
        Me.iedOutOrdNoTo.Tag = "OUT_ORD_NO"
        Me.iedOutOrdNoTo.Text = "9999999999"
        Me.iedOutOrdNoTo.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedOutOrdNoTo.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'iedOutOrdNoFrom
        '
        Me.iedOutOrdNoFrom.AutoPad = False
        Me.iedOutOrdNoFrom.HighlightText = True
        Me.iedOutOrdNoFrom.LengthAsByte = True
        Me.iedOutOrdNoFrom.Location = New System.Drawing.Point(104, 64)
        Me.iedOutOrdNoFrom.MaxLength = 10
        Me.iedOutOrdNoFrom.Name = "iedOutOrdNoFrom"
        Me.iedOutOrdNoFrom.PadString = Global.Microsoft.VisualBasic.ChrW(48)
        Me.iedOutOrdNoFrom.Size = New System.Drawing.Size(72, 20)
        Me.iedOutOrdNoFrom.TabIndex = 3
        Me.iedOutOrdNoFrom.Tag = "OUT_ORD_NO"
        Me.iedOutOrdNoFrom.Text = "9999999999"
        Me.iedOutOrdNoFrom.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.iedOutOrdNoFrom.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        '
        'btnOutOrdAllCancel
        '
        Me.btnOutOrdAllCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOutOrdAllCancel.Location = New System.Drawing.Point(96, 512)
        Me.btnOutOrdAllCancel.Name = "btnOutOrdAllCancel"
        Me.btnOutOrdAllCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnOutOrdAllCancel.TabIndex = 17
        Me.btnOutOrdAllCancel.Text = "全解除"
        Me.btnOutOrdAllCancel.UseVisualStyleBackColor = True
        '
        'btnOutOrdAllSelect
        '
        Me.btnOutOrdAllSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOutOrdAllSelect.Location = New System.Drawing.Point(8, 512)
        Me.btnOutOrdAllSelect.Name = "btnOutOrdAllSelect"
        Me.btnOutOrdAllSelect.Size = New System.Drawing.Size(80, 24)
        Me.btnOutOrdAllSelect.TabIndex = 16
        Me.btnOutOrdAllSelect.Text = "全選択"
        Me.btnOutOrdAllSelect.UseVisualStyleBackColor = True
        '
        'btnDisp
        '
        Me.btnDisp.Location = New System.Drawing.Point(448, 96)
        Me.btnDisp.Name = "btnDisp"
        Me.btnDisp.Size = New System.Drawing.Size(80, 24)
        Me.btnDisp.TabIndex = 14
        Me.btnDisp.Text = "表　示"
        Me.btnDisp.UseVisualStyleBackColor = True
        '
        'btnOutOrdExecution
        '
        Me.btnOutOrdExecution.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutOrdExecution.Location = New System.Drawing.Point(448, 512)
        Me.btnOutOrdExecution.Name = "btnOutOrdExecution"
        Me.btnOutOrdExecution.Size = New System.Drawing.Size(80, 24)
        Me.btnOutOrdExecution.TabIndex = 18
        Me.btnOutOrdExecution.Text = "実　行"
        Me.btnOutOrdExecution.UseVisualStyleBackColor = True
        '
        'eshOutOrdList
        '
        Me.eshOutOrdList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.eshOutOrdList.AutoSort = True
        Me.eshOutOrdList.Data = CType(resources.GetObject("eshOutOrdList.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.eshOutOrdList.Location = New System.Drawing.Point(8, 128)
        Me.eshOutOrdList.Name = "eshOutOrdList"
        Me.eshOutOrdList.Size = New System.Drawing.Size(520, 376)
        Me.eshOutOrdList.SortAscString = "▲"
        Me.eshOutOrdList.SortDescString = "▼"
        Me.eshOutOrdList.SrotString = ISJ.Win.Controls.SheetEx.SrotStrings.DoubleByteString
        Me.eshOutOrdList.TabIndex = 15
        '
        'lblOutOrdNo2
        '
        Me.lblOutOrdNo2.AutoSize = True
        Me.lblOutOrdNo2.Location = New System.Drawing.Point(272, 68)
        Me.lblOutOrdNo2.Name = "lblOutOrdNo2"
        Me.lblOutOrdNo2.Size = New System.Drawing.Size(17, 12)
        Me.lblOutOrdNo2.TabIndex = 6
        Me.lblOutOrdNo2.Text = "～"
        Me.lblOutOrdNo2.UseMnemonic = False
        '
        'lblOutOrdNo
        '
        Me.lblOutOrdNo.AutoSize = True
        Me.lblOutOrdNo.Location = New System.Drawing.Point(24, 68)
        Me.lblOutOrdNo.Name = "lblOutOrdNo"
        Me.lblOutOrdNo.Size = New System.Drawing.Size(41, 12)
        Me.lblOutOrdNo.TabIndex = 2
        Me.lblOutOrdNo.Text = "発注No"
        Me.lblOutOrdNo.UseMnemonic = False
        '
        'idaOutOrdDtTo
        '
        Me.idaOutOrdDtTo.DisplayFormat = New GrapeCity.Win.Input.DateDisplayFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDtTo.Format = New GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDtTo.HighlightText = GrapeCity.Win.Input.HighlightText.All
        Me.idaOutOrdDtTo.Location = New System.Drawing.Point(224, 96)
        Me.idaOutOrdDtTo.Name = "idaOutOrdDtTo"
        Me.idaOutOrdDtTo.Size = New System.Drawing.Size(88, 20)
        Me.idaOutOrdDtTo.TabIndex = 13
        Me.idaOutOrdDtTo.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.idaOutOrdDtTo.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.idaOutOrdDtTo.Value = New GrapeCity.Win.Input.DateTimeEx(New Date(2006, 5, 15, 13, 31, 20, 687))
        '
        'lblOutOrdDtFrom
        '
        Me.lblOutOrdDtFrom.AutoSize = True
        Me.lblOutOrdDtFrom.Location = New System.Drawing.Point(200, 100)
        Me.lblOutOrdDtFrom.Name = "lblOutOrdDtFrom"
        Me.lblOutOrdDtFrom.Size = New System.Drawing.Size(17, 12)
        Me.lblOutOrdDtFrom.TabIndex = 12
        Me.lblOutOrdDtFrom.Text = "～"
        Me.lblOutOrdDtFrom.UseMnemonic = False
        '
        'lblOutOrdDt
        '
        Me.lblOutOrdDt.AutoSize = True
        Me.lblOutOrdDt.Location = New System.Drawing.Point(24, 100)
        Me.lblOutOrdDt.Name = "lblOutOrdDt"
        Me.lblOutOrdDt.Size = New System.Drawing.Size(41, 12)
        Me.lblOutOrdDt.TabIndex = 10
        Me.lblOutOrdDt.Text = "発注日"
        Me.lblOutOrdDt.UseMnemonic = False
        '
        'idaOutOrdDtFrom
        '
        Me.idaOutOrdDtFrom.DisplayFormat = New GrapeCity.Win.Input.DateDisplayFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDtFrom.Format = New GrapeCity.Win.Input.DateFormat("yyyy/MM/dd", "", "")
        Me.idaOutOrdDtFrom.HighlightText = GrapeCity.Win.Input.HighlightText.All
        Me.idaOutOrdDtFrom.Location = New System.Drawing.Point(104, 96)
        Me.idaOutOrdDtFrom.Name = "idaOutOrdDtFrom"
        Me.idaOutOrdDtFrom.Size = New System.Drawing.Size(88, 20)
        Me.idaOutOrdDtFrom.TabIndex = 11
        Me.idaOutOrdDtFrom.TextHAlign = GrapeCity.Win.Input.AlignHorizontal.Left
        Me.idaOutOrdDtFrom.TextVAlign = GrapeCity.Win.Input.AlignVertical.Middle
        Me.idaOutOrdDtFrom.Value = New GrapeCity.Win.Input.DateTimeEx(New Date(2006, 5, 15, 13, 31, 20, 687))
        '
        'radDownload
        '
        Me.radDownload.AutoSize = True
        Me.radDownload.Location = New System.Drawing.Point(144, 32)
        Me.radDownload.Name = "radDownload"
        Me.radDownload.Size = New System.Drawing.Size(95, 16)
        Me.radDownload.TabIndex = 1
        Me.radDownload.TabStop = True
        Me.radDownload.Text = "ダウンロード"
        Me.radDownload.UseVisualStyleBackColor = True
        '
        'radUpload
        '
        Me.radUpload.AutoSize = True
        Me.radUpload.Location = New System.Drawing.Point(24, 32)
        Me.radUpload.Name = "radUpload"
        Me.radUpload.Size = New System.Drawing.Size(95, 16)
        Me.radUpload.TabIndex = 0
        Me.radUpload.TabStop = True
        Me.radUpload.Text = "アップロード"
        Me.radUpload.UseVisualStyleBackColor = True
        '
        'grpMasterConfig
        '
        Me.grpMasterConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMasterConfig.Controls.Add(Me.btnReg)
        Me.grpMasterConfig.Controls.Add(Me.chkMstAuto)
        Me.grpMasterConfig.Location = New System.Drawing.Point(552, 8)
        Me.grpMasterConfig.Name = "grpMasterConfig"
        Me.grpMasterConfig.Size = New System.Drawing.Size(392, 56)
        Me.grpMasterConfig.TabIndex = 1
        Me.grpMasterConfig.TabStop = False
        Me.grpMasterConfig.Text = "マスタデータ設定"
        '
        'btnReg
        '
        Me.btnReg.Location = New System.Drawing.Point(304, 18)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(80, 24)
        Me.btnReg.TabIndex = 1
        Me.btnReg.Text = "登　録"
        Me.btnReg.UseVisualStyleBackColor = True
        '
        'chkMstAuto
        '
        Me.chkMstAuto.AutoSize = True
        Me.chkMstAuto.Location = New System.Drawing.Point(32, 24)
        Me.chkMstAuto.Name = "chkMstAuto"
        Me.chkMstAuto.Size = New System.Drawing.Size(240, 16)
        Me.chkMstAuto.TabIndex = 0
        Me.chkMstAuto.Text = "起動時に最新マスタをダウンロードする"
        Me.chkMstAuto.UseVisualStyleBackColor = True
        '
        'frmSYS902
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(954, 588)
        Me.Controls.Add(Me.grpMasterConfig)
        Me.Controls.Add(Me.grpOutOrd)
        Me.Controls.Add(Me.grpMaster)
        Me.Controls.Add(Me.pnlRunButton)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmSYS902"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ISJexインターフェース"
        Me.pnlRunButton.ResumeLayout(False)
        Me.grpMaster.ResumeLayout(False)
        Me.grpMaster.PerformLayout()
        Me.grpOutOrd.ResumeLayout(False)
        Me.grpOutOrd.PerformLayout()
        CType(Me.iedOutOrdNoTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iedOutOrdNoFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.eshOutOrdList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.idaOutOrdDtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.idaOutOrdDtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMasterConfig.ResumeLayout(False)
        Me.grpMasterConfig.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents grpMaster As System.Windows.Forms.GroupBox
    Friend WithEvents grpOutOrd As System.Windows.Forms.GroupBox
    Friend WithEvents radDownload As System.Windows.Forms.RadioButton
    Friend WithEvents radUpload As System.Windows.Forms.RadioButton
    Friend WithEvents idaOutOrdDtTo As ISJ.Win.Controls.DateEx
    Friend WithEvents lblOutOrdDtFrom As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblOutOrdDt As ISJ.Win.Controls.LabelEx
    Friend WithEvents idaOutOrdDtFrom As ISJ.Win.Controls.DateEx
    Friend WithEvents lblOutOrdNo2 As ISJ.Win.Controls.LabelEx
    Friend WithEvents lblOutOrdNo As ISJ.Win.Controls.LabelEx
    Friend WithEvents eshOutOrdList As ISJ.Win.Controls.SheetEx
    Friend WithEvents btnOutOrdExecution As System.Windows.Forms.Button
    Friend WithEvents btnMstExecution As System.Windows.Forms.Button
    Friend WithEvents btnDisp As System.Windows.Forms.Button
    Friend WithEvents chkBmt001 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBmt004 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBmt002 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBmt041 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBmt015 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBmt011 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBmt044 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBmt043 As System.Windows.Forms.CheckBox
    Friend WithEvents grpMasterConfig As System.Windows.Forms.GroupBox
    Friend WithEvents chkMstAuto As System.Windows.Forms.CheckBox
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents btnOutOrdAllCancel As System.Windows.Forms.Button
    Friend WithEvents btnOutOrdAllSelect As System.Windows.Forms.Button
    Friend WithEvents iedOutOrdNoTo As ISJ.Win.Controls.EditEx
    Friend WithEvents iedOutOrdNoFrom As ISJ.Win.Controls.EditEx
    Friend WithEvents btnMstAllCancel As System.Windows.Forms.Button
    Friend WithEvents btnMstAllSelect As System.Windows.Forms.Button
End Class
