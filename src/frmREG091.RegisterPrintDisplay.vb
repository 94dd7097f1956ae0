' Event handlers and helpers for a shipment entry form with one header and a grid of detail
' blocks. Each block spans DETAIL_ROW_CNT physical rows, and its price sits on the block's second
' row. P_fncDisp loads a saved shipment into the header and grid, and F_fncSetMode decides whether
' to reload, search or start blank. The register button validates the input, then runs the insert,
' update or delete inside one database transaction. Deleting detail rows records their saved
' detail numbers in P_intDelDetailNo and recalculates the total through P_fncSetSumPrice.
Imports TORVAVIK.Common.Utility
Imports TORVAVIK.Win.Utility
Imports GrapeCity.Win
Imports GrapeCity.Win.ElTabelle
Imports System.Text
Imports System.Data.Common

Partial Public Class frmREG091
    Inherits frmBase

#Region "メソッド"

    ''' <summary>
    ''' 明細削除ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDetailDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetailDel.Click
        ' Errors from any step, including the total recalculation, are reported in a message box
        ' and not rethrown, so the form stays open.
        Try
            ' The total is recalculated after this block even when the grid is empty or the user
            ' answers No.
            If eshDetail.MaxRows > 0 Then
                '確認メッセージ表示
                If G_fncMsgBox("削除します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Application.Info.Title) = MsgBoxResult.Yes Then
                    '現在アクティブのポジションの行番号取得
                    Dim lngRow As Integer = CType(Fix(eshDetail.ActivePosition.Row / LIST_COL_NO.DETAIL_ROW_CNT) * LIST_COL_NO.DETAIL_ROW_CNT, Integer)

                    '明細番号が設定されている場合
                    If eshDetail.Item(LIST_COL_NO.OUT_DETAIL_NO, lngRow).Text <> 0 Then

                        '既に削除している場合
                        If P_blnDetailDelFlg Then
                            '削除番号リストサイズ再定義
                            ReDim Preserve P_intDelDetailNo(UBound(P_intDelDetailNo) + 1)
                        End If

                        '削除番号リストに削除した明細番号設定
                        P_intDelDetailNo(UBound(P_intDelDetailNo)) = CType(eshDetail.Item(LIST_COL_NO.OUT_DETAIL_NO, lngRow).Text, Integer)

                        '明細削除フラグOn
                        P_blnDetailDelFlg = True

                    End If

                    '現在アクティブの行を削除
                    eshDetail.RemoveRow(lngRow, LIST_COL_NO.DETAIL_ROW_CNT, False)
                    '明細行がなくなった場合
                    If eshDetail.MaxRows = 0 Then
                        '分類項目を入力可に設定
                        G_fncSetInputManConfig(icoClassCd, 0)
                    End If
                End If

            End If
            '合計を計算
            P_fncSetSumPrice()

        Catch ex As Exception
            '初期処理失敗の場合
            G_fncMsgBox(Me.Text + "でエラーが発生しました。" + Chr(13) + Chr(10) + "内容：" + ex.Message _
                              , MsgBoxStyle.Critical _
                              , My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' 登録ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Friend Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        ' Validation runs only in the insert, reference-insert and update modes, so delete mode
        ' goes straight to confirmation. Any failed check exits before the transaction starts.
        Try
            '印刷確認フラグクリア
            Dim bytHakoPrintFlg As Byte = 3

            Dim strConfirmationMsg As String
            Dim strEndMsg As String

            'モードが新規・参照新規・修正の場合のみチェック処理を行う
            If F_Mode = MODE.INSERT OrElse F_Mode = MODE.REF_INSERT OrElse F_Mode = MODE.UPDATE Then

                'チェック処理
                '①出荷日
                If G_fncNeedCheck(idaOutOrdDt, lblOutOrdDt.Text, True, Nothing, Nothing, False, False) = False Then
                    Exit Sub
                End If

                '②自社担当者
                If G_fncNeedCheck(iedStaffCd, lblStaffCd.Text, True, Nothing, Nothing, False, False) = False Then
                    Exit Sub
                End If

                '③取引先
                If G_fncNeedCheck(iedTradeCd, lblTradeCd.Text, True, Nothing, Nothing, False, False) = False Then
                    Exit Sub
                End If

                '④分類
                If G_fncNeedCheck(icoClassCd, lblClassCd.Text, True, Nothing, Nothing, False, False) = False Then
                    Exit Sub
                End If

                ' G_fncNeedCheck passed, yet the combo may hold text that matches no list item.
                ' SelectedIndex -1 catches that case, and focus moves only when the combo is
                ' enabled.
                If icoClassCd.SelectedIndex = -1 Then
                    G_fncMsgBox(lblClassCd.Text + "を選択してください。" _
                                     , MsgBoxStyle.Exclamation _
                                     , My.Application.Info.Title)
                    If icoClassCd.Enabled Then
                        icoClassCd.Focus()
                    End If
                    Exit Sub
                End If

                '⑤明細がない場合は登録不可
                If eshDetail.MaxRows = 0 Then
                    ' At least one detail block is required before the form can be saved.
                    G_fncMsgBox("１件以上の明細を入力してください。" _
                                     , MsgBoxStyle.Exclamation _
                                     , My.Application.Info.Title)
                    '明細新規ボタンにフォーカス設定
                    btnDetailAdd.Focus()
                    Exit Sub

                Else
                    Dim intCnt As Integer
                    Dim dtmDeliveryDt As Date

                    '明細行数分ループ
                    For intCnt = 0 To eshDetail.MaxRows - 1 Step LIST_COL_NO.DETAIL_ROW_CNT
                        '発注分類
                        If icoClassCd.SelectedItem.Value <> eshDetail.Item(LIST_COL_NO.CLASS_CD, intCnt).Value Then
                            ' Every block's class must equal the header class, and the first
                            ' mismatch stops the save. The message turns the row index into a
                            ' 1-based item number. For example, with a block size of 2 and intCnt
                            ' 4, (4 + 2) / 2 = 3.
                            G_fncMsgBox((intCnt + LIST_COL_NO.DETAIL_ROW_CNT) / LIST_COL_NO.DETAIL_ROW_CNT & "件目の分類がが誤っています。" _
                                             , MsgBoxStyle.Exclamation _
                                             , My.Application.Info.Title)
                            Exit Sub
                        End If

                        dtmDeliveryDt = CType(eshDetail.Item(LIST_COL_NO.DELIVERY_DT, intCnt).Value, Date)
                        '納期
                        If dtmDeliveryDt.Date < CType(idaOutOrdDt.Value, Date).Date Then
                            G_fncMsgBox((intCnt + LIST_COL_NO.DETAIL_ROW_CNT) / LIST_COL_NO.DETAIL_ROW_CNT & "件目の納期の日付が正しくありません。" _
                                             , MsgBoxStyle.Exclamation _
                                             , My.Application.Info.Title)
                            Exit Sub
                        End If

                        '金額が0円だったら警告
                        If (F_Mode = MODE.REF_INSERT OrElse F_Mode = MODE.UPDATE) _
                         AndAlso eshDetail.Item(LIST_COL_NO.PRICE, intCnt + 1).Value = 0 Then
                            G_fncMsgBox((intCnt + LIST_COL_NO.DETAIL_ROW_CNT) / LIST_COL_NO.DETAIL_ROW_CNT & "件目の金額が０になっています。" _
                                             , MsgBoxStyle.Exclamation _
                                             , My.Application.Info.Title)
                            '印刷確認フラグに保持
                            bytHakoPrintFlg = 1
                        End If
                    Next
                End If
            End If

            ' Picks the confirmation and completion texts for the current mode. The insert and
            ' reference-insert modes fall into Case Else.
            Select Case F_Mode
                Case MODE.UPDATE
                    strConfirmationMsg = "修正します。よろしいですか？"
                    strEndMsg = "修正しました。"
                Case MODE.DELETE
                    strConfirmationMsg = "削除します。よろしいですか？"
                    strEndMsg = "削除しました。"

                Case Else
                    strConfirmationMsg = "登録します。よろしいですか？"
                    strEndMsg = "登録しました。"
            End Select

            '確認メッセージ表示
            If G_fncMsgBox(strConfirmationMsg _
                              , MsgBoxStyle.YesNo + MsgBoxStyle.Question _
                              , My.Application.Info.Title) = MsgBoxResult.Yes Then

                'カーソルをビジー状態にする
                Me.Cursor = Cursors.WaitCursor

                '更新系SQLの実行
                'モード別処理
                G_objDbClient.BeginTransaction()

                ' The inner Try catches SQL failures so the transaction can be rolled back. It
                ' also keeps the outer handler from reporting the same error twice.
                Try
                    Select Case F_Mode
                        Case MODE.INSERT, MODE.REF_INSERT
                            '挿入SQL実行
                            P_fncInsertUpdateSql(1, bytHakoPrintFlg)
                        Case MODE.UPDATE
                            '更新SQL実行
                            P_fncInsertUpdateSql(2, bytHakoPrintFlg)
                        Case MODE.DELETE
                            '削除SQL実行
                            P_fncDeleteSql()
                    End Select

                    ' Commits only after the mode's SQL finishes without throwing. Success UI
                    ' updates run after the commit, so a failure there would not undo the saved
                    ' data.
                    G_objDbClient.Commit()

                    G_fncMsgBox(strEndMsg _
                                  , MsgBoxStyle.Information _
                                  , My.Application.Info.Title)

                    '更新したかのフラグをクリア
                    F_UpdateFlg = False

                    P_blnChangeFlg = False

                    ' After a delete the screen is cleared and both buttons are disabled. The
                    ' deleted record can no longer be printed or saved again.
                    If F_Mode = MODE.DELETE Then

                        '画面クリア
                        P_fncClear(True)

                        '登録ボタン使用不可
                        btnReg.Enabled = False
                        '印刷ボタン使用不可
                        btnPrint.Enabled = False
                    Else

                        'コントロール入力可
                        P_fncControlEnabled(True)

                        '新規モードの場合
                        If F_Mode = MODE.INSERT Then
                            '出荷番号を入力不可にする
                            G_fncSetInputManConfig(iedOutOrdNo, 2)
                            '出荷抽出ボタン非表示
                            btnOutOrdNo.Visible = False
                            '表示ボタン使用不可
                            btnDisp.Enabled = False
                        End If
                        '印刷ボタン使用可
                        btnPrint.Enabled = True
                    End If

                    '登録ボタン使用不可
                    btnReg.Enabled = False
                Catch ex As Exception
                    ' Undoes every statement run since BeginTransaction. The error is shown here
                    ' and not rethrown, so the outer Finally still restores the cursor.
                    G_objDbClient.Rollback()
                    G_fncMsgBox(Me.Text + "でエラーが発生しました。" + Chr(13) + Chr(10) + "内容：" + ex.Message _
                                  , MsgBoxStyle.Critical _
                                  , My.Application.Info.Title)
                End Try

            End If

        Catch ex As Exception
            '初期処理失敗の場合
            G_fncMsgBox(Me.Text + "でエラーが発生しました。" + Chr(13) + Chr(10) + "内容：" + ex.Message _
                              , MsgBoxStyle.Critical _
                              , My.Application.Info.Title)
        Finally
            'カーソルをビジー状態から元に戻す
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' 印刷ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Friend Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Opens the print dialog modally with the current order number text and mode. Using
        ' disposes the dialog once it closes.
        Try
            Using frmPrint As New frmREG091_02
                frmPrint.F_OutOrdNo = iedOutOrdNo.Text
                frmPrint.F_Mode = F_Mode
                frmPrint.ShowDialog()
            End Using


        Catch ex As Exception
            G_fncMsgBox(Me.Text + "でエラーが発生しました。" + Chr(13) + Chr(10) + "内容：" + ex.Message _
                              , MsgBoxStyle.Critical _
                              , My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' モード設定処理
    ''' </summary>
    ''' <param name="bytMode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function F_fncSetMode(ByRef bytMode As MODE) As Boolean
        ' If unsaved changes exist and the user answers No, the function exits early and leaves
        ' F_Mode and the screen untouched.
        Try
            If F_UpdateFlg = True Then
                If G_fncMsgBox("保存されていません。よろしいですか？" _
                                , MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 _
                                , My.Application.Info.Title) = MsgBoxResult.No Then
                    Exit Function
                End If
            End If

            'モード設定
            F_Mode = bytMode

            '入力コントロールクリア
            P_fncClear(F_Mode = MODE.INSERT)

            ' Reloads the current order when a number is present and display is allowed. Otherwise
            ' it clears the number, and every mode except insert opens the order search as if the
            ' search button had been clicked.
            If Not iedOutOrdNo.Text = "" AndAlso btnDisp.Enabled = True Then
                '出荷番号が設定されている場合、表示処理
                P_fncDisp()
            Else
                iedOutOrdNo.Text = ""

                '新規モード以外の場合
                If Not F_Mode = MODE.INSERT Then
                    btnOutOrdNo_Click(Nothing, Nothing)

                End If
            End If

        Catch ex As Exception
            ' Rethrows to the caller, which must handle the error itself.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 取引先選択時のデータ設定処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function P_fncSetTradeInfo() As Boolean
        ' Copies the trade master entry for the code in iedTradeCd onto the screen and into the
        ' private address fields that are not shown.
        Try
            Dim TradeMaster As New modBaseStructure.TradeMaster(iedTradeCd.Text)

            '正式名称１
            iedFormalNm1.Text = TradeMaster.strFormalNm1
            P_strFormalNm2 = TradeMaster.strFormalNm2
            P_strFormalNm3 = TradeMaster.strFormalNm3
            '敬称
            iedTradeCharge.Text = TradeMaster.strTradeCharge
            '郵便番号
            P_strZipCd = IIf(TradeMaster.strZipCd = P_ZIP_CD_DEFAULT, "", TradeMaster.strZipCd)
            '住所１
            P_strAddress1 = TradeMaster.strAddress1
            P_strAddress2 = TradeMaster.strAddress2
            P_strAddress3 = TradeMaster.strAddress3
            '電話番号
            P_strTel = TradeMaster.strTel
            'FAX番号
            P_strFax = TradeMaster.strFax

            ' An unsettled flag of 1 makes the formal name field required input; any other value
            ' makes it non-editable.
            If TradeMaster.bytUnsettleFlg = 1 Then
                '取引先正式名称２使用可能
                G_fncSetInputManConfig(iedFormalNm1, INPUT_YES_MUST)
            Else
                '取引先正式名称２使用不可
                G_fncSetInputManConfig(iedFormalNm1, INPUT_NO)
            End If

            TradeMaster = Nothing

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 合計金額計算処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function P_fncSetSumPrice() As Boolean
        ' Sums the price from the second row of each block. For example, with a block size of 2
        ' and MaxRows 6, rows 1, 3 and 5 are read. An empty grid yields 0.
        Try
            ' Long leaves room for large totals without overflow.
            Dim lngSumPrice As Long = 0
            Dim lngCnt As Integer

            With eshDetail

                '明細行数分ループ
                For lngCnt = 1 To .MaxRows - 1 Step LIST_COL_NO.DETAIL_ROW_CNT

                    '合計金額
                    lngSumPrice += .Item(LIST_COL_NO.PRICE, lngCnt).Value

                Next

                'ラベル金額再設定
                lblSum.SetNumber(lngSumPrice)

            End With

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' データを基にコントロールに表示します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function P_fncDisp() As Boolean
        ' Loads one shipment header by the number in iedOutOrdNo and fills the header controls.
        ' The grid is then filled through F_fncDetailSheetDisp.
        Dim objStack As StringBuilder
        Dim objReader As DbDataReader

        Try
            ' Stays False only when the detail display fails. A missing shipment still returns
            ' True after the message.
            P_fncDisp = False

            'カーソルをビジー状態にする
            Me.Cursor = Cursors.WaitCursor

            objStack = New StringBuilder
            ' Each bracketed alias is mapped back to a plain column name, and the reader fields
            ' below are read by those plain names.
            objStack.Append("SELECT [BDT091.OUT_ORD_NO]      AS OUT_ORD_NO")
            objStack.Append("     ,[BDT091.OUT_ORD_DT]         AS OUT_ORD_DT")
            objStack.Append("     ,[BDT091.STAFF_CD]           AS STAFF_CD")
            objStack.Append("     ,[BDT091.STAFF_NM]           AS STAFF_NM")
            objStack.Append("     ,[BDT091.VOTE_ID]            AS VOTE_ID")
            objStack.Append("     ,[BDT091.INSPECT_VOTE_CD]    AS INSPECT_VOTE_CD")
            objStack.Append("     ,[BDT091.INDUSTRY_CD]        AS INDUSTRY_CD")
            objStack.Append("     ,[BMT044.INDUSTRY_NM]        AS INDUSTRY_NM")
            objStack.Append("     ,[BDT091.TRADE_CD]           AS TRADE_CD")
            objStack.Append("     ,[BMT004.UNSETTLE_FLG]       AS BMT004_UNSETTLE_FLG")
            objStack.Append("     ,[BDT091.TRADE_NM]           AS TRADE_NM")
            objStack.Append("     ,[BDT091.FORMAL_NM1]         AS FORMAL_NM1")
            objStack.Append("     ,[BDT091.FORMAL_NM2]         AS FORMAL_NM2")
            objStack.Append("     ,[BDT091.FORMAL_NM3]         AS FORMAL_NM3")
            objStack.Append("     ,[BDT091.TRADE_CHARGE]       AS TRADE_CHARGE")
            objStack.Append("     ,[BDT091.TRADE_HONORIFIC]    AS TRADE_HONORIFIC")
            objStack.Append("     ,[BDT091.ZIP_CD]             AS ZIP_CD")
            objStack.Append("     ,[BDT091.ADDRESS1]           AS ADDRESS1")
            objStack.Append("     ,[BDT091.ADDRESS2]           AS ADDRESS2 ")
            objStack.Append("     ,[BDT091.ADDRESS3]           AS ADDRESS3")
            objStack.Append("     ,[BDT091.TEL]                AS TEL")
            objStack.Append("     ,[BDT091.FAX]                AS FAX")
            objStack.Append("     ,[BDT091.HEADER_MEMO]        AS HEADER_MEMO")
            objStack.Append("     ,BDT091.MEMO              ")
            objStack.Append("     ,[BDT091.DELIVERY_DT]        AS DELIVERY_DT")
            objStack.Append("     ,[BDT091.STATUS]             AS STATUS")
            objStack.Append(" FROM ")
            objStack.Append("     (((BDT091")
            ' The inner join to the detail table means a header with no detail rows counts as not
            ' found. Only the first joined row is read.
            objStack.Append("     INNER JOIN      BDT092  ")
            objStack.Append("         ON  BDT091.OUT_ORD_NO   = BDT092.OUT_ORD_NO) ")
            objStack.Append("     LEFT OUTER JOIN BMT004 ")
            objStack.Append("         ON BDT091.TRADE_CD      = BMT004.TRADE_CD) ")
            objStack.Append("     LEFT OUTER JOIN BMT044 ")
            objStack.Append("         ON BDT091.INDUSTRY_CD   = BMT044.INDUSTRY_CD) ")
            ' The order number goes through UtilString.ToSql before it is concatenated into the
            ' SQL. Rows with DEL_FLG other than 0 are excluded.
            objStack.Append(" WHERE  BDT091.OUT_ORD_NO    = ").Append(UtilString.ToSql(iedOutOrdNo.Text))
            objStack.Append(" AND    BDT091.DEL_FLG       = 0 ")

            'データリーダーの取得
            objReader = G_objDbClient.ExecuteReader(objStack.ToString)

            ' Using closes the reader on every path, including the early exit after a failed
            ' detail display.
            Using objReader
                If objReader.Read Then

                    ' Marks the edit modes as changed. The final flag block below overrides this
                    ' value.
                    If F_Mode = MODE.REF_INSERT OrElse F_Mode = MODE.UPDATE OrElse F_Mode = MODE.DELETE Then
                        '参照新規・修正・削除の場合
                        F_UpdateFlg = True
                    End If

                    'コントロールクリア
                    P_fncClear(False)

                    '見出し情報
                    iedOutOrdNo.Text = objReader("OUT_ORD_NO") & ""
                    ' Appending an empty string turns database nulls into empty text throughout
                    ' this block.
                    idaOutOrdDt.SetValue(objReader("OUT_ORD_DT"))
                    iedStaffCd.Text = objReader("STAFF_CD") & ""
                    lblStaffNm.Text = objReader("STAFF_NM") & ""
                    P_intVoteId = UtilNumber.ToInt(objReader("VOTE_ID"))
                    iedIndustryCd.Text = objReader("INDUSTRY_CD") & ""
                    lblIndustryNm.Text = objReader("INDUSTRY_NM") & ""
                    iedTradeCd.Text = objReader("TRADE_CD") & ""
                    ' Reference-insert refreshes trade details from the current master. If the
                    ' code no longer resolves to a name, it is cleared. The other modes show the
                    ' name and address saved with the shipment.
                    If F_Mode = MODE.REF_INSERT Then
                        '参照新規の場合
                        If Not iedTradeCd.Text = "" Then

                            lblTradeNm.Text = G_fncCodeToName(MASTER_NO.TRADE, iedTradeCd, "", "")

                            If Not lblTradeNm.Text = "" Then
                                P_fncSetTradeInfo()
                            Else
                                iedTradeCd.Text = ""
                            End If
                        End If
                    Else
                        lblTradeNm.Text = objReader("TRADE_NM") & ""
                        iedFormalNm1.Text = objReader("FORMAL_NM1") & ""
                        P_strFormalNm2 = objReader("FORMAL_NM2") & ""
                        P_strFormalNm3 = objReader("FORMAL_NM3") & ""
                        iedTradeCharge.Text = objReader("TRADE_CHARGE") & ""
                        icoTradeHonorific.Text = objReader("TRADE_HONORIFIC") & ""
                        P_strZipCd = objReader("ZIP_CD") & ""
                        P_strAddress1 = objReader("ADDRESS1") & ""
                        P_strAddress2 = objReader("ADDRESS2") & ""
                        P_strAddress3 = objReader("ADDRESS3") & ""
                        P_strTel = objReader("TEL") & ""
                        P_strFax = objReader("FAX") & ""


                    End If
                    ' The memo is always taken from the stored record, whatever the mode.
                    iedMemo.Text = objReader("MEMO") & ""

                    '明細シート内容表示処理
                    If F_fncDetailSheetDisp() = False Then
                        ' The grid could not be filled, so the load stops and P_fncDisp returns
                        ' False. The cursor is still reset in Finally.
                        Exit Function
                    End If

                    'コントロール入力可
                    P_fncControlEnabled(False)

                    If F_Mode = MODE.UPDATE OrElse F_Mode = MODE.REF_INSERT Then

                        '未決済の場合、取引先正式名称の入力設定
                        If IsNumeric(objReader("BMT004_UNSETTLE_FLG") & "") AndAlso CType(objReader("BMT004_UNSETTLE_FLG") & "", Byte) = 1 Then
                            '取引先正式名称使用可能
                            G_fncSetInputManConfig(iedFormalNm1, 1)
                        Else
                            '取引先正式名称２使用不可
                            G_fncSetInputManConfig(iedFormalNm1, 2)
                        End If
                    End If

                    '印刷ボタン使用可
                    btnPrint.Enabled = F_Mode = MODE.REFERENCE
                    '登録ボタン使用可
                    btnReg.Enabled = Not F_Mode = MODE.REFERENCE

                    '更新済みフラグ設定
                    If F_Mode = MODE.REF_INSERT OrElse F_Mode = MODE.DELETE Then
                        F_UpdateFlg = True

                        P_blnChangeFlg = True

                    Else
                        F_UpdateFlg = False
                        P_blnChangeFlg = False
                    End If
                Else
                    ' No matching active shipment exists, so the flags are reset and the controls
                    ' are cleared.
                    G_fncMsgBox("該当データが存在しません。" _
                         , MsgBoxStyle.Information _
                         , My.Application.Info.Title)
                    F_UpdateFlg = False
                    P_blnChangeFlg = False
                    P_fncClear(False)

                End If
            End Using

            P_fncDisp = True
        Catch ex As Exception
            Throw
        Finally
            'カーソルをビジー状態から元に戻す
            Me.Cursor = Cursors.Default
        End Try

    End Function

#End Region

End Class
