Imports System.Data.Common
Imports TORVAVIK.Common.Utility

'------------------------------------------------------------------------------------------
'　処理概要：請書/注文書出力設定（個別）
'------------------------------------------------------------------------------------------
Public Class rptREG091
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' 明細行保持数
    ''' </summary>
    Private Const P_DETAIL_MAX1 As Integer = 28 '先頭ページ
    ''' <summary>
    ''' The first page holds 28 detail rows and later pages 42. ReportStart pads to these sizes
    ''' and Detail_Format ends each page at them.
    ''' </summary>
    Private Const P_DETAIL_MAX2 As Integer = 42 '先頭以外のページ

    ''' <summary>
    ''' This is the row capacity of the page being filled while data is built: P_DETAIL_MAX1
    ''' first, then P_DETAIL_MAX2.
    ''' </summary>
    Private P_intDetailMax As Integer = 0
    ''' <summary>
    ''' While data is built, this counts rows on the current page. During printing it is reused
    ''' by Detail_Format as its own row counter.
    ''' </summary>
    Private P_intDetailCnt As Integer = 0

    ''' <summary>
    ''' ページ数
    ''' </summary>
    Private P_intPageCnt As Integer = 0

    ''' <summary>
    ''' 帳票ID（外部設定用）
    ''' </summary>
    Private P_stcNoStructure As NoStructure

    ''' <summary>
    ''' 請書表記
    ''' </summary>
    Private P_blnConfirmation As Boolean = False

    ''' <summary>
    ''' Loading the layout here means every instance has its sections and controls bound before any
    ''' report event fires. This includes the separate copies that G_fncRunDocument creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'はじめに、InitializeReport 呼び出しが必要です。
        InitializeReport()
    End Sub

    '------------------------------------------------------------------------------------------
    '　処理概要：レポート初期化
    '------------------------------------------------------------------------------------------
    Public Sub InitializeReport()
        ' Controls are bound by their index within each section. Reordering controls in the
        ' layout file breaks these casts.
        LoadLayout(Me.GetType(), "BraleVio.rptREG091.rpx")
        ' The five section fields are declared WithEvents, so assigning them here is what attaches
        ' Detail_Format to the Detail section. It must happen before Run.
        Me.ReportHeader = DirectCast(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
        Me.PageHeader = DirectCast(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = DirectCast(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = DirectCast(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.ReportFooter = DirectCast(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
        ' These casts read from the section fields assigned just above, so the section assignments
        ' have to come first.
        Me.lblPriceTax = DirectCast(ReportHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblPriceSum = DirectCast(ReportHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblSumTitle = DirectCast(ReportHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.txtTradeHonorific = DirectCast(ReportHeader.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtCompanyNm = DirectCast(ReportHeader.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtFormalNm = DirectCast(ReportHeader.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtTradeCharge = DirectCast(ReportHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtSum = DirectCast(ReportHeader.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtTelFax = DirectCast(ReportHeader.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.Shape3 = DirectCast(ReportHeader.Controls(9), DataDynamics.ActiveReports.Shape)
        Me.Line26 = DirectCast(ReportHeader.Controls(10), DataDynamics.ActiveReports.Line)
        Me.Line27 = DirectCast(ReportHeader.Controls(11), DataDynamics.ActiveReports.Line)
        Me.txtAddress1 = DirectCast(ReportHeader.Controls(12), DataDynamics.ActiveReports.TextBox)
        Me.txtAddress2 = DirectCast(ReportHeader.Controls(13), DataDynamics.ActiveReports.TextBox)
        Me.Line54 = DirectCast(ReportHeader.Controls(14), DataDynamics.ActiveReports.Line)
        Me.txtEnterprise = DirectCast(ReportHeader.Controls(15), DataDynamics.ActiveReports.TextBox)
        Me.Line4 = DirectCast(ReportHeader.Controls(16), DataDynamics.ActiveReports.Line)
        Me.txtOutOrdNo = DirectCast(ReportHeader.Controls(17), DataDynamics.ActiveReports.TextBox)
        Me.txtOutOrdDt = DirectCast(ReportHeader.Controls(18), DataDynamics.ActiveReports.TextBox)
        Me.imgLogo = DirectCast(ReportHeader.Controls(19), DataDynamics.ActiveReports.Picture)
        Me.txtPriceTax = DirectCast(ReportHeader.Controls(20), DataDynamics.ActiveReports.TextBox)
        Me.txtPriceSum = DirectCast(ReportHeader.Controls(21), DataDynamics.ActiveReports.TextBox)
        Me.Line1 = DirectCast(ReportHeader.Controls(22), DataDynamics.ActiveReports.Line)
        Me.Line2 = DirectCast(ReportHeader.Controls(23), DataDynamics.ActiveReports.Line)
        Me.lblOutOrdNo = DirectCast(ReportHeader.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lblOutOrdDt = DirectCast(ReportHeader.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lblTitle = DirectCast(ReportHeader.Controls(26), DataDynamics.ActiveReports.Label)
        Me.txtTradeTelFax = DirectCast(ReportHeader.Controls(27), DataDynamics.ActiveReports.TextBox)
        Me.txtTradeAddress2 = DirectCast(ReportHeader.Controls(28), DataDynamics.ActiveReports.TextBox)
        Me.txtTradeAddress1 = DirectCast(ReportHeader.Controls(29), DataDynamics.ActiveReports.TextBox)
        Me.txtStaffNm = DirectCast(ReportHeader.Controls(30), DataDynamics.ActiveReports.TextBox)
        Me.txtSendKind = DirectCast(ReportHeader.Controls(31), DataDynamics.ActiveReports.TextBox)
        Me.txtConfirmation = DirectCast(ReportHeader.Controls(32), DataDynamics.ActiveReports.Label)
        Me.txtHeaderMemo = DirectCast(ReportHeader.Controls(33), DataDynamics.ActiveReports.TextBox)
        Me.lblText3 = DirectCast(ReportHeader.Controls(34), DataDynamics.ActiveReports.Label)
        Me.lblText2 = DirectCast(ReportHeader.Controls(35), DataDynamics.ActiveReports.Label)
        Me.lblText1 = DirectCast(ReportHeader.Controls(36), DataDynamics.ActiveReports.Label)
        Me.lblStaffCd = DirectCast(ReportHeader.Controls(37), DataDynamics.ActiveReports.Label)
        Me.lblOutOrdNoCon = DirectCast(ReportHeader.Controls(38), DataDynamics.ActiveReports.Label)
        Me.lblOutOrdDtCon = DirectCast(ReportHeader.Controls(39), DataDynamics.ActiveReports.Label)
        ' Each section has its own Controls collection, so the page header indexes start again at
        ' 0.
        Me.lblOutOrdNoPage = DirectCast(PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.txtOutOrdNoPage = DirectCast(PageHeader.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblPage2 = DirectCast(PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblPage3 = DirectCast(PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblPage1 = DirectCast(PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.txtPage = DirectCast(PageHeader.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtAllPage = DirectCast(PageHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.lblHeader5 = DirectCast(PageHeader.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblHeader4 = DirectCast(PageHeader.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblHeader3 = DirectCast(PageHeader.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblHeader2 = DirectCast(PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblHeader1 = DirectCast(PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        Me.Line29 = DirectCast(PageHeader.Controls(12), DataDynamics.ActiveReports.Line)
        Me.Line30 = DirectCast(PageHeader.Controls(13), DataDynamics.ActiveReports.Line)
        Me.Line31 = DirectCast(PageHeader.Controls(14), DataDynamics.ActiveReports.Line)
        Me.Line56 = DirectCast(PageHeader.Controls(15), DataDynamics.ActiveReports.Line)
        Me.Line57 = DirectCast(PageHeader.Controls(16), DataDynamics.ActiveReports.Line)
        Me.Line59 = DirectCast(PageHeader.Controls(17), DataDynamics.ActiveReports.Line)
        Me.Line60 = DirectCast(PageHeader.Controls(18), DataDynamics.ActiveReports.Line)
        Me.Line58 = DirectCast(PageHeader.Controls(19), DataDynamics.ActiveReports.Line)
        ' The Detail controls are filled again for every bound row. txtLine receives the rule
        ' marker, and linTop and linBottom are the two rules that Detail_Format switches on and
        ' off.
        Me.txtMaterialNm = DirectCast(Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtLine = DirectCast(Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtPrice = DirectCast(Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtSubTotal = DirectCast(Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtValue = DirectCast(Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtQuantityValue = DirectCast(Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtUnit = DirectCast(Detail.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtUnitPrice = DirectCast(Detail.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.Line33 = DirectCast(Detail.Controls(8), DataDynamics.ActiveReports.Line)
        Me.Line34 = DirectCast(Detail.Controls(9), DataDynamics.ActiveReports.Line)
        Me.Line35 = DirectCast(Detail.Controls(10), DataDynamics.ActiveReports.Line)
        Me.Line36 = DirectCast(Detail.Controls(11), DataDynamics.ActiveReports.Line)
        Me.linBottom = DirectCast(Detail.Controls(12), DataDynamics.ActiveReports.Line)
        Me.Line37 = DirectCast(Detail.Controls(13), DataDynamics.ActiveReports.Line)
        Me.Line32 = DirectCast(Detail.Controls(14), DataDynamics.ActiveReports.Line)
        Me.linTop = DirectCast(Detail.Controls(15), DataDynamics.ActiveReports.Line)
        ' PageStart shows or hides the tax, total and footer rules of this section as one group.
        ' txtMemo is not part of that group.
        Me.lblEstMemo = DirectCast(PageFooter.Controls(0), DataDynamics.ActiveReports.Label)
        Me.txtMemo = DirectCast(PageFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblTax = DirectCast(PageFooter.Controls(2), DataDynamics.ActiveReports.Label)
        Me.txtTax = DirectCast(PageFooter.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.lblTotal = DirectCast(PageFooter.Controls(4), DataDynamics.ActiveReports.Label)
        Me.txtTotal = DirectCast(PageFooter.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.linPageFooter1 = DirectCast(PageFooter.Controls(6), DataDynamics.ActiveReports.Line)
        Me.linPageFooter4 = DirectCast(PageFooter.Controls(7), DataDynamics.ActiveReports.Line)
        Me.linPageFooter5 = DirectCast(PageFooter.Controls(8), DataDynamics.ActiveReports.Line)
        Me.linPageFooter6 = DirectCast(PageFooter.Controls(9), DataDynamics.ActiveReports.Line)
        Me.linPageFooter2 = DirectCast(PageFooter.Controls(10), DataDynamics.ActiveReports.Line)
        Me.linPageFooter3 = DirectCast(PageFooter.Controls(11), DataDynamics.ActiveReports.Line)
        Me.Line = DirectCast(PageFooter.Controls(12), DataDynamics.ActiveReports.Line)
    End Sub

#Region "コントロール"
    ''' <summary>
    ''' The section fields stay Nothing until InitializeReport assigns them, and no section handler
    ''' is attached before then.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    ''' <summary>
    ''' Detail_Format handles the Format event of the section held in this field.
    ''' </summary>
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private lblPriceTax As DataDynamics.ActiveReports.Label
    Private lblPriceSum As DataDynamics.ActiveReports.Label
    Private lblSumTitle As DataDynamics.ActiveReports.Label
    Private txtTradeHonorific As DataDynamics.ActiveReports.TextBox
    Private txtCompanyNm As DataDynamics.ActiveReports.TextBox
    Private txtFormalNm As DataDynamics.ActiveReports.TextBox
    Private txtTradeCharge As DataDynamics.ActiveReports.TextBox
    Private txtSum As DataDynamics.ActiveReports.TextBox
    Private txtTelFax As DataDynamics.ActiveReports.TextBox
    Private Shape3 As DataDynamics.ActiveReports.Shape
    Private Line26 As DataDynamics.ActiveReports.Line
    Private Line27 As DataDynamics.ActiveReports.Line
    Private txtAddress1 As DataDynamics.ActiveReports.TextBox
    Private txtAddress2 As DataDynamics.ActiveReports.TextBox
    Private Line54 As DataDynamics.ActiveReports.Line
    Private txtEnterprise As DataDynamics.ActiveReports.TextBox
    Private Line4 As DataDynamics.ActiveReports.Line
    Private txtOutOrdNo As DataDynamics.ActiveReports.TextBox
    Private txtOutOrdDt As DataDynamics.ActiveReports.TextBox
    Private imgLogo As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' This is the header copy of the tax. ReportStart writes the same value here and to txtTax in
    ''' the page footer.
    ''' </summary>
    Private txtPriceTax As DataDynamics.ActiveReports.TextBox
    Private txtPriceSum As DataDynamics.ActiveReports.TextBox
    Private Line1 As DataDynamics.ActiveReports.Line
    Private Line2 As DataDynamics.ActiveReports.Line
    Private lblOutOrdNo As DataDynamics.ActiveReports.Label
    Private lblOutOrdDt As DataDynamics.ActiveReports.Label
    Private lblTitle As DataDynamics.ActiveReports.Label
    Private txtTradeTelFax As DataDynamics.ActiveReports.TextBox
    Private txtTradeAddress2 As DataDynamics.ActiveReports.TextBox
    Private txtTradeAddress1 As DataDynamics.ActiveReports.TextBox
    Private txtStaffNm As DataDynamics.ActiveReports.TextBox
    Private txtSendKind As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' This is declared as a Label. Its visibility alone carries meaning: it is shown on an order
    ''' copy that will be followed by a confirmation copy.
    ''' </summary>
    Private txtConfirmation As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' On the confirmation this holds the fixed acceptance sentence built from the order number. It
    ''' is hidden on the order copy.
    ''' </summary>
    Private txtHeaderMemo As DataDynamics.ActiveReports.TextBox
    Private lblText3 As DataDynamics.ActiveReports.Label
    Private lblText2 As DataDynamics.ActiveReports.Label
    Private lblText1 As DataDynamics.ActiveReports.Label
    Private lblStaffCd As DataDynamics.ActiveReports.Label
    Private lblOutOrdNoCon As DataDynamics.ActiveReports.Label
    Private lblOutOrdDtCon As DataDynamics.ActiveReports.Label
    Private lblOutOrdNoPage As DataDynamics.ActiveReports.Label
    Private txtOutOrdNoPage As DataDynamics.ActiveReports.TextBox
    Private lblPage2 As DataDynamics.ActiveReports.Label
    Private lblPage3 As DataDynamics.ActiveReports.Label
    Private lblPage1 As DataDynamics.ActiveReports.Label
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtAllPage As DataDynamics.ActiveReports.TextBox
    Private lblHeader5 As DataDynamics.ActiveReports.Label
    Private lblHeader4 As DataDynamics.ActiveReports.Label
    Private lblHeader3 As DataDynamics.ActiveReports.Label
    Private lblHeader2 As DataDynamics.ActiveReports.Label
    Private lblHeader1 As DataDynamics.ActiveReports.Label
    Private Line29 As DataDynamics.ActiveReports.Line
    Private Line30 As DataDynamics.ActiveReports.Line
    Private Line31 As DataDynamics.ActiveReports.Line
    Private Line56 As DataDynamics.ActiveReports.Line
    Private Line57 As DataDynamics.ActiveReports.Line
    Private Line59 As DataDynamics.ActiveReports.Line
    Private Line60 As DataDynamics.ActiveReports.Line
    Private Line58 As DataDynamics.ActiveReports.Line
    Private txtMaterialNm As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' This is bound to the Line column of the detail table. Detail_Format reads its Text to choose
    ''' which rules to draw.
    ''' </summary>
    Private txtLine As DataDynamics.ActiveReports.TextBox
    Private txtPrice As DataDynamics.ActiveReports.TextBox
    Private txtSubTotal As DataDynamics.ActiveReports.TextBox
    Private txtValue As DataDynamics.ActiveReports.TextBox
    Private txtQuantityValue As DataDynamics.ActiveReports.TextBox
    Private txtUnit As DataDynamics.ActiveReports.TextBox
    Private txtUnitPrice As DataDynamics.ActiveReports.TextBox
    Private Line33 As DataDynamics.ActiveReports.Line
    Private Line34 As DataDynamics.ActiveReports.Line
    Private Line35 As DataDynamics.ActiveReports.Line
    Private Line36 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' This rule draws either the heavy page-end line or the gray line for marker "2", depending on
    ''' the branch in Detail_Format.
    ''' </summary>
    Private linBottom As DataDynamics.ActiveReports.Line
    Private Line37 As DataDynamics.ActiveReports.Line
    Private Line32 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' This is the thin black rule that separates one item from the row above it.
    ''' </summary>
    Private linTop As DataDynamics.ActiveReports.Line
    Private lblEstMemo As DataDynamics.ActiveReports.Label
    Private txtMemo As DataDynamics.ActiveReports.TextBox
    Private lblTax As DataDynamics.ActiveReports.Label
    Private txtTax As DataDynamics.ActiveReports.TextBox
    Private lblTotal As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' PageStart decides this control's visibility first, and the tax, labels and six footer rules
    ''' copy it.
    ''' </summary>
    Private txtTotal As DataDynamics.ActiveReports.TextBox
    Private linPageFooter1 As DataDynamics.ActiveReports.Line
    Private linPageFooter4 As DataDynamics.ActiveReports.Line
    Private linPageFooter5 As DataDynamics.ActiveReports.Line
    Private linPageFooter6 As DataDynamics.ActiveReports.Line
    Private linPageFooter2 As DataDynamics.ActiveReports.Line
    Private linPageFooter3 As DataDynamics.ActiveReports.Line
    Private Line As DataDynamics.ActiveReports.Line
#End Region

    '------------------------------------------------------------------------------------------
    '　処理概要：ページ開始時処理
    '------------------------------------------------------------------------------------------
    Private Sub rptREG091_PageStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.PageStart
        ' Errors here and in the other handlers are shown in a message box and not passed on,
        ' so printing goes on.
        Try

            '合計テキスト表示設定
            If P_intPageCnt = PageNumber Then txtTotal.Visible = True Else txtTotal.Visible = False
            txtTotal.Visible = txtTotal.Visible
            ' P_intPageCnt holds the page count worked out while ReportStart built the rows, so
            ' only the last page shows the totals. With three pages, pages 1 and 2 hide the whole
            ' block and page 3 shows it.
            txtTax.Visible = txtTotal.Visible
            lblTotal.Visible = txtTotal.Visible
            lblTax.Visible = txtTotal.Visible
            linPageFooter1.Visible = txtTotal.Visible
            linPageFooter2.Visible = txtTotal.Visible
            linPageFooter3.Visible = txtTotal.Visible
            linPageFooter4.Visible = txtTotal.Visible
            linPageFooter5.Visible = txtTotal.Visible
            linPageFooter6.Visible = txtTotal.Visible

            '注文番号テキスト表示設定
            txtOutOrdNoPage.Visible = (PageNumber > 1)
            ' On page 1 the order number already appears in the report header. It is repeated in
            ' the page header only from page 2 on.
            lblOutOrdNoPage.Visible = (PageNumber > 1)

        Catch ex As Exception
            ' The application title from the assembly information heads the message text and also
            ' serves as the box caption.
            Dim strMsg As String = My.Application.Info.Title & "でエラーが発生しました。" & vbCrLf & _
                                   "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    '　処理概要：レポート実行時処理
    '------------------------------------------------------------------------------------------
    Private Sub rptREG091_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The steps run in a fixed order: reset the counters, blank the layout text, fill the
        ' header for the chosen mode, read the order header, build the padded detail table with
        ' its page breaks, and then bind it as DataSource. Detail_Format depends on the padding
        ' finished here.
        Try
            ' This is the upper bound used by every ReDim of a detail row. It is set further down,
            ' once the table's columns exist.
            Dim L_intDetailCntS As Integer = 0  '配列要素数カウント
            Dim L_strMemoLine As String = ""
            ' This holds the note rows of one item. It is reset to Nothing for each item and grown
            ' one slot at a time with ReDim Preserve.
            Dim L_strArrayMemo() As String = Nothing    '配列表Index変数宣言
            Dim L_lngArrayCount As Integer = 0
            ' Address1 and Address2 hold the delivery phone and address, Address3 and Address4 the
            ' pickup phone and address, and Address5 the pickup date and time.
            Dim L_strAddress1 As String = ""
            Dim L_strAddress2 As String = ""
            Dim L_strAddress3 As String = ""
            Dim L_strAddress4 As String = ""
            Dim L_strAddress5 As String
            ' This is the running tax. Depending on the trade's tax unit, it is either added to
            ' for each line or set once from the total.
            Dim L_lngTax As Long = 0
            ' True marks the first padding row of a run, which is the one that gets the closing
            ' rule.
            Dim L_bytFlg As Boolean = True
            Dim L_lngTotal As Long
            Dim L_dblTaxRate As Double
            ' This is built from the order's trade code after the header row is read. Its tax
            ' flag, tax unit and rounding code decide how tax is computed.
            Dim L_udtTrade As TradeMaster
            ' This holds one detail row, indexed like the eight columns of the Detail table.
            Dim L_strArray() As String

            'システム情報を設定
            G_fncSystemPropertyReport(Me.Sections("ReportHeader").Controls)

            ' This is overwritten again after the mode-specific settings below.
            lblOutOrdNoPage.Text = lblOutOrdNo.Text

            'ヘッダー情報を設定
            P_intPageCnt = 1
            ' Counting starts with the first page's capacity. The detail loop below raises
            ' P_intPageCnt by one each time it starts a new page.
            P_intDetailCnt = 0
            P_intDetailMax = P_DETAIL_MAX1

            ' Text boxes with a transparent background are emptied before data is filled in,
            ' so no design-time text prints. Boxes with a colored background keep their layout
            ' text.
            For Each objCtl As Object In Me.Sections("ReportHeader").Controls
                ' objCtl is typed Object, so BackColor and Text are reached by late binding.
                ' BackColor is cast to Color so it can be compared with Transparent.
                If TypeOf objCtl Is DataDynamics.ActiveReports.TextBox AndAlso _
                    CType(objCtl.BackColor, Color) = Color.Transparent Then
                    objCtl.Text = ""
                End If
            Next

            ' The same blanking is applied to the page header controls.
            For Each objCtl As Object In Me.Sections("PageHeader").Controls
                If TypeOf objCtl Is DataDynamics.ActiveReports.TextBox AndAlso _
                    CType(objCtl.BackColor, Color) = Color.Transparent Then
                    objCtl.Text = ""
                End If
            Next

            For Each objCtl As Object In Me.Sections("Detail").Controls
                If TypeOf objCtl Is DataDynamics.ActiveReports.TextBox AndAlso _
                    CType(objCtl.BackColor, Color) = Color.Transparent Then
                    objCtl.Text = ""
                End If
            Next

            For Each objCtl As Object In Me.Sections("PageFooter").Controls
                If TypeOf objCtl Is DataDynamics.ActiveReports.TextBox AndAlso _
                    CType(objCtl.BackColor, Color) = Color.Transparent Then
                    objCtl.Text = ""
                End If
            Next

            For Each objCtl As Object In Me.Sections("ReportFooter").Controls
                If TypeOf objCtl Is DataDynamics.ActiveReports.TextBox AndAlso _
                    CType(objCtl.BackColor, Color) = Color.Transparent Then
                    objCtl.Text = ""
                End If
            Next

            ' G_fncGetDocument set P_blnConfirmation before Run. False builds the order copy and
            ' True builds the confirmation copy, and the two swap which party prints as issuer and
            ' which as addressee.
            If P_blnConfirmation = False Then

                '注文書情報を設定
                lblTitle.Text = "注文書"
                ' strNo1 is the order number, and it also keys both queries below. strNo2 goes to
                ' txtSendKind, which only the order copy shows.
                txtOutOrdNo.Text = P_stcNoStructure.strNo1
                txtSendKind.Text = P_stcNoStructure.strNo2
                txtSendKind.Visible = True
                lblOutOrdNo.Visible = True
                lblOutOrdDt.Visible = True
                ' The two caption pairs take turns. The order copy shows lblOutOrdNo and
                ' lblOutOrdDt, and the confirmation shows the Con pair.
                lblOutOrdNoCon.Visible = False
                lblOutOrdDtCon.Visible = False

                ' bytMode1 = 1 means a confirmation copy will also be printed. The order copy
                ' then shows the txtConfirmation label.
                If P_stcNoStructure.bytMode1 = 1 Then
                    txtConfirmation.Visible = True
                Else
                    txtConfirmation.Visible = False
                End If

            Else

                '注文請書情報を設定
                lblTitle.Text = "注文請書"
                ' The caption of lblOutOrdNo from the layout is reused inside this sentence.
                ' Changing that caption changes the printed wording.
                txtHeaderMemo.Text = "貴社" & lblOutOrdNo.Text & "（" & P_stcNoStructure.strNo1 & "）に基づき、以下の通りご注文お請けいたします。"
                ' The confirmation hides the order-copy captions and the send kind. Its order
                ' number appears only inside the sentence in txtHeaderMemo.
                lblOutOrdNo.Visible = False
                lblOutOrdDt.Visible = False
                lblOutOrdNoCon.Visible = True
                lblOutOrdDtCon.Visible = True
                txtSendKind.Visible = False
                txtConfirmation.Visible = False

            End If

            ' This is copied after the branch above, so the page-header caption and number
            ' follow the final header values.
            lblOutOrdNoPage.Text = lblOutOrdNo.Text
            txtOutOrdNoPage.Text = txtOutOrdNo.Text

            '企業マスタより会社情報取得
            Dim L_udtCompany As CompanyMaster = New CompanyMaster("")

            '請書表記
            If P_blnConfirmation = True Then
                ' In confirmation mode the company from the company master is the addressee. Its
                ' data goes into the Formal and Trade fields that the order copy uses for the
                ' partner.
                txtFormalNm.Text = L_udtCompany.strCompanyNm
                ' The postal mark is added only when a zip code exists. Trim removes the
                ' leading space when it does not.
                txtTradeAddress1.Text = Trim(IIf(L_udtCompany.strZipCd = "", "", "〒" & L_udtCompany.strZipCd) & " " & L_udtCompany.strAddress1)
                ' Address lines two and three are joined with no separator between them.
                txtTradeAddress2.Text = L_udtCompany.strAddress2 & L_udtCompany.strAddress3
                ' TEL and FAX are each left out when empty, and Trim drops the padding if only
                ' FAX is present.
                txtTradeTelFax.Text = Trim(IIf(L_udtCompany.strTel = "", "", "TEL " & L_udtCompany.strTel) & _
                                      IIf(L_udtCompany.strFax = "", "", "  FAX " & L_udtCompany.strFax))

            Else
                ' On the order copy the company is the issuer and fills the name, enterprise,
                ' address and phone fields of the header.
                txtCompanyNm.Text = L_udtCompany.strCompanyNm
                txtEnterprise.Text = L_udtCompany.strEnterprise

                ' With zip Z and address A this gives "〒Z A". With an empty zip the leading space
                ' of " A" is trimmed, leaving "A".
                txtAddress1.Text = Trim(IIf(L_udtCompany.strZipCd = "", "", "〒" & L_udtCompany.strZipCd) & " " & L_udtCompany.strAddress1)
                txtAddress2.Text = L_udtCompany.strAddress2 & L_udtCompany.strAddress3
                ' A phone T and fax F give "TEL T  FAX F". Fax alone gives "FAX F" after Trim, and
                ' neither gives an empty line.
                txtTelFax.Text = Trim(IIf(L_udtCompany.strTel = "", "", "TEL " & L_udtCompany.strTel) & _
                                      IIf(L_udtCompany.strFax = "", "", "  FAX " & L_udtCompany.strFax))

                ' The logo is loaded only for the order copy. On the confirmation imgLogo
                ' keeps no image and is hidden below.
                imgLogo.Image = G_fncGetImageFile(L_udtCompany.strLogoFilePath)
            End If

            '注文書データ取得
            Dim L_sb As System.Text.StringBuilder = New System.Text.StringBuilder
            ' This reads the order header for one order. The order number from strNo1 is appended
            ' through UtilString.ToSql.
            L_sb.Append(" SELECT ")
            L_sb.Append("        BDT091.OUT_ORD_DT        AS BDT091_OUT_ORD_DT ")
            L_sb.Append("       ,BDT091.STAFF_NM          AS BDT091_STAFF_NM ")
            L_sb.Append("       ,BDT091.FORMAL_NM1        AS BDT091_FORMAL_NM1 ")
            L_sb.Append("       ,BDT091.FORMAL_NM2        AS BDT091_FORMAL_NM2 ")
            L_sb.Append("       ,BDT091.FORMAL_NM3        AS BDT091_FORMAL_NM3 ")
            L_sb.Append("       ,BDT091.TRADE_HONORIFIC   AS BDT091_TRADE_HONORIFIC ")
            L_sb.Append("       ,BDT091.ZIP_CD            AS BDT091_ZIP_CD ")
            L_sb.Append("       ,BDT091.ADDRESS1          AS BDT091_ADDRESS1 ")
            L_sb.Append("       ,BDT091.ADDRESS2          AS BDT091_ADDRESS2 ")
            L_sb.Append("       ,BDT091.ADDRESS3          AS BDT091_ADDRESS3 ")
            L_sb.Append("       ,BDT091.TEL               AS BDT091_TEL ")
            L_sb.Append("       ,BDT091.FAX               AS BDT091_FAX ")
            L_sb.Append("       ,BDT091.HEADER_MEMO       AS BDT091_HEADER_MEMO ")
            L_sb.Append("       ,BDT091.MEMO              AS BDT091_MEMO ")
            L_sb.Append("       ,BDT091.TRADE_CHARGE      AS BDT091_TRADE_CHARGE ")
            L_sb.Append("       ,BDT091.STATUS            AS BDT091_STATUS ")
            L_sb.Append("       ,BDT091.TRADE_CD          AS BDT091_TRADE_CD ")
            L_sb.Append(" FROM   BDT091 ")
            L_sb.Append(" WHERE  BDT091.OUT_ORD_NO = ").Append(UtilString.ToSql(P_stcNoStructure.strNo1))
            ' Using closes this reader before the detail query opens its own reader on the same
            ' G_objDbClient.
            Using L_objDataReaderMaster As DbDataReader = G_objDbClient.ExecuteReader(L_sb.ToString)

                With L_objDataReaderMaster
                    ' Only the first row is read for the order number. When there is no row a
                    ' message is shown and the report goes on with the header left blank.
                    If .Read = True Then

                        ' This mirrors the swap above. The confirmation shows the partner as
                        ' issuer, with the fixed header memo, while the order copy shows the
                        ' partner as addressee, with the order date, contact, memo and staff.
                        If P_blnConfirmation = True Then
                            ' In this mode only the first formal name is printed. No logo is
                            ' loaded on the confirmation, so txtCompanyNm stays visible below.
                            txtCompanyNm.Text = !BDT091_FORMAL_NM1
                            ' The & "" after each field turns a DBNull into an empty string before
                            ' it is compared and joined.
                            txtAddress1.Text = Trim(IIf(!BDT091_ZIP_CD & "" = "", "", "〒" & !BDT091_ZIP_CD) & " " & !BDT091_ADDRESS1 & "")
                            txtAddress2.Text = !BDT091_ADDRESS2 & "" & !BDT091_ADDRESS3 & ""
                            txtTelFax.Text = Trim(IIf(!BDT091_TEL & "" = "", "", "TEL " & !BDT091_TEL & "") & _
                                                  IIf(!BDT091_FAX & "" = "", "", "  FAX " & !BDT091_FAX & ""))

                            ' The fixed header memo takes the place of the three text labels used
                            ' on the order copy.
                            txtHeaderMemo.Visible = True
                            lblText1.Visible = False
                            lblText2.Visible = False
                            lblText3.Visible = False
                        Else
                            ' The order date goes through its string form and prints as year,
                            ' month and day with Japanese unit marks. An empty or non-date value
                            ' makes CType throw, and the outer handler then shows the message.
                            txtOutOrdDt.Text = (CType(!BDT091_OUT_ORD_DT & "", Date)).ToString("yyyy年MM月dd日")
                            ' Formal names two and three are each added on a new line only when
                            ' they are not null, so the box holds one to three lines.
                            txtFormalNm.Text = !BDT091_FORMAL_NM1 & _
                                               IIf(IsDBNull(!BDT091_FORMAL_NM2), "", vbCrLf & !BDT091_FORMAL_NM2) & _
                                               IIf(IsDBNull(!BDT091_FORMAL_NM3), "", vbCrLf & !BDT091_FORMAL_NM3)
                            txtTradeHonorific.Text = !BDT091_TRADE_HONORIFIC & ""

                            '取引先住所情報設定
                            txtTradeAddress1.Text = Trim(IIf(!BDT091_ZIP_CD & "" = "", "", "〒" & !BDT091_ZIP_CD) & " " & !BDT091_ADDRESS1 & "")
                            txtTradeAddress2.Text = !BDT091_ADDRESS2 & "" & !BDT091_ADDRESS3 & ""
                            txtTradeTelFax.Text = Trim(IIf(!BDT091_TEL & "" = "", "", "TEL " & !BDT091_TEL & "") & _
                                                IIf(!BDT091_FAX & "" = "", "", "  FAX " & !BDT091_FAX & ""))

                            ' The contact line is left blank when TRADE_CHARGE is null.
                            txtTradeCharge.Text = IIf(IsDBNull(!BDT091_TRADE_CHARGE), "", "御担当 " & !BDT091_TRADE_CHARGE & " 様")

                            txtHeaderMemo.Visible = False
                            lblText1.Visible = True
                            lblText2.Visible = True
                            lblText3.Visible = True

                            ' The footer memo is filled only on the order copy, with outer spaces
                            ' trimmed.
                            txtMemo.Text = Trim(!BDT091_MEMO & "")

                            ' The staff line uses lblStaffCd's layout caption as its prefix.
                            ' Caption C and staff S print as "C:S".
                            txtStaffNm.Text = lblStaffCd.Text & ":" & !BDT091_STAFF_NM & ""
                        End If

                        ' Both modes build the trade master and fetch the tax rate from this
                        ' header row. Both are used again for every detail row's tax.
                        L_udtTrade = New TradeMaster(!BDT091_TRADE_CD & "")
                        ' The tax rate is chosen by order date, so an old order reprints with
                        ' the rate that was in force when it was placed.
                        L_dblTaxRate = G_fncGetTaxRate(!BDT091_OUT_ORD_DT & "")

                    Else
                        '該当データなし
                        G_fncMsgBox("該当データが存在しません。", MsgBoxStyle.Information, My.Application.Info.Title)
                    End If
                End With
            End Using

            '会社ロゴ表示可否設定
            imgLogo.Visible = (Not imgLogo.Image Is Nothing)
            ' The company name text is printed only when no logo image is shown.
            txtCompanyNm.Visible = Not imgLogo.Visible

            'データテーブル準備
            Dim L_dtsData As DataSet = New DataSet()
            ' The Detail table has eight untyped columns: item name, note text (Value), quantity,
            ' unit, unit price, price, subtotal and the Line rule marker. The report binds them by
            ' name.
            L_dtsData.Tables.Add("Detail")
            L_dtsData.Tables("Detail").Columns.Add("MaterialNm")
            L_dtsData.Tables("Detail").Columns.Add("Value")
            L_dtsData.Tables("Detail").Columns.Add("QuantityValue")
            L_dtsData.Tables("Detail").Columns.Add("Unit")
            L_dtsData.Tables("Detail").Columns.Add("UnitPrice")
            L_dtsData.Tables("Detail").Columns.Add("Price")
            L_dtsData.Tables("Detail").Columns.Add("SubTotal")
            L_dtsData.Tables("Detail").Columns.Add("Line")
            ' This is the upper bound for ReDim, giving 8 elements to match the 8 columns
            ' added above. Index 7 is the "Line" rule marker read by Detail_Format.
            L_intDetailCntS = 7


            '商品データ取得
            L_sb = New System.Text.StringBuilder
            ' The detail query returns one row per line of the order, with the delivery party's
            ' contact fields and the pickup party's contact fields side by side.
            L_sb.Append(" SELECT  ")
            L_sb.Append("        BDT092.OUT_DETAIL_NO     AS BDT092_OUT_DETAIL_NO ")
            L_sb.Append("       ,BDT092.MATERIAL_CD       AS BDT092_MATERIAL_CD ")
            L_sb.Append("       ,BDT092.MATERIAL_NM       AS BDT092_MATERIAL_NM ")
            L_sb.Append("       ,[BDT092.CATALOG]           AS BDT092_CATALOG ")
            L_sb.Append("       ,BDT092.DELIVERY_DT       AS BDT092_DELIVERY_DT ")
            L_sb.Append("       ,BDT092.DELIVERY_MEMO     AS BDT092_DELIVERY_MEMO ")
            L_sb.Append("       ,BDT092.QUANTITY          AS BDT092_QUANTITY ")
            L_sb.Append("       ,BDT092.UNIT              AS BDT092_UNIT ")
            L_sb.Append("       ,BDT092.UNIT_PRICE        AS BDT092_UNIT_PRICE ")
            L_sb.Append("       ,BDT092.PRICE             AS BDT092_PRICE ")
            L_sb.Append("       ,BDT092.DELIVERY_PLACE    AS BDT092_DELIVERY_PLACE ")
            L_sb.Append("       ,BDT092.ADDRESS_ID        AS BDT092_ADDRESS_ID ")
            L_sb.Append("       ,BDT092.ADDRESS_CD        AS BDT092_ADDRESS_CD ")
            ' Each master adds TEL, FAX and three address lines under an alias with the table
            ' prefix, so the same field from different masters does not clash.
            L_sb.Append("       ,BMT004.TEL               AS BMT004_TEL ")
            L_sb.Append("       ,BMT004.FAX               AS BMT004_FAX ")
            L_sb.Append("       ,BMT004.ADDRESS1          AS BMT004_ADDRESS1 ")
            L_sb.Append("       ,BMT004.ADDRESS2          AS BMT004_ADDRESS2 ")
            L_sb.Append("       ,BMT004.ADDRESS3          AS BMT004_ADDRESS3 ")
            L_sb.Append("       ,BMT011.TEL               AS BMT011_TEL ")
            L_sb.Append("       ,BMT011.FAX               AS BMT011_FAX ")
            L_sb.Append("       ,BMT011.ADDRESS1          AS BMT011_ADDRESS1 ")
            L_sb.Append("       ,BMT011.ADDRESS2          AS BMT011_ADDRESS2 ")
            L_sb.Append("       ,BMT011.ADDRESS3          AS BMT011_ADDRESS3 ")
            L_sb.Append("       ,BMT043.TEL               AS BMT043_TEL ")
            L_sb.Append("       ,BMT043.FAX               AS BMT043_FAX ")
            L_sb.Append("       ,BMT043.ADDRESS1          AS BMT043_ADDRESS1 ")
            L_sb.Append("       ,BMT043.ADDRESS2          AS BMT043_ADDRESS2 ")
            L_sb.Append("       ,BMT043.ADDRESS3          AS BMT043_ADDRESS3 ")
            L_sb.Append("       ,BDT092.STATUS            AS BDT092_STATUS ")
            L_sb.Append("       ,BDT092.RECEIVE_DT        AS BDT092_RECEIVE_DT ")
            L_sb.Append("       ,BDT092.RECEIVE_KIND_ID   AS BDT092_RECEIVE_KIND_ID ")
            L_sb.Append("       ,BDT092.RECEIVE_CD        AS BDT092_RECEIVE_CD ")
            L_sb.Append("       ,BDT092.RECEIVE_NM        AS BDT092_RECEIVE_NM ")

            L_sb.Append("       ,TMP001.BMT004_RECEIVE_TEL               AS BMT004_RECEIVE_TEL ")
            L_sb.Append("       ,TMP001.BMT004_RECEIVE_FAX               AS BMT004_RECEIVE_FAX ")
            L_sb.Append("       ,TMP001.BMT004_RECEIVE_ADDRESS1          AS BMT004_RECEIVE_ADDRESS1 ")
            L_sb.Append("       ,TMP001.BMT004_RECEIVE_ADDRESS2          AS BMT004_RECEIVE_ADDRESS2 ")
            L_sb.Append("       ,TMP001.BMT004_RECEIVE_ADDRESS3          AS BMT004_RECEIVE_ADDRESS3 ")
            L_sb.Append("       ,TMP001.BMT011_RECEIVE_TEL               AS BMT011_RECEIVE_TEL ")
            L_sb.Append("       ,TMP001.BMT011_RECEIVE_FAX               AS BMT011_RECEIVE_FAX ")
            L_sb.Append("       ,TMP001.BMT011_RECEIVE_ADDRESS1          AS BMT011_RECEIVE_ADDRESS1 ")
            L_sb.Append("       ,TMP001.BMT011_RECEIVE_ADDRESS2          AS BMT011_RECEIVE_ADDRESS2 ")
            L_sb.Append("       ,TMP001.BMT011_RECEIVE_ADDRESS3          AS BMT011_RECEIVE_ADDRESS3 ")
            L_sb.Append("       ,TMP001.BMT043_RECEIVE_TEL               AS BMT043_RECEIVE_TEL ")
            L_sb.Append("       ,TMP001.BMT043_RECEIVE_FAX               AS BMT043_RECEIVE_FAX ")
            L_sb.Append("       ,TMP001.BMT043_RECEIVE_ADDRESS1          AS BMT043_RECEIVE_ADDRESS1 ")
            L_sb.Append("       ,TMP001.BMT043_RECEIVE_ADDRESS2          AS BMT043_RECEIVE_ADDRESS2 ")
            L_sb.Append("       ,TMP001.BMT043_RECEIVE_ADDRESS3          AS BMT043_RECEIVE_ADDRESS3 ")
            ' Each join is wrapped in its own parentheses, nested three deep before the derived
            ' table is joined.
            L_sb.Append(" FROM   (((BDT092")
            ' ADDRESS_CD is matched against all three masters at once with outer joins. A
            ' master with no match yields nulls, and the ADDRESS_ID check chooses which set is
            ' read.
            L_sb.Append("         LEFT OUTER JOIN    BMT004  ")
            L_sb.Append("             ON  BDT092.ADDRESS_CD      = BMT004.TRADE_CD) ")
            L_sb.Append("         LEFT OUTER JOIN    BMT011  ")
            L_sb.Append("             ON  BDT092.ADDRESS_CD      = BMT011.COMPANY_CD) ")
            L_sb.Append("         LEFT OUTER JOIN    BMT043  ")
            L_sb.Append("             ON  BDT092.ADDRESS_CD      = BMT043.ID_CD) ")

            ' The same three masters are joined a second time inside TMP001, this time on
            ' RECEIVE_CD. This gives the pickup-party address its own column names beside the
            ' delivery-party columns joined on ADDRESS_CD.
            L_sb.Append("         LEFT OUTER JOIN     ")
            L_sb.Append("                     (SELECT")
            ' The derived table carries the order and detail numbers so that each of its rows can
            ' be matched back to the outer row.
            L_sb.Append("                          BDT092.OUT_ORD_NO        AS OUT_ORD_NO ")
            L_sb.Append("                         ,BDT092.OUT_DETAIL_NO     AS OUT_DETAIL_NO ")
            L_sb.Append("                         ,BMT004.TEL               AS BMT004_RECEIVE_TEL ")
            L_sb.Append("                         ,BMT004.FAX               AS BMT004_RECEIVE_FAX ")
            L_sb.Append("                         ,BMT004.ADDRESS1          AS BMT004_RECEIVE_ADDRESS1 ")
            L_sb.Append("                         ,BMT004.ADDRESS2          AS BMT004_RECEIVE_ADDRESS2 ")
            L_sb.Append("                         ,BMT004.ADDRESS3          AS BMT004_RECEIVE_ADDRESS3 ")
            L_sb.Append("                         ,BMT011.TEL               AS BMT011_RECEIVE_TEL ")
            L_sb.Append("                         ,BMT011.FAX               AS BMT011_RECEIVE_FAX ")
            L_sb.Append("                         ,BMT011.ADDRESS1          AS BMT011_RECEIVE_ADDRESS1 ")
            L_sb.Append("                         ,BMT011.ADDRESS2          AS BMT011_RECEIVE_ADDRESS2 ")
            L_sb.Append("                         ,BMT011.ADDRESS3          AS BMT011_RECEIVE_ADDRESS3 ")
            L_sb.Append("                         ,BMT043.TEL               AS BMT043_RECEIVE_TEL ")
            L_sb.Append("                         ,BMT043.FAX               AS BMT043_RECEIVE_FAX ")
            L_sb.Append("                         ,BMT043.ADDRESS1          AS BMT043_RECEIVE_ADDRESS1 ")
            L_sb.Append("                         ,BMT043.ADDRESS2          AS BMT043_RECEIVE_ADDRESS2 ")
            L_sb.Append("                         ,BMT043.ADDRESS3          AS BMT043_RECEIVE_ADDRESS3 ")
            L_sb.Append("                     FROM  (((BDT092")
            L_sb.Append("                         LEFT OUTER JOIN    BMT004  ")
            L_sb.Append("                             ON  BDT092.RECEIVE_CD   = BMT004.TRADE_CD) ")
            L_sb.Append("                         LEFT OUTER JOIN    BMT011  ")
            L_sb.Append("                             ON  BDT092.RECEIVE_CD   = BMT011.COMPANY_CD) ")
            L_sb.Append("                         LEFT OUTER JOIN    BMT043  ")
            L_sb.Append("                             ON  BDT092.RECEIVE_CD   = BMT043.ID_CD) ")
            ' The inner query is limited to the same order number, so the derived table holds only
            ' this order's lines.
            L_sb.Append("                     WHERE       BDT092.OUT_ORD_NO = ").Append(UtilString.ToSql(P_stcNoStructure.strNo1))
            L_sb.Append("                     )TMP001")
            ' TMP001 is matched to each detail row by order number plus detail number, so
            ' every line keeps its own pickup address.
            L_sb.Append("             ON  (BDT092.OUT_ORD_NO      = TMP001.OUT_ORD_NO ")
            L_sb.Append("             AND  BDT092.OUT_DETAIL_NO   = TMP001.OUT_DETAIL_NO) ")

            ' The outer filter repeats the order number, so only this order's lines are printed.
            L_sb.Append(" WHERE       BDT092.OUT_ORD_NO = ").Append(UtilString.ToSql(P_stcNoStructure.strNo1))
            ' Rows are read in detail-number order, and that order fixes the print order and
            ' the page breaks.
            L_sb.Append(" ORDER BY    BDT092.OUT_DETAIL_NO")
            ' One DataSet row is added per item plus one per note row, and padding rows are added
            ' at each page break and at the end.
            Using L_objDataReaderDetail As DbDataReader = G_objDbClient.ExecuteReader(L_sb.ToString)

                With L_objDataReaderDetail
                    ' From here on, the counter tracks the rows used on the page being filled.
                    P_intDetailCnt = 0
                    While L_objDataReaderDetail.Read

                        'メモ表欄設定
                        L_strArrayMemo = Nothing
                        ' Each item starts with an empty note list.
                        L_lngArrayCount = 0
                        'メモ表欄設定①
                        If IsDate(!BDT092_RECEIVE_DT) = True Then
                            ' A null or non-date pickup time leaves Address5 empty. The pickup row
                            ' below then appears only if a pickup place exists.
                            Dim L_strDate As String = "【引取日時】"
                            ' The time is printed in 24-hour form after the year, month and day.
                            L_strAddress5 = L_strDate & (CType(!BDT092_RECEIVE_DT, Date)).ToString("yyyy年MM月dd日 HH:mm")
                        Else
                            L_strAddress5 = ""
                        End If
                        ' These are cleared for every item, so an earlier line's address cannot
                        ' carry over when ADDRESS_ID matches none of the cases.
                        L_strAddress1 = ""
                        L_strAddress2 = ""

                        ' ADDRESS_ID picks which joined master supplies the delivery address:
                        ' 4, 11 or 43. A null becomes "0", and then no address row is added.
                        Dim L_bytAddressId As Integer = UtilString.NVL(!BDT092_ADDRESS_ID, "0")
                        ' Each branch builds the phone part first and the address part second.
                        ' They are later joined with the address in front.
                        If L_bytAddressId = 3 Then
                            L_strAddress1 = UtilString.AlkaNika("  TEL：", !BMT003_TEL, 3) & _
                                            UtilString.AlkaNika("FAX：", !BMT003_FAX, 0)
                            L_strAddress2 = UtilString.AlkaNika("", !BMT003_ADDRESS1, 0) & _
                                            UtilString.AlkaNika("", !BMT003_ADDRESS2, 0) & _
                                            UtilString.AlkaNika("", !BMT003_ADDRESS3, 0)

                        ElseIf L_bytAddressId = 4 Then   '得意先
                            ' The phone part begins with two spaces, which separate it from the
                            ' address it follows. Trim removes them when the address is empty.
                            L_strAddress1 = UtilString.AlkaNika("  TEL：", !BMT004_TEL, 3) & _
                                            UtilString.AlkaNika("FAX：", !BMT004_FAX, 0)
                            L_strAddress2 = UtilString.AlkaNika("", !BMT004_ADDRESS1, 0) & _
                                            UtilString.AlkaNika("", !BMT004_ADDRESS2, 0) & _
                                            UtilString.AlkaNika("", !BMT004_ADDRESS3, 0)

                        ElseIf L_bytAddressId = 11 Then  '会社
                            L_strAddress1 = UtilString.AlkaNika("  TEL：", !BMT011_TEL, 3) & _
                                            UtilString.AlkaNika("FAX：", !BMT011_FAX, 0)
                            L_strAddress2 = UtilString.AlkaNika("", !BMT011_ADDRESS1, 0) & _
                                            UtilString.AlkaNika("", !BMT011_ADDRESS2, 0) & _
                                            UtilString.AlkaNika("", !BMT011_ADDRESS3, 0)

                        ElseIf L_bytAddressId = 43 Then  '配送先
                            L_strAddress1 = UtilString.AlkaNika("  TEL：", !BMT043_TEL, 3) & _
                                            UtilString.AlkaNika("FAX：", !BMT043_FAX, 0)
                            L_strAddress2 = UtilString.AlkaNika("", !BMT043_ADDRESS1, 0) & _
                                            UtilString.AlkaNika("", !BMT043_ADDRESS2, 0) & _
                                            UtilString.AlkaNika("", !BMT043_ADDRESS3, 0)
                        End If

                        ' These are cleared for every item, for the same reason as the delivery
                        ' strings.
                        L_strAddress3 = ""
                        L_strAddress4 = ""
                        ' RECEIVE_KIND_ID works the same way for the pickup address, using the
                        ' TMP001 columns that were joined on RECEIVE_CD.
                        Dim L_bytReceiveKindId As Integer = UtilString.NVL(!BDT092_RECEIVE_KIND_ID, "0")
                        ' The pickup branches mirror the delivery branches but read the RECEIVE_
                        ' columns that come from TMP001.
                        If L_bytReceiveKindId = 3 Then
                            L_strAddress3 = UtilString.AlkaNika("  TEL：", !BMT003_RECEIVE_TEL, 3) & _
                                            UtilString.AlkaNika("FAX：", !BMT003_RECEIVE_FAX, 0)
                            L_strAddress4 = UtilString.AlkaNika("", !BMT003_RECEIVE_ADDRESS1, 0) & _
                                            UtilString.AlkaNika("", !BMT003_RECEIVE_ADDRESS2, 0) & _
                                            UtilString.AlkaNika("", !BMT003_RECEIVE_ADDRESS3, 0)

                        ElseIf L_bytReceiveKindId = 4 Then   '得意先
                            L_strAddress3 = UtilString.AlkaNika("  TEL：", !BMT004_RECEIVE_TEL, 3) & _
                                            UtilString.AlkaNika("FAX：", !BMT004_RECEIVE_FAX, 0)
                            L_strAddress4 = UtilString.AlkaNika("", !BMT004_RECEIVE_ADDRESS1, 0) & _
                                            UtilString.AlkaNika("", !BMT004_RECEIVE_ADDRESS2, 0) & _
                                            UtilString.AlkaNika("", !BMT004_RECEIVE_ADDRESS3, 0)

                        ElseIf L_bytReceiveKindId = 11 Then  '会社
                            L_strAddress3 = UtilString.AlkaNika("  TEL：", !BMT011_RECEIVE_TEL, 3) & _
                                            UtilString.AlkaNika("FAX：", !BMT011_RECEIVE_FAX, 0)
                            L_strAddress4 = UtilString.AlkaNika("", !BMT011_RECEIVE_ADDRESS1, 0) & _
                                            UtilString.AlkaNika("", !BMT011_RECEIVE_ADDRESS2, 0) & _
                                            UtilString.AlkaNika("", !BMT011_RECEIVE_ADDRESS3, 0)

                        ElseIf L_bytReceiveKindId = 43 Then  '配送先
                            L_strAddress3 = UtilString.AlkaNika("  TEL：", !BMT043_RECEIVE_TEL, 3) & _
                                            UtilString.AlkaNika("FAX：", !BMT043_RECEIVE_FAX, 0)
                            L_strAddress4 = UtilString.AlkaNika("", !BMT043_RECEIVE_ADDRESS1, 0) & _
                                            UtilString.AlkaNika("", !BMT043_RECEIVE_ADDRESS2, 0) & _
                                            UtilString.AlkaNika("", !BMT043_RECEIVE_ADDRESS3, 0)
                        End If
                        ' When catalog text exists, it becomes the first note row.
                        L_strMemoLine = !BDT092_CATALOG & ""
                        If L_strMemoLine <> "" Then
                            '配列要素数再設定
                            ReDim Preserve L_strArrayMemo(L_lngArrayCount)
                            ' ReDim Preserve with L_lngArrayCount as the upper bound grows the
                            ' array by one and keeps earlier rows. With one row stored, a count of
                            ' 1 gives indexes 0 and 1.
                            L_strArrayMemo(L_lngArrayCount) = L_strMemoLine
                            L_lngArrayCount = L_lngArrayCount + 1
                        End If


                        '配列要素数再設定
                        ReDim Preserve L_strArrayMemo(L_lngArrayCount)
                        ' The delivery row is always added, so every item takes at least two
                        ' rows: the item row and this one. Note rows follow a fixed order:
                        ' catalog, delivery date and place, delivery address, pickup time and
                        ' place, pickup address. At most five note rows can follow one item.
                        L_strArrayMemo(L_lngArrayCount) = Trim("【納期】" & (CType(!BDT092_DELIVERY_DT & "", Date)).ToString("yyyy年MM月dd日") & " " & !BDT092_DELIVERY_MEMO & "" & _
                                                       IIf(IsDBNull(!BDT092_DELIVERY_PLACE), "", "  【納入場所】" & !BDT092_DELIVERY_PLACE) & "")
                        ' After this row the array is never Nothing, and the note loop below
                        ' relies on that when it reads Length. An empty delivery date makes the
                        ' Date cast throw, which ends the build in the outer handler.
                        L_lngArrayCount = L_lngArrayCount + 1

                        '配列要素数再設定
                        L_strMemoLine = Trim(L_strAddress2 & L_strAddress1)
                        ' The address string comes first and the phone string after it. The row is
                        ' added only when the result is not empty.
                        If L_strMemoLine <> "" Then
                            ReDim Preserve L_strArrayMemo(L_lngArrayCount)
                            L_strArrayMemo(L_lngArrayCount) = L_strMemoLine
                            L_lngArrayCount = L_lngArrayCount + 1
                        End If

                        '配列要素数再設定
                        L_strMemoLine = Trim(L_strAddress5 & IIf(IsDBNull(!BDT092_RECEIVE_NM), "", "  【引取場所】" & !BDT092_RECEIVE_NM) & "")
                        ' The pickup time and pickup place share one row. When only the place
                        ' exists, Trim removes the spaces in front of its label.
                        If L_strMemoLine <> "" Then
                            ReDim Preserve L_strArrayMemo(L_lngArrayCount)
                            L_strArrayMemo(L_lngArrayCount) = L_strMemoLine
                            L_lngArrayCount = L_lngArrayCount + 1
                        End If

                        '配列要素数再設定
                        L_strMemoLine = Trim(L_strAddress4 & L_strAddress3)
                        ' The pickup address row is the last note and follows the same
                        ' address-then-phone order.
                        If L_strMemoLine <> "" Then
                            ReDim Preserve L_strArrayMemo(L_lngArrayCount)
                            L_strArrayMemo(L_lngArrayCount) = L_strMemoLine
                            L_lngArrayCount = L_lngArrayCount + 1
                        End If

                        'メモ表欄確認
                        If (P_intDetailCnt + 1 + L_lngArrayCount) > P_intDetailMax Then
                            ' An item needs one row plus its notes. With 25 rows used on page one
                            ' (capacity 28) and an item with 4 notes, 25 + 1 + 4 = 30 exceeds 28,
                            ' so rows 26 to 28 are padded and the item moves to the next page.
                            ' With 23 rows used, 23 + 1 + 4 = 28 still fits.
                            L_bytFlg = True

                            '空行分データ挿入
                            While P_intDetailCnt < P_intDetailMax
                                P_intDetailCnt = P_intDetailCnt + 1
                                ' A padding row leaves every text column empty and sets only the
                                ' Line marker.
                                ReDim L_strArray(L_intDetailCntS)
                                ' Only the first padding row carries "1", so a rule closes off
                                ' the last item. The rest of the padding stays unruled.
                                If L_bytFlg = True Then
                                    L_strArray(7) = "1"
                                Else
                                    L_strArray(7) = "3"
                                End If
                                ' Padding rows count toward the page, so the page's total reaches
                                ' exactly P_intDetailMax.
                                L_dtsData.Tables("Detail").Rows.Add(L_strArray)
                                L_bytFlg = False
                            End While

                            ' Every page after the first holds P_DETAIL_MAX2 rows. The page
                            ' count raised here becomes the final page number that PageStart
                            ' compares against.
                            P_intDetailMax = P_DETAIL_MAX2

                            ' The count restarts for the new page.
                            P_intPageCnt = P_intPageCnt + 1
                            P_intDetailCnt = 0
                        End If

                        '配列要素指定
                        ReDim L_strArray(L_intDetailCntS)
                        ' Index 1 (Value) stays empty on the item row. Note rows put their
                        ' text in index 1 and leave the rest empty.
                        L_strArray(0) = "（" & !BDT092_MATERIAL_CD & "） " & !BDT092_MATERIAL_NM & ""
                        ' The columns are untyped, so the numbers are stored as their string
                        ' form.
                        L_strArray(2) = UtilNumber.ToLong(!BDT092_QUANTITY)
                        L_strArray(3) = !BDT092_UNIT & ""
                        ' The unit price keeps decimals through ToDecimal, while quantity and
                        ' price are converted as whole numbers.
                        L_strArray(4) = UtilNumber.ToDecimal(!BDT092_UNIT_PRICE)
                        L_strArray(5) = UtilNumber.ToLong(!BDT092_PRICE)
                        L_strArray(6) = ""
                        ' An item row gets a top rule to set it apart from the item above. The
                        ' first row on a page gets "3" instead, so no rule is drawn directly
                        ' under the page header.
                        L_strArray(7) = IIf(P_intDetailCnt = 0, "3", "1")
                        ' L_lngTotal starts at 0 by VB default and collects the line prices
                        ' before tax.
                        L_lngTotal = L_lngTotal + UtilNumber.ToLong(!BDT092_PRICE)
                        '配列値追加
                        L_dtsData.Tables("Detail").Rows.Add(L_strArray)

                        'メモ行
                        For i As Integer = 0 To L_strArrayMemo.Length - 1
                            ' Each note row is a fresh array, so the item's name and figures are
                            ' not repeated on it.
                            ReDim L_strArray(L_intDetailCntS)
                            L_strArray(1) = L_strArrayMemo(i)
                            ' Note rows never get a rule, so an item and its notes read as one
                            ' block between rules.
                            L_strArray(7) = "3"
                            L_dtsData.Tables("Detail").Rows.Add(L_strArray)
                        Next

                        ' The item row and all of its note rows count toward the page.
                        P_intDetailCnt = P_intDetailCnt + 1 + L_lngArrayCount

                        '消費税設定
                        If L_udtTrade.bytTaxFlg = 0 _
                       AndAlso L_udtTrade.bytTaxUnit = 1 Then

                            ' When the trade is taxed (flag 0) with tax unit 1, tax is computed on
                            ' each line price with the trade's rounding code, and the results are
                            ' summed.
                            L_lngTax = L_lngTax + G_fncSumCalc(UtilNumber.ToLong(!BDT092_PRICE), L_dblTaxRate, L_udtTrade.bytTaxRound, 1, 0, 0, 0, "", "", "", "", "", "", "")
                        End If

                    End While
                End With
            End Using

            '消費税設定
            If L_udtTrade.bytTaxFlg = 0 _
            AndAlso L_udtTrade.bytTaxUnit <> 1 Then

                ' Any other tax unit computes tax once on the summed price. A tax flag other than
                ' 0 leaves L_lngTax at 0.
                L_lngTax = G_fncSumCalc(L_lngTotal, L_dblTaxRate, L_udtTrade.bytTaxRound, 1, 0, 0, 0, "", "", "", "", "", "", "")

            End If
            ' The same tax value goes to the page footer and to the report header.
            txtTax.Value = L_lngTax
            txtPriceTax.Value = L_lngTax
            txtPriceSum.Value = L_lngTotal
            ' The grand total is the subtotal plus tax, read back from the two header fields.
            txtSum.Value = Val(txtPriceSum.Value) + Val(txtPriceTax.Value)

            '空行分データ挿入
            L_bytFlg = True
            ' The final padding fills the last page to its capacity, so Detail_Format's count
            ' reaches the limit exactly at the page end. With 10 rows used on a later page
            ' (capacity 42), 32 rows are added, and only the first of them is ruled.
            While P_intDetailCnt < P_intDetailMax
                P_intDetailCnt = P_intDetailCnt + 1
                ReDim L_strArray(L_intDetailCntS)
                If L_bytFlg = True Then
                    L_strArray(7) = "1"
                Else
                    L_strArray(7) = "3"
                End If
                L_bytFlg = False
                L_dtsData.Tables("Detail").Rows.Add(L_strArray)
            End While

            'データソースを設定
            DataSource = L_dtsData.Tables("Detail")

            '明細行を初期化
            P_intDetailCnt = 0
            'アクティブレポートデータセットの破棄
            L_dtsData.Dispose()

        Catch ex As Exception
            ' After an error the DataSource may be left unset, and the report then runs with
            ' whatever the header already holds.
            Dim strMsg As String = My.Application.Info.Title & "でエラーが発生しました。" & vbCrLf & _
                                   "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub


    '------------------------------------------------------------------------------------------
    '　処理概要：明細生成時処理
    '------------------------------------------------------------------------------------------
    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' This fires once per bound row, in table order, so P_intDetailCnt counts the rows on the
        ' printed page. ReportStart left it at 0.
        Try
            P_intDetailCnt = P_intDetailCnt + 1
            ' Here the counter has reached the last row of the page: 28 on page one, 42 after
            ' that. The row gets a heavy black bottom rule and the counter restarts. This
            ' works only because ReportStart padded every page to exactly these sizes, so both
            ' places must use the same constants.
            If (P_intDetailCnt = P_DETAIL_MAX1 AndAlso PageNumber = 1) _
            OrElse (P_intDetailCnt = P_DETAIL_MAX2 AndAlso PageNumber > 1) _
            Then
                ' The page-end row hides the top rule whatever its marker says, so the marker of
                ' the last row on a page has no effect.
                linTop.Visible = False
                linBottom.Visible = True
                ' Weight 3, against the weight 1 of item rules, makes the page boundary the
                ' heaviest line.
                linBottom.LineWeight = 3
                linBottom.LineColor = Color.Black
                ' Resetting here makes the next row the first one counted on the next page.
                P_intDetailCnt = 0
            Else
                ' Column 7 of each row ("Line") chooses the rules. "1" draws a thin black top
                ' rule, "2" a gray bottom rule, and any other value, including "3", draws
                ' none.
                Select Case txtLine.Text

                    ' Section controls are reused for every row, so this branch sets both rules
                    ' instead of relying on the settings left by the previous row.
                    Case "1"
                        linTop.Visible = True
                        linTop.LineWeight = 1
                        ' A black top rule separates this item from the row above.
                        linTop.LineColor = Color.Black
                        linBottom.Visible = False

                    Case "2"
                        linBottom.Visible = True
                        linBottom.LineWeight = 1
                        linBottom.LineColor = Color.Gray

                    ' Note rows and every padding row after the first carry "3" and land here, so
                    ' they show no rule.
                    Case Else
                        linTop.Visible = False
                        linBottom.Visible = False


                End Select
            End If

        Catch ex As Exception
            Dim strMsg As String = My.Application.Info.Title & "でエラーが発生しました。" & vbCrLf & _
                                   "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' The caller's report collects pages only and is never run itself. The order copy, and the
    ''' confirmation copy when bytMode1 = 1, are each built in a separate rptREG091 instance,
    ''' and their pages are appended here in that order.
    ''' </summary>
    Public Function G_fncRunDocument(ByRef stcNoStructure As NoStructure _
                                  , ByRef strPrinterName As String _
                                  , ByRef strReportTitle As String) As Boolean
        Try
            ' Starting from False means any failure before the end leaves the result False.
            G_fncRunDocument = False
            ' This is kept on the collecting instance so that bytMode1 can be checked after the
            ' first copy.
            Me.P_stcNoStructure = stcNoStructure

            'プリンタ設定
            Me.Document.Printer.PrinterName = strPrinterName
            ' The printer and document name are set on this collecting report, whose Document ends
            ' up holding the combined pages.
            CType(Me.Document.Printer, System.Drawing.Printing.PrintDocument).DocumentName = strReportTitle

            ' Each copy gets a fresh instance with its own counters and layout, so the first
            ' copy's page count and row counter cannot leak into the second.
            Dim L_rptPrint As rptREG091 = New rptREG091()
            ' When a copy fails it has already shown its own message and returned False. Its
            ' pages are skipped, but the run still returns True.
            If L_rptPrint.G_fncGetDocument(stcNoStructure _
                                         , strPrinterName _
                                         , strReportTitle _
                                         , False) = True Then
                ' The pages are appended before the child is disposed.
                Me.Document.Pages.AddRange(L_rptPrint.Document.Pages)
            End If
            ' The pages were already added to this Document before the child is disposed.
            L_rptPrint.Dispose()

            '請書印刷フラグがONの場合
            If Me.P_stcNoStructure.bytMode1 = 1 Then

                '請書印刷
                P_blnConfirmation = True
                ' The confirmation mode reaches the new instance through the last argument of
                ' G_fncGetDocument, not through this instance's field.
                L_rptPrint = New rptREG091()
                ' The second call passes True, so the child builds the confirmation layout and its
                ' pages follow the order copy's pages.
                If L_rptPrint.G_fncGetDocument(stcNoStructure _
                                         , strPrinterName _
                                         , strReportTitle _
                                         , True) = True Then
                    Me.Document.Pages.AddRange(L_rptPrint.Document.Pages)
                End If
                L_rptPrint.Dispose()

            End If

            ' True is reached even when a child returned False, because only an exception in this
            ' method produces False.
            G_fncRunDocument = True

        Catch ex As Exception
            Dim strMsg As String = My.Application.Info.Title & "でエラーが発生しました。" & vbCrLf & _
                                   "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.Critical, My.Application.Info.Title)
            ' Returning False after the message lets the caller tell a failed run from a finished
            ' one.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This runs one copy of the report. The order number and mode must be set before Run,
    ''' because ReportStart reads them.
    ''' </summary>
    Public Function G_fncGetDocument(ByRef stcNoStructure As NoStructure _
                                  , ByRef strPrinterName As String _
                                  , ByRef strReportTitle As String _
                                  , ByRef blnConfirmation As Boolean) As Boolean
        Try
            G_fncGetDocument = False
            ' The arguments are copied into this instance's fields, and ReportStart and PageStart
            ' read them from there.
            Me.P_stcNoStructure = stcNoStructure
            Me.P_blnConfirmation = blnConfirmation

            'プリンタ設定
            Me.Document.Printer.PrinterName = strPrinterName
            CType(Me.Document.Printer, System.Drawing.Printing.PrintDocument).DocumentName = strReportTitle

            '帳票処理実行
            Me.Run()

            ' Errors inside the report events are caught and shown there, so they do not reach
            ' this Catch. This handler covers printer setup and Run itself.
            G_fncGetDocument = True

        Catch ex As Exception
            Dim strMsg As String = My.Application.Info.Title & "でエラーが発生しました。" & vbCrLf & _
                                   "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.Critical, My.Application.Info.Title)
            Return False
        End Try
    End Function

    '------------------------------------------------------------------------------------------
    '　処理概要：消費税率を取得
    '------------------------------------------------------------------------------------------
    Public Function G_fncGetTaxRate(Optional ByRef objStartDt As Object = Nothing) As Double
        ' The result stays 0 when no rate row matches.
        G_fncGetTaxRate = 0
        Try
            Dim L_datStartDt As Date
            ' A missing or non-date argument falls back to the database system date.
            If Not objStartDt Is Nothing AndAlso UtilDate.IsDate(objStartDt) Then
                ' A valid date argument, such as the order date string, sets the date the rate is
                ' looked up for.
                L_datStartDt = UtilDate.ToDate(objStartDt)
            Else
                ' The fallback date is read from G_objDbClient.Sysdate.
                L_datStartDt = G_objDbClient.Sysdate
            End If

            Dim sb As New Text.StringBuilder()
            ' With rate rows starting on D1 and D2 (D1 earlier), a date between them picks D1's
            ' rate and a date on or after D2 picks D2's rate.
            sb.Append(" SELECT TAX_RATE ")
            sb.Append(" FROM   BMT014, ")
            sb.Append("           (SELECT MAX(START_DT) AS START_DT ")
            sb.Append("            FROM   BMT014 ")
            ' This picks the rate row whose START_DT is the latest one on or before the given
            ' date. With no matching row the result stays 0, so no tax is charged.
            sb.Append("            WHERE  START_DT <= ").Append(UtilDate.ToSql(L_datStartDt)).Append(") AS A ")
            sb.Append(" WHERE  BMT014.START_DT = A.START_DT ")

            Using L_drData As DbDataReader = G_objDbClient.ExecuteReader(sb.ToString())
                With L_drData
                    ' If several rows share the chosen START_DT, only the first row read is used.
                    If .Read Then
                        ' TAX_RATE is stored as a percentage. A stored 10 becomes 0.1.
                        G_fncGetTaxRate = UtilNumber.ToDouble(!TAX_RATE & "") / 100
                    End If
                End With
            End Using

        Catch ex As System.Exception
            ' The exception is rethrown rather than shown here, so the caller's own handler
            ' reports it and the report is aborted.
            Throw
        End Try
    End Function

End Class
