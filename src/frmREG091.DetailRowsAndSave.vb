' Fills the detail grid from order detail records, reads them back, and saves the order header and
' its details to the database. F_fncSetOutOrdDetail writes one record into a block of grid rows:
' intRow, intRow + 1 and intRow + 2. P_fncGetDetailAll walks the grid block by block and collects
' each block through P_fncGetOutOrdDetail. P_fncInsertUpdateSql inserts or updates the BDT091
' header, deletes every BDT092 detail row for the order number and then inserts the detail rows
' again from P_fncGetDetailAll. The eshDetail grid and the iedOutOrdNo text box are the state
' these steps share. P_fncGetIndustryCd is a separate lookup of BMT071 industry codes for a trade
' code.
Imports TORVAVIK.Common.Utility
Imports TORVAVIK.Common.Utility.UtilString
Imports SpreadSheet = GrapeCity.Win.ElTabelle

Partial Public Class frmREG091 : Inherits frmBase

#Region "Declare"

#End Region

#Region "Function"
    ''' <summary>
    ''' Writes one detail record into the block that starts at intRow. The first row holds the
    ''' codes, names, delivery and receive data, the second the catalog, quantity, unit, unit price
    ''' and price, and the third the detail memo. When blnAdd is True, the passed intRow is replaced
    ''' and the block is appended at the end. blnRedraw turns grid painting off while the cells
    ''' change. The function returns True, and any exception is passed on to the caller.
    ''' </summary>
    Friend Function F_fncSetOutOrdDetail(ByVal stcOutOrdDetail As OutOrdDetail _
                                        , ByVal intRow As Integer _
                                        , Optional ByVal blnAdd As Boolean = False _
                                        , Optional ByVal blnRedraw As Boolean = False _
                                        ) As Boolean
        Try
            'データをセットする
            If blnAdd = True Then
                ' The old MaxRows is the index of the first free row. For example, with MaxRows 6
                ' the new block starts at row 6, and the grid grows by DETAIL_ROW_CNT rows.
                intRow = eshDetail.MaxRows
                eshDetail.MaxRows = intRow + LIST_COL_NO.DETAIL_ROW_CNT
            End If

            '分類（MMT030）
            If icoClassCd.Enabled = True Then
                ' The class combo is synced only while it is enabled, and strClassCd is matched
                ' against the combo's Value member.
                icoClassCd.SetSelectedIndex(stcOutOrdDetail.strClassCd, GrapeCity.Win.Input.TargetMember.Value)

                G_fncSetInputManConfig(icoClassCd, 2)
            End If

            'TextEditor
            Dim typTextEditor As New SpreadSheet.Editors.TextEditor()
            Dim intRowHight As Byte = 0
            ' Formats with thousands separators, at least one integer digit, up to three decimals
            ' and a leading minus sign. For example, 1234567.5 is shown as 1,234,567.5.
            Dim fmtNumber As New GrapeCity.Win.ElTabelle.Editors.NumberFormat("###,###,###,##0.###", "", "", "-", "", "", "")
            Dim ednNumber As New SpreadSheet.Editors.NumberEditor
            ednNumber.Format = fmtNumber
            ednNumber.DisplayFormat = fmtNumber
            ' Caps input at twelve integer digits and three decimals, which matches the width of
            ' the format above.
            ednNumber.MaxValue = 999999999999.999D

            ' Painting is suspended only at the caller's request and is switched back on near the
            ' end of this function.
            If blnRedraw = True Then
                eshDetail.Redraw = False
            End If

            typTextEditor.MultiLine = True
            typTextEditor.WordWrap = True
            typTextEditor.ReadOnly = True


            '数量、金額、消費税率の型をセット
            eshDetail.Item(LIST_COL_NO.MATERIAL_CD, intRow).Editor = typTextEditor
            eshDetail.Item(LIST_COL_NO.MATERIAL_NM, intRow).Editor = typTextEditor
            eshDetail.Item(LIST_COL_NO.DELIVERY_PLACE, intRow).Editor = typTextEditor
            eshDetail.Item(LIST_COL_NO.DELIVERY_DT, intRow).Editor = typTextEditor
            eshDetail.Item(LIST_COL_NO.DELIVERY_MEMO, intRow).Editor = typTextEditor
            eshDetail.Item(LIST_COL_NO.MATERIAL_CD, intRow).Editor = typTextEditor

            eshDetail.Item(LIST_COL_NO.UNIT_PRICE, intRow + 1).Editor = typTextEditor
            eshDetail.Item(LIST_COL_NO.QUANTITY, intRow + 1).Editor = ednNumber
            eshDetail.Item(LIST_COL_NO.UNIT, intRow + 1).Editor = typTextEditor
            eshDetail.Item(LIST_COL_NO.UNIT_PRICE, intRow + 1).Editor = ednNumber
            eshDetail.Item(LIST_COL_NO.PRICE, intRow + 1).Editor = ednNumber
            eshDetail.Item(LIST_COL_NO.DETAIL_MEMO, intRow + 2).Editor = typTextEditor

            'データをセットする
            eshDetail.Item(LIST_COL_NO.MATERIAL_CD, intRow).Text = stcOutOrdDetail.strMaterialCd
            eshDetail.Item(LIST_COL_NO.MATERIAL_NM, intRow).Text = stcOutOrdDetail.strMaterialNm
            eshDetail.Item(LIST_COL_NO.DELIVERY_PLACE, intRow).Text = stcOutOrdDetail.strDeliveryPlace
            eshDetail.Item(LIST_COL_NO.DELIVERY_DT, intRow).Text = stcOutOrdDetail.strDeliveryDt
            eshDetail.Item(LIST_COL_NO.DELIVERY_MEMO, intRow).Text = stcOutOrdDetail.strDeliveryMemo

            ' The construction section name spans from CON_SECTION_NM to CON_SECTION_NM2, and its
            ' text goes into the first cell of the merged range.
            Dim rngRange As New GrapeCity.Win.ElTabelle.Range(LIST_COL_NO.CON_SECTION_NM, intRow, LIST_COL_NO.CON_SECTION_NM2, intRow)
            eshDetail.Merge(rngRange)
            eshDetail.Item(LIST_COL_NO.CON_SECTION_NM, intRow).Text = stcOutOrdDetail.strConSectionNm
            eshDetail.Item(LIST_COL_NO.CLASS_CD, intRow).Text = stcOutOrdDetail.strClassCd
            eshDetail.Item(LIST_COL_NO.CON_SECTION_CD, intRow).Text = stcOutOrdDetail.strConSectionCd
            eshDetail.Item(LIST_COL_NO.OUT_DETAIL_NO, intRow).Value = stcOutOrdDetail.lngOutDetailNo
            eshDetail.Item(LIST_COL_NO.ADDRESS_ID, intRow).Value = stcOutOrdDetail.intAddressId
            eshDetail.Item(LIST_COL_NO.ADDRESS_CD, intRow).Text = stcOutOrdDetail.strAddressCd
            ' An empty receive date is stored as Nothing, so the cell holds no value instead of an
            ' empty string.
            If stcOutOrdDetail.strReceiveDt <> "" Then
                eshDetail.Item(LIST_COL_NO.RECEIVE_DT, intRow).Value = stcOutOrdDetail.strReceiveDt
            Else
                eshDetail.Item(LIST_COL_NO.RECEIVE_DT, intRow).Value = Nothing
            End If

            eshDetail.Item(LIST_COL_NO.RECEIVE_KIND_ID, intRow).Value = stcOutOrdDetail.intReceiveKindId
            eshDetail.Item(LIST_COL_NO.RECEIVE_CD, intRow).Text = stcOutOrdDetail.strReceiveCd
            eshDetail.Item(LIST_COL_NO.RECEIVE_NM, intRow).Value = stcOutOrdDetail.strReceiveNm

            rngRange = New GrapeCity.Win.ElTabelle.Range(LIST_COL_NO.CATALOG, intRow + 1, LIST_COL_NO.CATALOG3, intRow + 1)
            eshDetail.Merge(rngRange)
            eshDetail.Item(LIST_COL_NO.CATALOG, intRow + 1).Text = stcOutOrdDetail.strCatalog
            ' The numbers are assigned through Text, so the NumberEditor parses and formats them.
            ' The sign checks below then read the parsed Value.
            eshDetail.Item(LIST_COL_NO.QUANTITY, intRow + 1).Text = stcOutOrdDetail.intQuantity
            eshDetail.Item(LIST_COL_NO.UNIT, intRow + 1).Text = stcOutOrdDetail.strUnit
            eshDetail.Item(LIST_COL_NO.UNIT_PRICE, intRow + 1).Text = stcOutOrdDetail.dblUnitPrice
            eshDetail.Item(LIST_COL_NO.PRICE, intRow + 1).Text = stcOutOrdDetail.lngPrice


            ' These cells are disabled further down, so DisabledForeColor is the color actually
            ' displayed: red for a negative quantity, black otherwise.
            If eshDetail.Item(LIST_COL_NO.QUANTITY, intRow + 1).Value < 0 Then
                eshDetail.Item(LIST_COL_NO.QUANTITY, intRow + 1).DisabledForeColor = Color.Red
            Else
                eshDetail.Item(LIST_COL_NO.QUANTITY, intRow + 1).DisabledForeColor = Color.Black
            End If

            If eshDetail.Item(LIST_COL_NO.PRICE, intRow + 1).Value < 0 Then
                eshDetail.Item(LIST_COL_NO.PRICE, intRow + 1).DisabledForeColor = Color.Red
            Else
                eshDetail.Item(LIST_COL_NO.PRICE, intRow + 1).DisabledForeColor = Color.Black
            End If

            ' The memo row is merged across to DISP_END_COL and framed in light gray. The black
            ' bottom border set next, on the same range, marks the end of the block.
            rngRange = New GrapeCity.Win.ElTabelle.Range(LIST_COL_NO.DETAIL_MEMO, intRow + 2, LIST_COL_NO.DISP_END_COL, intRow + 2)
            eshDetail.Merge(rngRange)
            Dim brdLineBack As New GrapeCity.Win.ElTabelle.BorderLine(Color.LightGray, GrapeCity.Win.ElTabelle.BorderLineStyle.Thick)
            eshDetail.SetBorder(rngRange, brdLineBack, GrapeCity.Win.ElTabelle.Borders.All)

            '明細摘要
            rngRange = New GrapeCity.Win.ElTabelle.Range(LIST_COL_NO.DETAIL_MEMO, intRow + 2, LIST_COL_NO.DISP_END_COL, intRow + 2)
            Dim brdLineThin1 As New GrapeCity.Win.ElTabelle.BorderLine(Color.Black, GrapeCity.Win.ElTabelle.BorderLineStyle.Thick)
            eshDetail.SetBorder(rngRange, brdLineThin1, GrapeCity.Win.ElTabelle.Borders.Bottom)
            eshDetail.Item(LIST_COL_NO.DETAIL_MEMO, intRow + 2).Text = stcOutOrdDetail.strDetailMemo

            ' Sets each of the block's three rows to the height of its tallest content. A row
            ' whose content height is 0 gets 18, so it does not collapse. For example, a wrapped
            ' memo 40 pixels tall makes that row 40 high.
            Dim intHight As Integer
            intRowHight = 0
            Do While intRowHight <= 2
                intHight = eshDetail.Rows(intRow + intRowHight).MaxContentHeight
                If eshDetail.Rows(intRow + intRowHight).MaxContentHeight = 0 Then
                    intHight = 18
                End If
                eshDetail.Rows(intRow + intRowHight).Height = intHight
                intRowHight += 1
            Loop

            ' Every filled cell of the block is disabled, so the block cannot be edited in the
            ' grid.
            eshDetail.Item(LIST_COL_NO.MATERIAL_CD, intRow).Enabled = False
            eshDetail.Item(LIST_COL_NO.MATERIAL_NM, intRow).Enabled = False
            eshDetail.Item(LIST_COL_NO.MATERIAL_NM, intRow).Enabled = False
            eshDetail.Item(LIST_COL_NO.DELIVERY_PLACE, intRow).Enabled = False
            eshDetail.Item(LIST_COL_NO.DELIVERY_DT, intRow).Enabled = False
            eshDetail.Item(LIST_COL_NO.DELIVERY_MEMO, intRow).Enabled = False
            eshDetail.Item(LIST_COL_NO.CON_SECTION_NM, intRow).Enabled = False

            eshDetail.Item(LIST_COL_NO.CATALOG, intRow + 1).Enabled = False
            eshDetail.Item(LIST_COL_NO.QUANTITY, intRow + 1).Enabled = False
            eshDetail.Item(LIST_COL_NO.UNIT, intRow + 1).Enabled = False
            eshDetail.Item(LIST_COL_NO.UNIT_PRICE, intRow + 1).Enabled = False
            eshDetail.Item(LIST_COL_NO.PRICE, intRow + 1).Enabled = False
            eshDetail.Item(LIST_COL_NO.DETAIL_MEMO, intRow + 2).Enabled = False

            If blnRedraw = True Then
                eshDetail.Redraw = True
            End If
            ' The function only returns True, because the Catch block rethrows instead of
            ' returning False.
            F_fncSetOutOrdDetail = True
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 伝票明細部データ全取得
    ''' </summary>
    ''' <return>伝票明細データ一覧</return>
    ''' <code>P_fncGetDetailAll()</code>
    ''' <history>2011/05/11</history>
    Private Function P_fncGetDetailAll() As OutOrdDetail()
        ' Returns Nothing when the grid has no rows. Otherwise it returns one element per block,
        ' read by P_fncGetOutOrdDetail from the block's first row. For example, with a block size
        ' of 3 and MaxRows 9, blocks are read at rows 0, 3 and 6, giving three elements.
        Try
            Dim rtnOutOrdDetail() As OutOrdDetail = Nothing
            If eshDetail.MaxRows > 0 Then
                Dim intRow As Integer = 0
                ReDim rtnOutOrdDetail(0)
                For intLoop As Integer = 0 To eshDetail.MaxRows - 1 Step LIST_COL_NO.DETAIL_ROW_CNT
                    ' The array grows by one element for each block, and Preserve keeps the
                    ' elements already read.
                    ReDim Preserve rtnOutOrdDetail(intRow)
                    rtnOutOrdDetail(intRow) = P_fncGetOutOrdDetail(intLoop)
                    intRow += 1
                Next
            End If
            Return rtnOutOrdDetail
        Catch
            ' The return value is cleared, but the rethrow means the caller receives the exception
            ' rather than Nothing.
            P_fncGetDetailAll = Nothing
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 業態部門情報取得(SQL)
    ''' </summary>
    ''' <returns>
    ''' 業態部門情報
    ''' </returns>
    ''' <remarks>P_fncGetIndustryCd() As String()</remarks>
    Private Function P_fncGetIndustryCd(ByRef strTradeCd As String) As String()
        ' Returns the industry codes stored in BMT071 for the trade code, sorted ascending.
        Try
            '可変長配列の宣言
            Dim intRow As Integer = 0

            'データを格納する配列
            Dim strIndustryCd() As String
            ' The array starts with one element. When no rows match, the result is a one-element
            ' array whose only entry is Nothing.
            ReDim Preserve strIndustryCd(intRow)

            Dim dtbIndustryCd As Data.Common.DbDataReader
            Dim strSQL As New Text.StringBuilder

            'SQLの編集
            strSQL.Append(" SELECT BMT071.INDUSTRY_CD ")
            strSQL.Append(" FROM   BMT071 ")
            ' ToSql turns the trade code into the SQL literal for the WHERE clause.
            strSQL.Append(" WHERE  TRADE_CD = " & ToSql(strTradeCd))
            strSQL.Append(" ORDER BY INDUSTRY_CD ")

            'SQL実行
            dtbIndustryCd = G_objDbClient.ExecuteReader(strSQL.ToString)

            ' Using disposes the reader once the loop ends, including when an exception leaves the
            ' block.
            Using dtbIndustryCd

                '該当データが無くなるまで繰り返し
                Do While (dtbIndustryCd.Read)
                    ReDim Preserve strIndustryCd(intRow)
                    ' Concatenating with an empty string turns a DBNull column value into an empty
                    ' string.
                    strIndustryCd(intRow) = dtbIndustryCd("INDUSTRY_CD") & ""

                    intRow += 1
                Loop

            End Using

            Return strIndustryCd
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' 発注伝票マスタに新規登録
    ''' </summary>
    ''' <param name="bytMODE">新規=1 or 修正=2</param>
    ''' <param name="bytStatus">状態</param>
    ''' <remarks>P_fncInsertUpdateSql(ByVal bytMODE As Byte, ByVal bytStatus As Byte) As Boolean</remarks>
    Private Function P_fncInsertUpdateSql(ByRef bytMODE As Byte, ByVal bytStatus As Byte) As Boolean
        ' A bytMODE of 1 inserts a new header under a newly obtained order number, and any other
        ' value updates the header named in iedOutOrdNo. In both cases the order's detail rows are
        ' then replaced from the grid. Returns True on success, and errors are rethrown.
        Dim strSQL As New Text.StringBuilder
        Dim intCount As Integer
        Dim stcOutOrdDetail() As OutOrdDetail
        Dim strOutOrdNo As String

        Try
            P_fncInsertUpdateSql = False
            strOutOrdNo = ""


            '新規
            If bytMODE = 1 Then

                ' The new order number is obtained first because the header insert, the on-screen
                ' number and every detail insert all use it.
                strOutOrdNo = P_fncGetOutOrdNo()

                strSQL = New Text.StringBuilder

                strSQL.Append(" INSERT INTO BDT091 ")
                strSQL.Append(" ( ")
                strSQL.Append("     [OUT_ORD_NO] ")
                strSQL.Append("    ,[UPDT_DT] ")
                strSQL.Append("    ,[UPDT_USER] ")
                strSQL.Append("    ,[ISRT_DT] ")
                strSQL.Append("    ,[ISRT_USER] ")
                strSQL.Append("    ,[OUT_ORD_DT] ")
                strSQL.Append("    ,[STAFF_CD] ")
                strSQL.Append("    ,[STAFF_NM] ")
                strSQL.Append("    ,[INDUSTRY_CD] ")
                strSQL.Append("    ,[TRADE_CD] ")
                strSQL.Append("    ,[TRADE_NM] ")
                strSQL.Append("    ,[FORMAL_NM1] ")
                strSQL.Append("    ,[FORMAL_NM2] ")
                strSQL.Append("    ,[FORMAL_NM3] ")
                strSQL.Append("    ,[TRADE_CHARGE] ")
                strSQL.Append("    ,[TRADE_HONORIFIC] ")
                strSQL.Append("    ,[ZIP_CD] ")
                strSQL.Append("	   ,[ADDRESS1]")
                strSQL.Append("	   ,[ADDRESS2]")
                strSQL.Append("	   ,[ADDRESS3]")
                strSQL.Append("	   ,[TEL]")
                strSQL.Append("	   ,[FAX]")
                strSQL.Append("    ,[MEMO] ")
                strSQL.Append("    ,[STATUS] ")
                strSQL.Append(" ) ")
                strSQL.Append(" VALUES ")
                strSQL.Append(" ( ")
                strSQL.Append("		" & ToSql(strOutOrdNo))
                strSQL.Append("    ,NOW() ")
                strSQL.Append("    ," & ToSql(G_stcUserInfo.strUserCd))
                strSQL.Append("    ,NOW() ")
                strSQL.Append("    ," & ToSql(G_stcUserInfo.strUserCd))
                strSQL.Append("    ," & idaOutOrdDt.ToSql(SqlDateMember.Date))
                ' For the trial user type, the logged-in user's code and name are stored as the
                ' staff instead of the staff inputs.
                If G_stcUserInfo.bytISJcalType = ISJCAL_TYPE.Trial Then
                    strSQL.Append("    ," & ToSql(G_stcUserInfo.strUserCd))    '社員コード
                    strSQL.Append("    ," & ToSql(G_stcUserInfo.strUserNm))    '社員名称
                Else
                    strSQL.Append("    ," & iedStaffCd.ToSql)    '社員コード
                    strSQL.Append("    ," & lblStaffNm.ToSql)    '社員名称
                End If
                strSQL.Append("    ," & iedIndustryCd.ToSql)
                strSQL.Append("    ," & iedTradeCd.ToSql)
                strSQL.Append("    ," & lblTradeNm.ToSql)
                strSQL.Append("    ," & iedFormalNm1.ToSql)
                strSQL.Append("    ," & ToSql(P_strFormalNm2))
                strSQL.Append("    ," & ToSql(P_strFormalNm3))
                strSQL.Append("    ," & iedTradeCharge.ToSql)
                strSQL.Append("    ," & icoTradeHonorific.ToSql)
                ' An empty zip code is written as NULL rather than as a quoted empty string.
                If P_strZipCd = "" Then
                    strSQL.Append(", NULL")
                Else
                    strSQL.Append("," & ToSql(P_strZipCd))
                End If
                strSQL.Append("    ," & ToSql(P_strAddress1))
                strSQL.Append("    ," & ToSql(P_strAddress2))
                strSQL.Append("    ," & ToSql(P_strAddress3))
                strSQL.Append("    ," & ToSql(P_strTel))
                strSQL.Append("    ," & ToSql(P_strFax))
                strSQL.Append("    ," & ToSql(iedMemo.Text))
                ' The status is appended as a bare number with no quoting.
                strSQL.Append("    , " & bytStatus)
                strSQL.Append(" ) ")

                'SQL実行
                G_objDbClient.ExecuteNonQuery(strSQL.ToString)

                ' The new number is put on screen before the detail delete and insert run. The
                ' delete below reads iedOutOrdNo, so this step must come first.
                iedOutOrdNo.Text = strOutOrdNo

            Else
                ' The update path keeps the order number already shown on screen.
                strOutOrdNo = iedOutOrdNo.Text

                strSQL = New Text.StringBuilder
                strSQL.Append(" UPDATE  BDT091 ")
                strSQL.Append(" SET		[UPDT_DT]         = NOW() ")
                strSQL.Append("        ,[UPDT_USER]       = " & ToSql(G_stcUserInfo.strUserCd))
                strSQL.Append("        ,[OUT_ORD_DT]      = " & idaOutOrdDt.ToSql(SqlDateMember.Date))
                strSQL.Append("        ,[STAFF_CD]        = " & iedStaffCd.ToSql)
                strSQL.Append("        ,[STAFF_NM]        = " & lblStaffNm.ToSql)
                strSQL.Append("        ,[INDUSTRY_CD]     = " & iedIndustryCd.ToSql)
                strSQL.Append("        ,[TRADE_CD]        = " & iedTradeCd.ToSql)
                strSQL.Append("        ,[TRADE_NM]        = " & lblTradeNm.ToSql)
                strSQL.Append("        ,[FORMAL_NM1]      = " & iedFormalNm1.ToSql)
                strSQL.Append("        ,[FORMAL_NM2]      = " & ToSql(P_strFormalNm2))
                strSQL.Append("        ,[FORMAL_NM3]      = " & ToSql(P_strFormalNm3))
                strSQL.Append("        ,[TRADE_CHARGE]    = " & iedTradeCharge.ToSql)
                strSQL.Append("        ,[TRADE_HONORIFIC] = " & icoTradeHonorific.ToSql)
                If P_strZipCd = "" Then
                    strSQL.Append("        ,[ZIP_CD]          = NULL ")
                Else
                    strSQL.Append("        ,[ZIP_CD]          = " & ToSql(P_strZipCd))
                End If
                strSQL.Append("	       ,[ADDRESS1]        = " & ToSql(P_strAddress1))
                strSQL.Append("	       ,[ADDRESS2]        = " & ToSql(P_strAddress2))
                strSQL.Append("	       ,[ADDRESS3]        = " & ToSql(P_strAddress3))
                strSQL.Append("	       ,[TEL]             = " & ToSql(P_strTel))
                strSQL.Append("	       ,[FAX]             = " & ToSql(P_strFax))
                strSQL.Append("        ,[MEMO]            = " & ToSql(iedMemo.Text))
                strSQL.Append("        ,[STATUS]          = " & bytStatus)
                strSQL.Append(" WHERE  OUT_ORD_NO         = " & iedOutOrdNo.ToSql)

                'SQL実行
                G_objDbClient.ExecuteNonQuery(strSQL.ToString)

            End If

            '既存の明細を削除
            strSQL = New Text.StringBuilder
            ' The details are replaced as a whole: every stored row for the order is deleted and
            ' the grid blocks are inserted again. For a new order, this delete finds nothing.
            strSQL.Append(" DELETE FROM BDT092 ")
            strSQL.Append(" WHERE  OUT_ORD_NO = " & iedOutOrdNo.ToSql)
            G_objDbClient.ExecuteNonQuery(strSQL.ToString)

            ' Detail numbers start at 1 and come from grid position, not from the lngOutDetailNo
            ' read from the grid.
            intCount = 1
            '発注明細部取得
            stcOutOrdDetail = P_fncGetDetailAll()

            If stcOutOrdDetail Is Nothing = False Then
                For Each stcRow As OutOrdDetail In stcOutOrdDetail
                    ' A block with an empty material code is skipped, but the counter still
                    ' advances. For example, blocks with codes A, empty and B are saved as numbers
                    ' 1 and 3.
                    If stcRow.strMaterialCd <> "" Then
                        strSQL = New Text.StringBuilder

                        strSQL.Append(" INSERT INTO BDT092 ")
                        strSQL.Append(" ( ")
                        strSQL.Append("     [OUT_ORD_NO] ")
                        strSQL.Append("    ,[OUT_DETAIL_NO] ")
                        strSQL.Append("    ,[UPDT_DT] ")
                        strSQL.Append("    ,[UPDT_USER] ")
                        strSQL.Append("    ,[ISRT_DT] ")
                        strSQL.Append("    ,[ISRT_USER] ")
                        strSQL.Append("    ,[MATERIAL_CD] ")
                        strSQL.Append("    ,[MATERIAL_NM] ")
                        strSQL.Append("    ,[CLASS_CD] ")
                        strSQL.Append("    ,[CATALOG] ")
                        strSQL.Append("    ,[DETAIL_MEMO] ")
                        strSQL.Append("    ,[QUANTITY] ")
                        strSQL.Append("    ,[UNIT] ")
                        strSQL.Append("    ,[UNIT_PRICE] ")
                        strSQL.Append("    ,[PRICE] ")
                        strSQL.Append("    ,[DELIVERY_DT] ")
                        strSQL.Append("    ,[DELIVERY_MEMO] ")
                        strSQL.Append("    ,[DELIVERY_PLACE] ")
                        strSQL.Append("    ,[ADDRESS_ID] ")
                        strSQL.Append("    ,[ADDRESS_CD] ")
                        strSQL.Append("    ,[RECEIVE_DT] ")
                        strSQL.Append("    ,[RECEIVE_KIND_ID] ")
                        strSQL.Append("    ,[RECEIVE_CD] ")
                        strSQL.Append("    ,[RECEIVE_NM] ")
                        strSQL.Append("    ,[CON_SECTION_CD] ")
                        strSQL.Append("    ,[STATUS] ")
                        strSQL.Append(" ) ")
                        strSQL.Append(" VALUES ")
                        strSQL.Append(" ( ")
                        strSQL.Append("		" & ToSql(strOutOrdNo))
                        strSQL.Append("    ," & intCount.ToString)
                        strSQL.Append("    ,NOW() ")
                        strSQL.Append("    ," & ToSql(G_stcUserInfo.strUserCd))
                        strSQL.Append("    ,NOW() ")
                        strSQL.Append("    ," & ToSql(G_stcUserInfo.strUserCd))
                        strSQL.Append("    ," & ToSql(stcRow.strMaterialCd))
                        strSQL.Append("    ," & ToSql(stcRow.strMaterialNm))
                        strSQL.Append("    ," & ToSql(stcRow.strClassCd))
                        strSQL.Append("    ," & ToSql(stcRow.strCatalog))
                        strSQL.Append("    ," & ToSql(stcRow.strDetailMemo))
                        ' The numeric fields are appended unquoted through ToString, while the
                        ' text fields go through ToSql.
                        strSQL.Append("    ," & stcRow.intQuantity.ToString)
                        strSQL.Append("    ," & ToSql(stcRow.strUnit))
                        strSQL.Append("    ," & stcRow.dblUnitPrice.ToString)
                        strSQL.Append("    ," & stcRow.lngPrice.ToString)
                        strSQL.Append("    ," & ToSql(stcRow.strDeliveryDt))
                        strSQL.Append("    ," & ToSql(stcRow.strDeliveryMemo))
                        strSQL.Append("    ," & ToSql(stcRow.strDeliveryPlace))
                        strSQL.Append("    ," & stcRow.intAddressId.ToString)
                        strSQL.Append("    ," & ToSql(stcRow.strAddressCd))
                        ' The receive date goes through ToSql even when it is empty.
                        strSQL.Append("    ," & ToSql(stcRow.strReceiveDt))
                        strSQL.Append("    ," & stcRow.intReceiveKindId.ToString)
                        strSQL.Append("    ," & ToSql(stcRow.strReceiveCd))
                        strSQL.Append("    ," & ToSql(stcRow.strReceiveNm))
                        strSQL.Append("    ," & ToSql(stcRow.strConSectionCd))
                        ' The detail status is 1 when the price is zero and 3 otherwise.
                        If stcRow.lngPrice = 0 Then
                            strSQL.Append(",1 ")
                        Else
                            strSQL.Append(",3 ")
                        End If

                        strSQL.Append(" ) ")

                        'SQL実行
                        G_objDbClient.ExecuteNonQuery(strSQL.ToString)
                    End If

                    ' The counter advances for every block, saved or skipped, so the numbers stay
                    ' tied to grid position.
                    intCount += 1
                Next
            End If

            P_fncInsertUpdateSql = True
        Catch objError As Exception
            Throw
        End Try
    End Function

#End Region

End Class
