' Loads the detail lines of one purchase order into the eshDetail sheet, and manages the form's
' clear, enable and sheet-layout state around it. P_fncClear resets inputs, flags, title and
' buttons for the current mode, then calls P_fncControlEnabled, which uses F_Mode, F_UpdateFlg and
' the user type to decide which inputs are editable. P_fncDetailSheetFormat builds a
' multi-row-per-record grid with hidden key columns. F_fncDetailSheetDisp fills that grid through
' F_fncSetOutOrdDetail, and P_fncGetOutOrdDetail reads one record back by row offsets that assume
' the same layout. The sheet and F_UpdateFlg are the state these methods share.
Imports TORVAVIK.Common
Imports TORVAVIK.Common.Utility
Imports TORVAVIK.Win.Controls
Imports TORVAVIK.Win.Reporting

Imports System.Data.OleDb
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.Input

Partial Public Class frmREG091
    Inherits BraleVio.frmBase

#Region "定数定義"
    '/*********************************************************************
    '*   定数定義
    '*********************************************************************/
#End Region

#Region "変数定義"
    '/*********************************************************************
    '*   変数定義
    '*********************************************************************/
    'シーケンス番号
#End Region

#Region "メソッド定義"
    ' 機能    :詳細シート書き込み処理
    '
    ' 返り値  :0(FAIL) or 1(OK)
    '
    ' 機能説明:BDT092(注文書明細データ)と対応する明細を表示する
    '
    ' 備考    :
    Private Function F_fncDetailSheetDisp() As Boolean
        ' Any exception is rethrown to the caller after the outer Finally restores sheet drawing,
        ' so a caller gets either True or an exception; False is only the starting value.
        Try
            '初期化
            Dim recOutOrdDetail As OutOrdDetail = Nothing
            Dim intRow As Integer = 0
            'SQL文
            Dim strSQL As New System.Text.StringBuilder
            'DataReader
            Dim drSource As System.Data.Common.DbDataReader
            '戻り値初期化
            F_fncDetailSheetDisp = False

            ' Every selected column is aliased, and the loop below reads values by these alias
            ' names, so renaming an alias requires changing the matching drSource lookup.
            strSQL.Append(" SELECT BDT092.OUT_DETAIL_NO     AS OUT_DETAIL_NO")
            strSQL.Append("       ,BDT092.MATERIAL_CD       AS MATERIAL_CD")
            strSQL.Append("       ,BDT092.MATERIAL_NM       AS MATERIAL_NM")
            strSQL.Append("       ,BDT092.CLASS_CD          AS CLASS_CD")
            strSQL.Append("       ,TMP001.VALUE1            AS CLASS_NM ")
            strSQL.Append("       ,[BDT092.CATALOG]         AS CATALOG_NM ")
            strSQL.Append("       ,BDT092.DETAIL_MEMO       AS DETAIL_MEMO")
            strSQL.Append("       ,BDT092.QUANTITY          AS QUANTITY")
            strSQL.Append("       ,BDT092.UNIT              AS UNIT")
            strSQL.Append("       ,BDT092.UNIT_PRICE        AS UNIT_PRICE")
            strSQL.Append("       ,BDT092.PRICE             AS PRICE")
            strSQL.Append("       ,BDT092.DELIVERY_DT       AS DELIVERY_DT")
            strSQL.Append("       ,BDT092.DELIVERY_MEMO     AS DELIVERY_MEMO")
            strSQL.Append("       ,BDT092.DELIVERY_PLACE    AS DELIVERY_PLACE")
            strSQL.Append("       ,BDT092.ADDRESS_ID        AS ADDRESS_ID")
            strSQL.Append("       ,BDT092.ADDRESS_CD        AS ADDRESS_CD")
            strSQL.Append("       ,BDT092.RECEIVE_DT        AS RECEIVE_DT")
            strSQL.Append("       ,BDT092.RECEIVE_KIND_ID   AS RECEIVE_KIND_ID")
            strSQL.Append("       ,BDT092.RECEIVE_CD        AS RECEIVE_CD")
            strSQL.Append("       ,BDT092.RECEIVE_NM        AS RECEIVE_NM")
            strSQL.Append("       ,BDT092.CON_SECTION_CD    AS CON_SECTION_CD")
            strSQL.Append("       ,BMT002.SECTION_NM        AS CON_SECTION_NM")
            strSQL.Append("       ,BDT092.STATUS            AS STATUS")
            strSQL.Append(" FROM ")
            ' BDT091 is an inner join, so detail rows without a matching order header are not
            ' returned. BMT002 and TMP001 are outer joins, so a missing section or class entry
            ' only leaves the looked-up name empty.
            strSQL.Append("     (((BDT092")
            strSQL.Append("     INNER JOIN    BDT091  ")
            strSQL.Append("         ON BDT091.OUT_ORD_NO    = BDT092.OUT_ORD_NO) ")
            strSQL.Append("     LEFT OUTER JOIN BMT002 ")
            strSQL.Append("         ON BDT092.CON_SECTION_CD = BMT002.SECTION_CD) ")
            strSQL.Append("     LEFT OUTER JOIN  ")
            ' TMP001 limits the code master BMT015 to entries whose KIND_CD is CLASS, so CLASS_CD
            ' is matched only against class codes, not against codes of other kinds that may share
            ' the same value.
            strSQL.Append("            (SELECT * ")
            strSQL.Append("             FROM   BMT015 ")
            strSQL.Append("             WHERE  KIND_CD = 'CLASS' ")
            strSQL.Append("             ) TMP001 ")
            strSQL.Append("             ON  BDT092.CLASS_CD   = TMP001.CODE) ")
            ' The order number typed on the form is the only filter and is passed through
            ' UtilString.ToSql before being appended. An order with no details leaves the sheet
            ' empty and still returns True.
            strSQL.Append(" WHERE  BDT092.OUT_ORD_NO    = ").Append(UtilString.ToSql(iedOutOrdNo.Text))
            ' Ordering by detail number keeps the sheet rows in stored detail order.
            strSQL.Append(" ORDER  BY ")
            strSQL.Append("        BDT092.OUT_DETAIL_NO ")

            ' The reader is disposed in the inner Finally; if ExecuteReader itself throws, the
            ' inner block is never entered and only the outer handler runs.
            drSource = G_objDbClient.ExecuteReader(strSQL.ToString)
            Try
                ' Clears rows left from a previously shown order before the new ones are appended.
                eshDetail.MaxRows = 0
                '該当レコードが存在する間処理を繰り返す
                While drSource.Read = True
                    ' Drawing is suspended while rows are added so the sheet is not repainted row
                    ' by row; the outer Finally switches it back on.
                    If intRow = 0 Then
                        eshDetail.Redraw = False
                    End If
                    ' The same record variable is reused for every row, so it is cleared first to
                    ' stop values from the previous row leaking into fields this row leaves unset.
                    recOutOrdDetail.Clear()
                    '発注品目CD
                    recOutOrdDetail.strMaterialCd = drSource("MATERIAL_CD") & ""
                    '品目名称
                    recOutOrdDetail.strMaterialNm = drSource("MATERIAL_NM") & ""
                    '納品場所
                    recOutOrdDetail.strDeliveryPlace = drSource("DELIVERY_PLACE") & ""
                    '納品期日
                    If IsDate(drSource("DELIVERY_DT") & "") = True Then
                        ' The delivery date is normalised to a year/month/day slash format. A null
                        ' or non-date value becomes an empty string rather than raising a
                        ' conversion error.
                        Dim dtDeliveryDt As Date = CDate(drSource("DELIVERY_DT") & "")
                        recOutOrdDetail.strDeliveryDt = dtDeliveryDt.ToString("yyyy/MM/dd")
                    Else
                        recOutOrdDetail.strDeliveryDt = ""
                    End If
                    '納期メモ
                    recOutOrdDetail.strDeliveryMemo = drSource("DELIVERY_MEMO") & ""
                    '品目内容
                    recOutOrdDetail.strCatalog = drSource("CATALOG_NM") & ""
                    '明細分類CD
                    recOutOrdDetail.strClassCd = drSource("CLASS_CD") & ""
                    ' The class combo is set once per row, so after the loop it shows the class of
                    ' the last detail, the one with the highest OUT_DETAIL_NO. With no rows it
                    ' keeps whatever selection it had.
                    icoClassCd.SetSelectedIndex(recOutOrdDetail.strClassCd, TargetMember.Value)
                    '消費部門
                    recOutOrdDetail.strConSectionCd = drSource("CON_SECTION_CD") & ""
                    '明細NO
                    recOutOrdDetail.lngOutDetailNo = CLng(UtilString.NVL(drSource("OUT_DETAIL_NO"), "0"))
                    '宛先ID
                    recOutOrdDetail.intAddressId = CInt(UtilString.NVL(drSource("ADDRESS_ID"), "0"))
                    '宛先CD
                    recOutOrdDetail.strAddressCd = drSource("ADDRESS_CD") & ""
                    '受取日付
                    If (drSource("RECEIVE_DT") & "") <> "" AndAlso IsDate(drSource("RECEIVE_DT") & "") Then
                        ' The receive date is converted only when non-empty and parseable. Numeric
                        ' columns go through NVL with a zero default before CLng, CInt or CDbl, so
                        ' a null quantity, price or ID becomes 0 instead of failing.
                        recOutOrdDetail.strReceiveDt = UtilDate.ToDate(drSource("RECEIVE_DT") & "")
                    Else
                        recOutOrdDetail.strReceiveDt = ""
                    End If
                    '受取種別ID
                    recOutOrdDetail.intReceiveKindId = CInt(UtilString.NVL(drSource("RECEIVE_KIND_ID"), "0"))
                    '受取CD
                    recOutOrdDetail.strReceiveCd = drSource("RECEIVE_CD") & ""
                    '受取名称
                    recOutOrdDetail.strReceiveNm = drSource("RECEIVE_NM") & ""
                    '部門名
                    recOutOrdDetail.strConSectionNm = drSource("CON_SECTION_NM") & ""
                    '数量
                    recOutOrdDetail.intQuantity = CLng(UtilString.NVL(drSource("QUANTITY"), "0"))
                    '単位
                    recOutOrdDetail.strUnit = drSource("UNIT") & ""
                    '単価
                    recOutOrdDetail.dblUnitPrice = CDbl(UtilString.NVL(drSource("UNIT_PRICE"), "0"))
                    '金額
                    recOutOrdDetail.lngPrice = CLng(UtilString.NVL(drSource("PRICE"), "0"))
                    '明細備考
                    recOutOrdDetail.strDetailMemo = UtilString.NVL(drSource("DETAIL_MEMO"), "")
                    'Sheet出力
                    F_fncSetOutOrdDetail(recOutOrdDetail, 0, True, False)
                End While
                ' Totals are recalculated once, after all rows are in the sheet, rather than after
                ' each row.
                P_fncSetSumPrice()
                '戻り値セット
                F_fncDetailSheetDisp = True
            Finally
                ' Disposing here closes the reader even when a row fails to convert or
                ' F_fncSetOutOrdDetail throws.
                If drSource IsNot Nothing Then
                    drSource.Dispose()
                End If
            End Try
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            Throw
        Finally
            ' Runs on both success and failure, so this method never leaves the sheet with drawing
            ' suspended.
            eshDetail.Redraw = True
        End Try
    End Function
    ' 機能    :自クラス内で使用する変数をクリアする。
    '
    ' 返り値  :True(OK) or False(FAIL)
    '
    ' 機能説明:自クラス内で使用する変数をクリアする。
    '
    ' 備考    : blnAllClearがTrueの場合、入力項目も初期化される
    Private Function P_fncClear(Optional ByRef blnAllClear As Boolean = False) As Boolean
        Try
            '戻り値初期化
            P_fncClear = False
            ' A full clear walks every control on the form. Otherwise only the controls inside
            ' grpParent1 are cleared and the detail sheet is emptied, leaving inputs outside that
            ' group as they were; blnAllClear is ByRef but only read.
            If blnAllClear = True Then
                ' FormのControlを再起クリア
                G_fncClearControl(Me)
            Else
                ' 試算項目のクリア
                G_fncClearControl(grpParent1)
                ' Removing all rows also empties the data that P_fncSetSumPrice would total.
                eshDetail.MaxRows = 0
            End If
            '分類(1)
            G_fncSetCombo(15, icoClassCd, "CLASS", 1, True, Nothing, "", 1, True, Nothing, "", 1, True, Nothing, "", 1, True, Nothing, "", 1, True, Nothing, "", 1, True)
            'シーケンス番号
            P_intVoteId = 9
            '注文書発行日
            idaOutOrdDt.Value = DateTimeEx.ParseExact(G_objDbClient.Sysdate().ToString("yyyy/MM/dd"), "yyyy/MM/dd", Nothing)
            '発注者コード
            iedStaffCd.Text = G_stcUserInfo.strUserCd
            '発注者名
            lblStaffNm.Text = G_stcUserInfo.strUserNm
            '内消費税額
            lblSum.Text = 0
            ' Guarded so that an empty honorific list leaves no selection instead of indexing a
            ' missing item.
            If icoTradeHonorific.Items.Count > 0 Then
                icoTradeHonorific.SelectedIndex = 0
            End If
            '印刷ボタン
            btnPrint.Enabled = False
            ' F_UpdateFlg is reset before P_fncControlEnabled runs at the end, because that method
            ' reads it to decide whether UPDATE and REF_INSERT get editable inputs. Reordering
            ' these steps would change which branch is taken.
            F_UpdateFlg = False
            ' 変更フラグ初期化
            P_blnChangeFlg = False
            ' ヘッダータイトル設定
            Select Case F_Mode
                ' The mode label is substituted into P_TITLE's format placeholder; a mode not
                ' listed here leaves the form title unchanged.
                Case MODE.INSERT
                    Me.Text = String.Format(P_TITLE, "新規入力")
                Case MODE.REF_INSERT
                    Me.Text = String.Format(P_TITLE, "新規参照")
                Case MODE.UPDATE
                    Me.Text = String.Format(P_TITLE, "修正")
                Case MODE.DELETE
                    Me.Text = String.Format(P_TITLE, "削除")
                Case MODE.REFERENCE
                    Me.Text = String.Format(P_TITLE, "照会")
            End Select

            '登録/削除ボタン
            If F_Mode = frmBase.MODE.DELETE Then
                ' The same button confirms a delete, so only its caption changes with the mode.
                btnReg.Text = "削　除"
            Else
                btnReg.Text = "登　録"
            End If

            '各項目属性設定
            Call Me.P_fncControlEnabled(False)
            '戻り値セット
            P_fncClear = True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ' 機能    : Controlの入力制御を行う。
    '
    ' 返り値  : 0(FAIL) or 1(OK)
    '
    ' 機能説明: モード別にEdit,Comboの属性を設定する。
    '
    ' 備考    :
    Private Function P_fncControlEnabled(Optional ByRef blnDisable As Boolean = False) As Boolean
        Try
            '戻り値初期化
            P_fncControlEnabled = False

            ' These parts are shown in every mode; only whether they accept input differs below.
            grpParent1.Visible = True
            '明細追加
            btnDetailAdd.Visible = True
            '明細削除
            btnDetailDel.Visible = True

            eshDetail.Visible = True

            lblSumTitle.Visible = True
            lblSum.Visible = True

            ' AndAlso binds tighter than OrElse, so this reads as (not disabled and INSERT) or
            ' (REF_INSERT with F_UpdateFlg) or (UPDATE with F_UpdateFlg). blnDisable therefore
            ' only affects INSERT. For example, P_fncClear passes False, so INSERT takes the
            ' editable branch, while UPDATE right after P_fncClear has F_UpdateFlg False and falls
            ' to the else branch.
            If blnDisable = False AndAlso F_Mode = frmBase.MODE.INSERT OrElse (F_Mode = frmBase.MODE.REF_INSERT AndAlso F_UpdateFlg = True) _
                OrElse (F_Mode = frmBase.MODE.UPDATE AndAlso F_UpdateFlg = True) Then
                ' In INSERT mode the order-number lookup button is hidden and the display button
                ' disabled; in REF_INSERT and UPDATE both stay usable and the order number gets a
                ' different input setting.
                If F_Mode = frmBase.MODE.INSERT Then
                    '注文書番号
                    G_fncSetInputManConfig(iedOutOrdNo, 2)
                    btnOutOrdNo.Visible = False
                    btnDisp.Enabled = False

                    G_fncSetInputManConfig(icoClassCd, 0)
                Else
                    '注文書番号
                    G_fncSetInputManConfig(iedOutOrdNo, 1)
                    btnOutOrdNo.Visible = True
                    btnDisp.Enabled = True

                    ' In REF_INSERT and UPDATE the class combo's setting depends on whether a
                    ' class is already selected, such as one set while loading details.
                    If icoClassCd.SelectedIndex > -1 Then
                        G_fncSetInputManConfig(icoClassCd, 2)
                    Else
                        G_fncSetInputManConfig(icoClassCd, 0)
                    End If

                End If
                '注文書発行期日
                G_fncSetInputManConfig(idaOutOrdDt, 1)
                '業種コード
                G_fncSetInputManConfig(iedIndustryCd, 0)
                '得意先コード
                G_fncSetInputManConfig(iedTradeCd, 1)
                '得意先名１
                G_fncSetInputManConfig(iedFormalNm1, 2)
                '請求金額
                G_fncSetInputManConfig(iedTradeCharge, 0)
                '敬称
                G_fncSetInputManConfig(icoTradeHonorific, 0)
                'メモ
                G_fncSetInputManConfig(iedMemo, 0)
                btnIndustryCd.Visible = True
                btnTradeCd.Visible = True
                btnCustHonorific.Enabled = True
                btnFormalNm.Visible = True
                btnDetailAdd.Enabled = True
                btnDetailDel.Enabled = True
                btnAddress.Enabled = True

                ''「試用」の場合'
                If G_stcUserInfo.bytISJcalType = ISJCAL_TYPE.Trial Then
                    '発注者コード
                    G_fncSetInputManConfig(iedStaffCd, 2)
                    ' For trial users the staff code input gets a different setting and its lookup
                    ' button is hidden, so the code P_fncClear filled from the logged-in user has
                    ' no lookup to replace it.
                    btnStaffCd.Visible = False
                Else
                    '発注者コード
                    G_fncSetInputManConfig(iedStaffCd, 1)
                    btnStaffCd.Visible = True
                End If

                ' The editable branch always leaves the sheet in its default view mode.
                eshDetail.ViewMode = ViewMode.Default
            Else
                '注文書番号
                G_fncSetInputManConfig(iedOutOrdNo, 1)
                btnOutOrdNo.Visible = True
                btnDisp.Enabled = True
                G_fncSetInputManConfig(idaOutOrdDt, 2)
                G_fncSetInputManConfig(iedStaffCd, 2)
                '業種コード
                G_fncSetInputManConfig(iedIndustryCd, 2)
                '得意先CD
                G_fncSetInputManConfig(iedTradeCd, 2)
                '得意先名１
                G_fncSetInputManConfig(iedFormalNm1, 2)
                '請求金額
                G_fncSetInputManConfig(iedTradeCharge, 2)
                '敬称
                G_fncSetInputManConfig(icoTradeHonorific, 2)
                G_fncSetInputManConfig(icoClassCd, 2)
                'メモ
                G_fncSetInputManConfig(iedMemo, 2)
                btnStaffCd.Visible = False
                btnIndustryCd.Visible = False
                btnTradeCd.Visible = False
                btnCustHonorific.Enabled = False
                btnFormalNm.Visible = True
                btnDetailAdd.Enabled = False
                btnDetailDel.Enabled = False
                btnAddress.Enabled = True


                ' In the non-editable branch the sheet uses the default view mode for DELETE and
                ' REFERENCE, but Display for the other modes, such as UPDATE before F_UpdateFlg is
                ' set.
                If F_Mode = MODE.DELETE OrElse F_Mode = MODE.REFERENCE Then
                    eshDetail.ViewMode = ViewMode.Default
                Else
                    eshDetail.ViewMode = ViewMode.Display
                End If

            End If

            ' Whichever branch ran, the register button is enabled only in INSERT mode.
            btnReg.Enabled = (F_Mode = MODE.INSERT)

            '戻り値セット
            P_fncControlEnabled = True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ' 機能    : 発注明細シートのフォーマット
    '
    ' 返り値  :True(OK) or False(FAIL)
    '
    ' 機能説明: 発注明細シートの列設定などを行う関数
    '
    ' 備考    :
    Private Function P_fncDetailSheetFormat(ByRef eshDetail As GrapeCity.Win.ElTabelle.Sheet, _
                                         Optional ByRef blnPriceDisp As Boolean = True) As Boolean
        Try
            ' The parameter shadows the form's eshDetail field, so every setting here applies to
            ' the sheet passed in. Sixteen columns and zero rows give an empty grid; both
            ' parameters are ByRef but only read.
            eshDetail.MaxColumns = 16
            eshDetail.MaxRows = 0

            eshDetail.Redraw = False

            ' One font object is shared by the body and the column headers; clearing the local
            ' reference below does not remove it from the sheet.
            Dim objFont As New System.Drawing.Font("ＭＳ ゴシック", 9)
            eshDetail.Font = objFont
            eshDetail.ColumnHeaders.Font = objFont

            eshDetail.SelectionType = SelectionType.MultiSelect
            eshDetail.SelectableArea = SelectableArea.All

            eshDetail.RowHeaders.Visible = False
            ' With blnPriceDisp True the header gets LIST_COL_NO.DETAIL_ROW_CNT rows. Row 0 holds
            ' item, name, place, date, date memo and section; row 1 holds catalog, quantity, unit,
            ' unit price and amount; row 2 holds the memo. This is the same row pattern
            ' P_fncGetOutOrdDetail reads. With False the captions and merges are skipped, but the
            ' columns below are still hidden.
            If blnPriceDisp = True Then
                eshDetail.ColumnHeaders.MaxRows = LIST_COL_NO.DETAIL_ROW_CNT
                ' セルの結合
                With (eshDetail)
                    ' Each merge widens one caption over several columns within a single header
                    ' row: section up to CON_SECTION_NM2 in row 0, catalog up to CATALOG3 in row
                    ' 1, and detail memo up to DISP_END_COL in row 2.
                    .ColumnHeaders.Merge(New Range(LIST_COL_NO.CON_SECTION_NM, 0, LIST_COL_NO.CON_SECTION_NM2, 0, RangeStyle.Rectangular))
                    .ColumnHeaders.Merge(New Range(LIST_COL_NO.CATALOG, 1, LIST_COL_NO.CATALOG3, 1, RangeStyle.Rectangular))
                    .ColumnHeaders.Merge(New Range(LIST_COL_NO.DETAIL_MEMO, 2, LIST_COL_NO.DISP_END_COL, 2, RangeStyle.Rectangular))
                End With
                ' 見出し文字列設定
                '発注品目
                eshDetail.ColumnHeaders(LIST_COL_NO.MATERIAL_CD, 0).Value = "発注品目"
                '品目名称
                eshDetail.ColumnHeaders(LIST_COL_NO.MATERIAL_NM, 0).Value = "品目名称"
                '納入場所
                eshDetail.ColumnHeaders(LIST_COL_NO.DELIVERY_PLACE, 0).Value = "納入場所"
                '納期
                eshDetail.ColumnHeaders(LIST_COL_NO.DELIVERY_DT, 0).Value = "納期"
                '納期メモ
                eshDetail.ColumnHeaders(LIST_COL_NO.DELIVERY_MEMO, 0).Value = "納期メモ"
                '消費部門
                eshDetail.ColumnHeaders(LIST_COL_NO.CON_SECTION_NM, 0).Value = "消費部門"
                '品目内容
                eshDetail.ColumnHeaders(LIST_COL_NO.CATALOG, 1).Value = "品目内容"
                '数量
                eshDetail.ColumnHeaders(LIST_COL_NO.QUANTITY, 1).Value = "数量"
                '単位
                eshDetail.ColumnHeaders(LIST_COL_NO.UNIT, 1).Value = "単位"
                '単価
                eshDetail.ColumnHeaders(LIST_COL_NO.UNIT_PRICE, 1).Value = "単価"
                '金額
                eshDetail.ColumnHeaders(LIST_COL_NO.PRICE, 1).Value = "金額"
                '明細備考
                eshDetail.ColumnHeaders(LIST_COL_NO.DETAIL_MEMO, 2).Value = "明細備考"
            End If
            '明細分類CD
            eshDetail.Columns(LIST_COL_NO.CLASS_CD).Hidden = True
            '消費部門
            eshDetail.Columns(LIST_COL_NO.CON_SECTION_CD).Hidden = True
            '明細NO
            eshDetail.Columns(LIST_COL_NO.OUT_DETAIL_NO).Hidden = True
            '宛先
            eshDetail.Columns(LIST_COL_NO.ADDRESS_ID).Hidden = True
            ' These hidden columns still hold the detail number, address and receive values that
            ' P_fncGetOutOrdDetail reads back, so they cannot be dropped from the layout.
            eshDetail.Columns(LIST_COL_NO.ADDRESS_CD).Hidden = True
            '受取
            eshDetail.Columns(LIST_COL_NO.RECEIVE_DT).Hidden = True
            eshDetail.Columns(LIST_COL_NO.RECEIVE_KIND_ID).Hidden = True
            eshDetail.Columns(LIST_COL_NO.RECEIVE_CD).Hidden = True
            eshDetail.Columns(LIST_COL_NO.RECEIVE_NM).Hidden = True

            ' Only vertical scrolling is offered, and users cannot resize header columns.
            eshDetail.ScrollBars = ScrollBars.Vertical

            eshDetail.ColumnHeaders.AllowResize = False
            objFont = Nothing

            ' Drawing resumes only after all layout changes; if an earlier step throws, the
            ' exception is rethrown before this line is reached.
            eshDetail.Redraw = True
            P_fncDetailSheetFormat = True
        Catch ex As Exception
            Throw
        End Try

    End Function
    ' 機能    :発注明細データクラスの取得
    '
    ' 返り値  :発注明細データクラス
    '
    ' 機能説明:発注明細データを取得する関数
    '
    ' 備考    :
    Private Function P_fncGetOutOrdDetail(ByVal intRow As Integer) As frmREG091.OutOrdDetail
        ' intRow must be the first sheet row of a record, because the method reads that row and
        ' the next two; passing a middle row shifts every field. It is ByVal, so the increments
        ' below do not change the caller's value.
        Try
            'レコード定義
            Dim recOutOrdDetail As OutOrdDetail = Nothing

            With eshDetail
                recOutOrdDetail.strMaterialCd = .Item(LIST_COL_NO.MATERIAL_CD, intRow).Text
                recOutOrdDetail.strMaterialNm = .Item(LIST_COL_NO.MATERIAL_NM, intRow).Text
                recOutOrdDetail.strDeliveryPlace = .Item(LIST_COL_NO.DELIVERY_PLACE, intRow).Text
                ' An unset delivery date cell yields an empty string rather than its display text.
                If IsNothing(.Item(LIST_COL_NO.DELIVERY_DT, intRow).Value) Then
                    recOutOrdDetail.strDeliveryDt = ""
                Else
                    recOutOrdDetail.strDeliveryDt = .Item(LIST_COL_NO.DELIVERY_DT, intRow).Text
                End If
                recOutOrdDetail.strDeliveryMemo = .Item(LIST_COL_NO.DELIVERY_MEMO, intRow).Text
                recOutOrdDetail.strConSectionNm = .Item(LIST_COL_NO.CON_SECTION_NM, intRow).Text
                recOutOrdDetail.strClassCd = .Item(LIST_COL_NO.CLASS_CD, intRow).Text
                recOutOrdDetail.strConSectionCd = .Item(LIST_COL_NO.CON_SECTION_CD, intRow).Text
                ' CLng and CInt turn a cell Value of Nothing into 0, so a row with no stored
                ' detail number, address ID or receive kind reads back as 0.
                recOutOrdDetail.lngOutDetailNo = CLng(.Item(LIST_COL_NO.OUT_DETAIL_NO, intRow).Value)
                recOutOrdDetail.intAddressId = CInt(.Item(LIST_COL_NO.ADDRESS_ID, intRow).Value)
                recOutOrdDetail.strAddressCd = .Item(LIST_COL_NO.ADDRESS_CD, intRow).Text
                ' The receive date is taken only when the cell value is a valid date; otherwise it
                ' is empty.
                If IsDate(.Item(LIST_COL_NO.RECEIVE_DT, intRow).Value) = True Then
                    recOutOrdDetail.strReceiveDt = CDate(.Item(LIST_COL_NO.RECEIVE_DT, intRow).Text)
                Else
                    recOutOrdDetail.strReceiveDt = ""
                End If
                recOutOrdDetail.intReceiveKindId = CInt(.Item(LIST_COL_NO.RECEIVE_KIND_ID, intRow).Value)
                recOutOrdDetail.strReceiveCd = .Item(LIST_COL_NO.RECEIVE_CD, intRow).Text
                recOutOrdDetail.strReceiveNm = .Item(LIST_COL_NO.RECEIVE_NM, intRow).Text
                ' Moves to the record's second row: catalog, quantity, unit, unit price and
                ' amount.
                intRow += 1
                recOutOrdDetail.strCatalog = .Item(LIST_COL_NO.CATALOG, intRow).Text
                recOutOrdDetail.intQuantity = CInt(.Item(LIST_COL_NO.QUANTITY, intRow).Value)
                recOutOrdDetail.strUnit = .Item(LIST_COL_NO.UNIT, intRow).Text
                recOutOrdDetail.dblUnitPrice = CDbl(.Item(LIST_COL_NO.UNIT_PRICE, intRow).Value)
                recOutOrdDetail.lngPrice = CLng(.Item(LIST_COL_NO.PRICE, intRow).Value)
                ' Moves to the third row, which holds only the detail memo. For a record starting
                ' at row 3, fields come from rows 3, 4 and 5.
                intRow += 1
                recOutOrdDetail.strDetailMemo = .Item(LIST_COL_NO.DETAIL_MEMO, intRow).Text
            End With

            Return recOutOrdDetail
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
