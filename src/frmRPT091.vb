''' <summary>
''' A Windows form that exports line rows from the BDT092 table, joined to their BDT091 header rows,
''' into an Excel sheet. On load it fills the two date fields from the database server date. It then
''' takes optional supplier and staff codes, either typed in (the Validating handlers look up the
''' name) or picked through the frmLST000 dialog. The export button checks the date range and builds
''' one SQL query whose WHERE clause grows only for filters that are filled in. It reads the rows
''' through a data reader, asks for a file name and folder, and passes the open reader to
''' F_fncExcelOut. F_fncExcelOut writes one sheet row per line row and relies on the query's ORDER
''' BY to group the rows.
''' </summary>
Public Class frmRPT091

#Region "フォームロード"
    ''' <summary>
    ''' The form disposes itself as soon as it closes, so an instance that has been closed cannot be
    ''' shown again. Any error here is shown in a message box rather than raised.
    ''' </summary>
    Private Sub frmRPT091_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
        Handles Me.FormClosed
        Try
            Me.Dispose()

        Catch ex As Exception

            'メッセージ出力
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & ControlChars.NewLine & "内容：" & ex.Message, _
                        MsgBoxStyle.Critical, My.Application.Info.Title)

        End Try
    End Sub
    ''' <summary>
    ''' Setup runs in order: system properties, then the button caption, then clearing, then default
    ''' dates. The dates are set after G_fncClearControl so that clearing cannot wipe them.
    ''' </summary>
    Private Sub frmRPT091_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'システムプロパティ設定
            G_fncSystemProperty(Me)

            Me.btnStaffCd.Text = Me.lblStaffCd.Text

            'クリア設定
            G_fncClearControl(Me)

            '日付設定
            Me.idaOutOrdDtFrom.Value = G_fncGetSettleDt(G_objDbClient.Sysdate(), 3)
            ' Both default dates come from one server date read through G_fncGetSettleDt, with
            ' argument 3 for the start and 4 for the end. They do not depend on the client clock.
            Me.idaOutOrdDtTo.Value = G_fncGetSettleDt(G_objDbClient.Sysdate(), 4)

        Catch ex As Exception

            'メッセージ出力
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & ControlChars.NewLine & "内容：" & ex.Message, _
                        MsgBoxStyle.Critical, My.Application.Info.Title)

        End Try
    End Sub
#End Region
#Region "発注担当コード検索ボタン"
    ''' <summary>
    ''' Opens the frmLST000 picker with kind 1 and empty extra arguments. The code and name fields
    ''' change only when the picker returns blnReturn = True, so cancelling keeps what was there.
    ''' The Using block disposes the picker afterwards.
    ''' </summary>
    Private Sub btnStaffCd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStaffCd.Click
        Try

            Dim rdsLst000 As frmLST000.Lst000_Return
            Using objForm As New frmLST000()
                rdsLst000 = objForm.F_fncShow(1, "", "", "", False)
                If rdsLst000.blnReturn = True Then
                    Me.iedStaffCd.Text = rdsLst000.strCode
                    Me.lblStaffNm.Text = rdsLst000.strName
                End If
            End Using

        Catch ex As Exception

            'メッセージ出力
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & ControlChars.NewLine & "内容：" & ex.Message, _
                        MsgBoxStyle.Critical, My.Application.Info.Title)

        End Try
    End Sub
    ''' <summary>
    ''' Recomputes the staff name from whatever is in the code box each time focus leaves it.
    ''' e.Cancel is never set, so focus always moves on even when the code is not found.
    ''' </summary>
    Private Sub iedStaffCd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles iedStaffCd.Validating
        Try

            ' The control itself is passed, not its text, so G_fncCodeToName works on the textbox
            ' directly; the caption is passed as its third argument. The USER master is the same
            ' table the query joins as BMT001 on USER_CD.
            Me.lblStaffNm.Text = G_fncCodeToName(MASTER_NO.USER, Me.iedStaffCd, Me.btnStaffCd.Text, "")

        Catch ex As Exception

            'メッセージ出力
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & ControlChars.NewLine & "内容：" & ex.Message, _
                        MsgBoxStyle.Critical, My.Application.Info.Title)

        End Try
    End Sub
#End Region
#Region "仕入先コード検索ボタン"
    ''' <summary>
    ''' Same flow as the staff picker, with frmLST000 opened as kind 4 so that the supplier code and
    ''' name are filled.
    ''' </summary>
    Private Sub btnTradeCd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTradeCd.Click
        Try

            Dim rdsLst000 As frmLST000.Lst000_Return
            Using objForm As New frmLST000()
                rdsLst000 = objForm.F_fncShow(4, "", "", "", False)
                If rdsLst000.blnReturn = True Then
                    Me.iedTradeCd.Text = rdsLst000.strCode
                    Me.lblTradeNm.Text = rdsLst000.strName
                End If
            End Using

        Catch ex As Exception

            'メッセージ出力
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & ControlChars.NewLine & "内容：" & ex.Message, _
                        MsgBoxStyle.Critical, My.Application.Info.Title)

        End Try
    End Sub
    ''' <summary>
    ''' Supplier counterpart of iedStaffCd_Validating, using the TRADE master. It also never cancels
    ''' validation.
    ''' </summary>
    Private Sub iedTradeCd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles iedTradeCd.Validating
        Try

            Me.lblTradeNm.Text = G_fncCodeToName(MASTER_NO.TRADE, Me.iedTradeCd, Me.btnTradeCd.Text, "")

        Catch ex As Exception

            'メッセージ出力
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & ControlChars.NewLine & "内容：" & ex.Message, _
                        MsgBoxStyle.Critical, My.Application.Info.Title)

        End Try
    End Sub
#End Region
#Region "エクセル出力ボタン"
    ''' <summary>
    ''' Export flow: check dates, build the query, read the rows, then either ask for a destination
    ''' and write the sheet or report that no data matched. The Finally block resets the cursor on
    ''' every path.
    ''' </summary>
    Private Sub btnExcelOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnExcelOutput.Click

        Dim strSql As New System.Text.StringBuilder

        Dim strFileName As String = ""
        Dim strFilePaht As String = ""

        Dim objRdr As System.Data.Common.DbDataReader

        Try

            '日付チェック
            If G_fncDateCompareCheck(Me.idaOutOrdDtFrom, Me.idaOutOrdDtTo, Me.lblOutOrdDt.Text) = False Then
                ' Exit Sub inside the Try still runs the Finally block, so leaving here resets the
                ' cursor and does not touch the database.
                Exit Sub
            End If

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            With strSql
                .Append(" SELECT [BDT091].[TRADE_CD] ")
                .Append("       ,[BDT091].[TRADE_NM] ")
                .Append("       ,[BDT091].[OUT_ORD_NO] ")
                .Append("       ,[BDT091].[OUT_ORD_DT] ")
                .Append("       ,[BMT001].[USER_NM] AS STAFF_NM ")
                .Append("       ,[BDT092].[DELIVERY_DT] ")
                .Append("       ,[BDT092].[MATERIAL_CD] ")
                .Append("       ,[BDT092].[MATERIAL_NM] ")
                .Append("       ,[BMT015].[VALUE1] AS CLASS_NM ")
                .Append("       ,[BDT092].[CATALOG] ")
                .Append("       ,[BDT092].[QUANTITY] ")
                .Append("       ,[BDT092].[UNIT_PRICE] ")
                .Append("       ,[BDT092].[PRICE] ")
                .Append("       ,[BMT002].[SECTION_NM] AS CON_SECTION_NM ")
                .Append("       ,[BDT092].[DETAIL_MEMO] ")
                ' The INNER JOIN drops line rows that have no matching header. The three LEFT
                ' OUTER JOINs keep rows even when the user, section or class lookup is missing;
                ' those names then come back as DBNull and are written as empty cells.
                .Append(" FROM ((([BDT092] ")
                .Append("         INNER JOIN [BDT091] ")
                .Append("             ON [BDT091].[OUT_ORD_NO] = [BDT092].[OUT_ORD_NO]) ")
                .Append("         LEFT OUTER JOIN [BMT001] ")
                .Append("             ON [BMT001].[USER_CD]    = [BDT091].[STAFF_CD])  ")
                .Append("         LEFT OUTER JOIN [BMT002] ")
                .Append("             ON [BMT002].[SECTION_CD] = [BDT092].[CON_SECTION_CD])  ")
                ' The KIND_CD filter sits inside the derived table. A WHERE clause on the outer
                ' query would turn this left join into an inner join and drop rows that have no
                ' class.
                .Append("         LEFT OUTER JOIN (SELECT * FROM [BMT015] WHERE [BMT015].[KIND_CD] = 'CLASS') AS BMT015 ")
                .Append("             ON [BMT015].[CODE]       = [BDT092].[CLASS_CD]  ")
                ' The DEL_FLG condition is always present, so every optional filter below can
                ' safely start with " AND ".
                .Append(" WHERE  [BDT091].[DEL_FLG] = 0 ")
                ' Each date bound is added only when its control holds a value, so an empty field
                ' leaves that side of the range open.
                If Me.idaOutOrdDtFrom.Value IsNot Nothing Then
                    .Append(" AND ")
                    .Append(" [BDT091].[OUT_ORD_DT] >= ").Append(Me.idaOutOrdDtFrom.ToSql())
                End If
                If Me.idaOutOrdDtTo.Value IsNot Nothing Then
                    .Append(" AND ")
                    .Append(" [BDT091].[OUT_ORD_DT] <= ")                   '終端日付は１日プラス（時刻対応）
                    ' The end date is rendered by the control's ToSql with the Plus1Days option,
                    ' and that result is compared with <= against OUT_ORD_DT.
                    .Append(Me.idaOutOrdDtTo.ToSql(ISJ.Common.Utility.SqlDateMember.Plus1Days))
                End If
                ' An empty code box means no filter on that column. The value is inserted as the
                ' SQL text returned by the control's ToSql.
                If Me.iedTradeCd.Text <> "" Then
                    .Append(" AND ")
                    .Append(" [BDT091].[TRADE_CD] = ").Append(Me.iedTradeCd.ToSql())
                End If
                If Me.iedStaffCd.Text <> "" Then
                    .Append(" AND ")
                    .Append(" [BDT091].[STAFF_CD] = ").Append(Me.iedStaffCd.ToSql())
                End If

                ' This ordering is required by F_fncExcelOut. It writes the supplier and order
                ' cells only when TRADE_CD or OUT_ORD_NO differs from the previous row, so rows
                ' with the same key must arrive next to each other.
                .Append(" ORDER BY ")
                .Append("     [BDT091].[TRADE_CD] ")
                .Append("    ,[BDT091].[OUT_ORD_NO] ")
                .Append("    ,[BDT092].[OUT_DETAIL_NO] ")
            End With

            ' The whole result set is read through this one reader. F_fncExcelOut consumes it row
            ' by row, and nothing else reads it.
            objRdr = G_objDbClient.ExecuteReader(strSql.ToString())

            ' The reader is disposed when this block ends, whether the export ran, was cancelled
            ' at the path dialog, or threw.
            Using objRdr

                '-----------------------------------------------------------------------------------------------------------------
                '２．２　データが取得できた場合、ファイル保存ダイアログを表示し、Excel帳票出力処理(F_fncExcelout)を行う
                '-----------------------------------------------------------------------------------------------------------------
                If objRdr.HasRows = True Then

                    '１．画面デザイナーで設定されているファイル名を取得
                    strFileName = G_fncGetSystemConfig(Me.Name & ".FILE_NM", "1", 1)
                    '２．システムコンフィグで取得出来なかった場合、画面デザイナーのタイトル
                    If strFileName = "" Then strFileName = P_fncGetMeText()

                    ' The sheet is written only when G_fncGetFilePath returns True. strFilePaht is
                    ' then passed on as the save folder.
                    If G_fncGetFilePath(strFileName, strFilePaht) = True Then

                        'エクセル出力処理
                        Call Me.F_fncExcelOut(objRdr, strFileName, strFilePaht)

                    End If

                Else
                    '２．３　データが無い時
                    'Excel出力データが存在しないメッセージ表示
                    G_fncMsgBox("該当データが存在しません。", MsgBoxStyle.Information, My.Application.Info.Title)
                End If

            End Using

        Catch ex As Exception

            'メッセージ出力
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & ControlChars.NewLine & "内容：" & ex.Message, _
                        MsgBoxStyle.Critical, My.Application.Info.Title)

        Finally

            ' Runs after success, the early date-check exit, and any caught error alike.
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try
    End Sub
#End Region
#Region "閉じるボタン"
    ''' <summary>
    ''' Only closes the form. Disposal happens in the FormClosed handler above.
    ''' </summary>
    Private Sub btnMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles btnClose.Click

        Try

            Me.Close()

        Catch ex As Exception

            'メッセージ出力
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & ControlChars.NewLine & "内容：" & ex.Message, _
                        MsgBoxStyle.Critical, My.Application.Info.Title)

        End Try
    End Sub
#End Region
#Region "エクセル実行"
#Region "エクセル出力"
    '''━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━''' 
    ''' <summary>
    ''' ■機能   エクセルシート出力
    ''' </summary>
    ''' <param name="objRdr">[in]抽出結果レコードリーダー</param>
    ''' <param name="strFileName">[in]ファイル名</param>
    ''' <param name="strFilePath">[in]保存先フォルダ</param>
    ''' <returns>True:正常終了 False:異常終了</returns>
    '''━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━━'''
    Private Function F_fncExcelOut(ByRef objRdr As System.Data.Common.DbDataReader _
                                    , ByRef strFileName As String _
                                    , ByRef strFilePath As String _
                                    ) As Boolean
        '-----------------------------------------------------------------------------------------------------------------
        'エクセルシートへの書き込み
        '-----------------------------------------------------------------------------------------------------------------
        Dim i As Integer
        ' Break key for TRADE_CD. Because it starts empty, the first row writes columns A and B
        ' unless that row's TRADE_CD is itself DBNull or empty, since DBNull & "" also gives "".
        Dim strKeyOrderCd As String = ""            ' ブレイクキー

        ' Second break key for OUT_ORD_NO. It works the same way as the first and decides when
        ' columns C to E are written.
        Dim strKeyOutOrdNo As String = ""
        '----------------------------------------------------------------------
        Try

            '-----------------------------------------------------------------------------------
            'Excelファイル操作
            '-----------------------------------------------------------------------------------
            Me.Refresh()
            ' Sets the wait cursor again, because this function also resets the cursor in its own
            ' Finally block.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' The Excel helper is disposed at the end of the block even when writing throws
            ' partway through.
            Using xlsApp_BOOK As New ISJ.Win.Utility.Excel

                xlsApp_BOOK.FilePath = strFilePath
                xlsApp_BOOK.FileName = strFileName

                ' The page header uses Excel header codes: &"font,style" picks the font, and &16
                ' or &10 sets the point size. The result is the file name in large type, then a
                ' carriage return, then the date label with the From～To text as typed on screen.
                xlsApp_BOOK.CenterHeader = "&""ＭＳ ゴシック,標準""&16" & strFileName _
                         & ControlChars.Cr & "&""ＭＳ ゴシック,標準""&10 " & Me.lblOutOrdDt.Text & "：" _
                         & Me.idaOutOrdDtFrom.Text & "～" & Me.idaOutOrdDtTo.Text
                ' Open is called only after the path, name and header have been set.
                xlsApp_BOOK.Open()
                '-----------------------------------------------------------------------------------
                'ヘッダータイトル  (１行目）
                '-----------------------------------------------------------------------------------
                xlsApp_BOOK.RangeValue("A1", "仕入先" _
                                        & ControlChars.NewLine & "コード")
                xlsApp_BOOK.RangeValue("B1", "仕入先名")
                ' Headers C to E reuse the form's label captions, so the sheet matches the screen
                ' wording. The other headers are fixed text.
                xlsApp_BOOK.RangeValue("C1", Me.lblOutOrdNo.Text)
                xlsApp_BOOK.RangeValue("D1", Me.lblOutOrdDt.Text)
                xlsApp_BOOK.RangeValue("E1", Me.lblStaffCd.Text)
                xlsApp_BOOK.RangeValue("F1", "納期")
                xlsApp_BOOK.RangeValue("G1", "発注品目" _
                                      & ControlChars.NewLine & "コード")
                xlsApp_BOOK.RangeValue("H1", "品目名称")
                xlsApp_BOOK.RangeValue("I1", "分類名")
                xlsApp_BOOK.RangeValue("J1", "品目内容")
                xlsApp_BOOK.RangeValue("K1", "発注数")
                xlsApp_BOOK.RangeValue("L1", "単価")
                xlsApp_BOOK.RangeValue("M1", "金額")
                xlsApp_BOOK.RangeValue("N1", "消費部門")
                xlsApp_BOOK.RangeValue("O1", "明細備考")

                ' Centres only the header row A1:O1; data rows keep the default alignment.
                xlsApp_BOOK.RangeHorizontalAlignment("A1:O1", ISJ.Win.Utility.Excel.XlHAlign.xlHAlignCenter)

                '-----------------------------------------------------------------------------------
                '列幅制限
                '-----------------------------------------------------------------------------------
                xlsApp_BOOK.ColumnsColumnWidth("A:A", 6)
                ' Widths are in Excel character units. Column K:M sets all three numeric columns
                ' at once.
                xlsApp_BOOK.ColumnsColumnWidth("B:B", 30)
                xlsApp_BOOK.ColumnsColumnWidth("C:C", 10)
                xlsApp_BOOK.ColumnsColumnWidth("D:D", 10)
                xlsApp_BOOK.ColumnsColumnWidth("E:E", 12)
                xlsApp_BOOK.ColumnsColumnWidth("F:F", 10)
                xlsApp_BOOK.ColumnsColumnWidth("G:G", 8)
                xlsApp_BOOK.ColumnsColumnWidth("H:H", 30)
                xlsApp_BOOK.ColumnsColumnWidth("I:I", 10)
                xlsApp_BOOK.ColumnsColumnWidth("J:J", 30)
                xlsApp_BOOK.ColumnsColumnWidth("K:M", 12)
                xlsApp_BOOK.ColumnsColumnWidth("N:N", 20)
                xlsApp_BOOK.ColumnsColumnWidth("O:O", 30)
                '-----------------------------------------------------------------------------------
                'セル内 形式
                '-----------------------------------------------------------------------------------
                xlsApp_BOOK.ColumnsNumberFormatLocal("K:K", "#,##0;[赤]-#,##0")
                xlsApp_BOOK.ColumnsNumberFormatLocal("L:L", "#,##0.00;[赤]-#,##0.00")
                xlsApp_BOOK.ColumnsNumberFormatLocal("M:M", "#,##0;[赤]-#,##0")
                '-----------------------------------------------------------------------------------
                'データ行
                '-----------------------------------------------------------------------------------
                i = 1
                '次のレコードリーダーへ
                While objRdr.Read = True
                    ' i starts at 1, the header row, and is increased before any write, so the
                    ' first data row goes to row 2. With three rows read, rows 2 to 4 are written
                    ' and i ends at 4.
                    i += 1
                    '-----------------------------------------------------------------------------------
                    '[仕入先コード]がブレイクした場合
                    If strKeyOrderCd <> objRdr("TRADE_CD") & "" Then
                        ''エクセルシートへの書き込み　（データ部分）
                        xlsApp_BOOK.RangeValue("A" & i.ToString, "'" & objRdr("TRADE_CD") & "")
                        xlsApp_BOOK.RangeValue("B" & i.ToString, objRdr("TRADE_NM") & "")
                        ' A top border across A:O marks the start of each supplier group.
                        xlsApp_BOOK.RangeBorders("A" & i.ToString & ":O" & i.ToString, ISJ.Win.Utility.Excel.XlBordersIndex.xlEdgeTop, ISJ.Win.Utility.Excel.XlLineStyle.xlContinuous)
                    End If
                    '-----------------------------------------------------------------------------------
                    'OUT_ORD_NOがブレイクした場合
                    If strKeyOutOrdNo <> objRdr("OUT_ORD_NO") & "" Then

                        xlsApp_BOOK.RangeValue("C" & i.ToString, "'" & objRdr("OUT_ORD_NO") & "")
                        '発注日
                        If IsDBNull(objRdr("OUT_ORD_DT")) Then
                            xlsApp_BOOK.RangeValue("D" & i.ToString, "")
                        Else
                            ' The value goes through a string to UtilDate.ToDate and is then
                            ' written as yyyy/MM/dd text. A null date leaves the cell empty
                            ' instead.
                            xlsApp_BOOK.RangeValue("D" & i.ToString, "'" & ISJ.Common.Utility.UtilDate.ToDate(objRdr("OUT_ORD_DT") & "").ToString("yyyy/MM/dd"))
                        End If

                        xlsApp_BOOK.RangeValue("E" & i.ToString, objRdr("STAFF_NM") & "")
                        xlsApp_BOOK.RangeBorders("C" & i.ToString & ":O" & i.ToString, ISJ.Win.Utility.Excel.XlBordersIndex.xlEdgeTop, ISJ.Win.Utility.Excel.XlLineStyle.xlContinuous)
                    End If
                    '納期
                    If IsDBNull(objRdr("DELIVERY_DT")) Then
                        xlsApp_BOOK.RangeValue("F" & i.ToString, "")
                    Else
                        xlsApp_BOOK.RangeValue("F" & i.ToString, "'" & ISJ.Common.Utility.UtilDate.ToDate(objRdr("DELIVERY_DT") & "").ToString("yyyy/MM/dd"))
                    End If

                    xlsApp_BOOK.RangeValue("G" & i.ToString, "'" & objRdr("MATERIAL_CD") & "")
                    xlsApp_BOOK.RangeValue("H" & i.ToString, objRdr("MATERIAL_NM") & "")
                    xlsApp_BOOK.RangeValue("I" & i.ToString, objRdr("CLASS_NM") & "")
                    xlsApp_BOOK.RangeValue("J" & i.ToString, objRdr("CATALOG") & "")
                    ' Numbers are passed as strings. The column formats set earlier decide how
                    ' Excel shows them.
                    xlsApp_BOOK.RangeValue("K" & i.ToString, objRdr("QUANTITY") & "")
                    xlsApp_BOOK.RangeValue("L" & i.ToString, objRdr("UNIT_PRICE") & "")
                    xlsApp_BOOK.RangeValue("M" & i.ToString, objRdr("PRICE") & "")
                    xlsApp_BOOK.RangeValue("N" & i.ToString, objRdr("CON_SECTION_NM") & "")
                    xlsApp_BOOK.RangeValue("O" & i.ToString, objRdr("DETAIL_MEMO") & "")

                    'ブレークキー設定
                    strKeyOrderCd = objRdr("TRADE_CD") & ""
                    'ブレークキー２
                    strKeyOutOrdNo = objRdr("OUT_ORD_NO") & ""
                End While

                '下線
                xlsApp_BOOK.RangeBorders("A1:O1", ISJ.Win.Utility.Excel.XlBordersIndex.xlEdgeBottom, ISJ.Win.Utility.Excel.XlLineStyle.xlContinuous)
                '選択範囲外枠罫線を引く
                xlsApp_BOOK.RangeBorders("A1:O" & i.ToString, ISJ.Win.Utility.Excel.XlBordersIndex.xlEdgeTop, ISJ.Win.Utility.Excel.XlLineStyle.xlContinuous)
                ' The outer frame spans A1 down to the last data row i. With no rows read, i stays
                ' 1 and the frame covers only the header.
                xlsApp_BOOK.RangeBorders("A1:O" & i.ToString, ISJ.Win.Utility.Excel.XlBordersIndex.xlEdgeLeft, ISJ.Win.Utility.Excel.XlLineStyle.xlContinuous)
                xlsApp_BOOK.RangeBorders("A1:O" & i.ToString, ISJ.Win.Utility.Excel.XlBordersIndex.xlEdgeRight, ISJ.Win.Utility.Excel.XlLineStyle.xlContinuous)
                xlsApp_BOOK.RangeBorders("A1:O" & i.ToString, ISJ.Win.Utility.Excel.XlBordersIndex.xlEdgeBottom, ISJ.Win.Utility.Excel.XlLineStyle.xlContinuous)
                '選択範囲内罫線を引く
                xlsApp_BOOK.RangeBorders("A1:O" & i.ToString, ISJ.Win.Utility.Excel.XlBordersIndex.xlInsideVertical, ISJ.Win.Utility.Excel.XlLineStyle.xlContinuous)
                ' Inner horizontal lines start at column F, so columns A to E stay unbroken inside
                ' a group. Their only horizontal lines are the top borders drawn at each break.
                xlsApp_BOOK.RangeBorders("F1:O" & i.ToString, ISJ.Win.Utility.Excel.XlBordersIndex.xlInsideHorizontal, ISJ.Win.Utility.Excel.XlLineStyle.xlContinuous)

                ' Saves and closes the workbook before the Using block disposes the helper.
                xlsApp_BOOK.SaveClose(True)

            End Using

        Catch ex As Exception

            ' The error is raised again unchanged, so btnExcelOutput_Click's Catch shows the
            ' message. This Finally block still runs first.
            Throw

        Finally
            ' Resets the cursor here as well, because the caller's Finally runs only after this
            ' function has returned or thrown.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Function
#End Region
#End Region

End Class
