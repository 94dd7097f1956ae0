' Maintains one user's list of named addresses (name, postal code, three address lines, phone,
' fax, memo) as rows of table BMT043 with FUNC_ID 0 and CODE equal to the logged-in user code,
' edited in the grid eshList. Load formats the grid and then fills it through P_fncDisp, which
' also tags each loaded row with its ID_CD and pads the grid to at least MAX_ROW rows. Edits,
' Down-arrow row appends and row-header double-click copies set P_blnChangeFlg, and closing or
' re-displaying asks for confirmation while that flag is set. Registering validates names and
' postal codes, then, in one transaction, deletes all of the user's rows and reinserts every named
' grid row, keeping tagged IDs and issuing new ones for untagged rows. Excel export briefly swaps
' the visible postal-code column for a hidden text copy.
Imports System.Text
Imports TORVAVIK.Common.Utility

Public Class frmMST043

#Region "列挙体"
    ''' <summary>
    ''' ID_NAME through ID_CD are grid column indexes 0 to 9; each member after HIDE_ZIP_CD counts
    ''' up by one, so ZIP_CD is 2 and ID_CD is 9, which matches the 10 columns set in
    ''' P_fncSheetFormat.
    ''' </summary>
    Private Enum LIST_COL_NO As Integer     '********** BEGIN 2009/04/01 ***** Integer宣言を追加 *****
        ID_NAME = 0                         ' 名称
        HIDE_ZIP_CD = 1                     ' 郵便番号（隠し）
        ZIP_CD                              ' 郵便番号
        ADDRESS1                            ' 住所１
        ADDRESS2                            ' 住所２
        ADDRESS3                            ' 住所３
        TEL                                 ' 電話番号
        FAX                                 ' ファックス
        MEMO                                ' メモ
        ID_CD                               ' ID
        ''' <summary>
        ''' Not a column index: it is the row count the grid is created with and padded up to after
        ''' each load, and 50 lies outside the 0 to 9 column range.
        ''' </summary>
        MAX_ROW = 50
    End Enum
#End Region

#Region "フォームイベント処理"
    ''' <summary>
    ''' フォームクロース処理
    ''' </summary>
    ''' <param name="sender">呼出し元のオブジェクト</param>
    ''' <param name="e">イベント情報</param>
    Private Sub frmMST043_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try

            ' The prompt appears only when there are unsaved edits; DefaultButton2 makes No the
            ' default, so pressing Enter keeps the form open.
            If P_blnChangeFlg Then

                If G_fncMsgBox("保存されていません。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) <> MsgBoxResult.Yes Then
                    GoTo NO_CLOSE
                Else
                    GoTo CLOSE
                End If

            Else
                GoTo CLOSE

            End If

' NO_CLOSE falls through into CLOSE, which does nothing, so declining only sets Cancel and
' accepting leaves the close to go ahead.
NO_CLOSE:
            e.Cancel = True

CLOSE:
            '処理なし

        Catch ex As Exception
            MsgBox(Me.Text & "でエラーが発生しました。" & _
                    vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    ''' <summary>
    ''' フォームロード時処理
    ''' </summary>
    ''' <param name="sender">呼出し元のオブジェクト</param>
    ''' <param name="e">イベント情報</param>
    Private Sub frmMST043_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The inner Try reports the error, and the outer Finally turns redraw back on whichever
        ' way the load ends.
        Try

            ' The order matters: the grid is formatted (10 columns, editors, hidden zip column)
            ' before P_fncDisp fills it, and redraw is re-enabled before the load so that
            ' P_fncDisp's own redraw handling starts from a drawn sheet.
            Try
                '行見出しダブルクリックに処理追加の為、イベント追加
                AddHandler eshList.RowHeaders.HeaderDoubleClick, AddressOf eshListRowHeaders_HeadersClick

                '再描画をしない
                eshList.Redraw = False               ' 再描画するか

                'シート書式設定
                P_fncSheetFormat(eshList)

                'シート再描画をする
                eshList.Redraw = True

                'シートに表示データ取得
                P_fncDisp(eshList)

            Catch ex As Exception
                MsgBox(Me.Text & "でエラーが発生しました。" & _
                        vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
            End Try

        Finally
            'シート再描画をする
            eshList.Redraw = True

        End Try

    End Sub

#End Region

#Region "シートイベント処理"

    ''' <summary>
    ''' シート手入力時処理
    ''' </summary>
    ''' <param name="sender">呼出し元のオブジェクト</param>
    ''' <param name="e">イベント情報</param>
    Private Sub eshList_ValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles eshList.ValueChanged

        ' Any value change marks the form dirty; only the end of P_fncDisp clears the flag again.
        Try

            'データ変更フラグを更新
            P_blnChangeFlg = True

        Catch ex As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & _
                    vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

#End Region

#Region "ボタンクリック処理"
    ''' <summary>
    ''' 再表示ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">呼出し元のオブジェクト</param>
    ''' <param name="e">イベント情報</param>
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click

        Try

            Try

                ' Same confirmation as on closing; a reload discards every unsaved grid edit.
                If P_blnChangeFlg Then

                    If G_fncMsgBox("保存されていません。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) <> MsgBoxResult.Yes Then
                        GoTo NO_DISPLAY
                    Else
                        GoTo DISPLAY
                    End If

                Else
                    GoTo DISPLAY

                End If

' Exit Try leaves the inner Try without reloading, and the outer Finally still sets Redraw back to
' True.
NO_DISPLAY:
                Exit Try

' P_fncDisp rebuilds the grid from the database and clears the dirty flag.
DISPLAY:

                '再描画をしない
                eshList.Redraw = False               ' 再描画するか

                'シートに表示データ取得
                P_fncDisp(eshList)

            Catch ex As Exception
                MsgBox(Me.Text & "でエラーが発生しました。" & _
                        vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
            End Try

        Finally
            'シート再描画をする
            eshList.Redraw = True

        End Try

    End Sub

    ''' <summary>
    ''' キー押下処理
    ''' </summary>
    ''' <param name="sender">呼出し元のオブジェクト</param>
    ''' <param name="e">イベント情報</param>
    Private Sub eshList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eshList.KeyDown

        ' These are read before the Try, so a sender that is not a SheetEx throws here rather than
        ' reaching the error message below.
        Dim intActiveRow As Integer     ' アクティブポジション取得
        Dim intMaxRows As Integer       ' 最大行数取得

        ' ｵﾌﾞｼﾞｪｸﾄ設定
        intActiveRow = CType(sender, TORVAVIK.Win.Controls.SheetEx).ActivePosition.Row       ' アクティブポジション取得
        ' Index of the last row: with the default 50 rows this is 49, so only Down on row 49
        ' appends row 50.
        intMaxRows = CType(sender, TORVAVIK.Win.Controls.SheetEx).MaxRows - 1                ' 最大行数取得

        ' The Finally below runs on every key, including the early Exit Sub paths, so Redraw
        ' always ends as True.
        Try

            ' ↓キー押下時処理
            If e.KeyCode = Keys.Down Then

                ' ｴﾃﾞｨｯﾄモードじゃない場合以外
                If CType(sender, TORVAVIK.Win.Controls.SheetEx).EditType <> GrapeCity.Win.ElTabelle.EditType.None Then

                    '何もしない
                    Exit Sub

                End If

                ' 現在の行が一覧の最終行じゃない場合処理を抜ける
                If intActiveRow <> intMaxRows Then

                    '処理を抜ける
                    Exit Sub

                End If

                ' 再表示中は処理しない
                If eshList.EditState Then

                    ' 処理を抜ける
                    Exit Sub

                End If

                ' 再描画をしない
                CType(sender, TORVAVIK.Win.Controls.SheetEx).Redraw = False

                ' 行を一行追加
                sender.MaxRows += 1

                ' 追加行線設定
                CType(sender, TORVAVIK.Win.Controls.SheetEx).Rows(sender.MaxRows - 1).SetBorder( _
                    New GrapeCity.Win.ElTabelle.BorderLine(G_stcUserInfo.objSheetLineColor, GrapeCity.Win.ElTabelle.BorderLineStyle.Thin), _
                    GrapeCity.Win.ElTabelle.Borders.All)

                '変更フラグ更新
                P_blnChangeFlg = True

            End If

        Catch ex As Exception
            ' Reports the error and then lets the Finally restore redraw.
            MsgBox(Me.Text & "でエラーが発生しました。" & _
                    vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            ' 再描画をする
            CType(sender, TORVAVIK.Win.Controls.SheetEx).Redraw = True

        End Try


    End Sub


    ''' <summary>
    ''' 閉じるボタンクリック
    ''' </summary>
    ''' <param name="sender">呼出し元のオブジェクト</param>
    ''' <param name="e">イベント情報</param>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Try
            'フォームを閉じる
            Me.Close()

        Catch ex As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & _
                vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    ''' <summary>
    ''' 登録ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender">呼出し元のオブジェクト</param>
    ''' <param name="e">イベント情報</param>
    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click

        ' Registration runs in this order: clear sort marks, check for duplicate names, check
        ' postal code lengths, confirm, then delete and reinsert inside one transaction and
        ' reload.
        Dim intInRow As Integer       ' ループカウント
        Dim intInIndex As Integer     ' ループカウント

        Try

            ' ソートマークをはがす
            eshList.ClearSortString()

            ' ステータスメッセージ初期化
            G_fncSetStatusLabel("")

            '名称が重複してたらエラー
            For intInRow = 0 To eshList.MaxRows - 1

                ' 名称未入力の場合何もしない
                If eshList.Item(LIST_COL_NO.ID_NAME, intInRow).Text.CompareTo(String.Empty) = 0 Then

                    ' Rows with an empty name are neither checked nor saved, since P_fncInsert
                    ' skips them too.
                    Continue For

                End If

                ' The inner loop starts below the outer row, so each pair is compared once and the
                ' first pair in row order is reported; for example, equal names at indexes 1 and 4
                ' give the message "(2行目と5行目)" and put the cursor on index 4.
                For intInIndex = (intInRow + 1) To eshList.MaxRows - 1

                    '名称が空白の時
                    If eshList.Item(LIST_COL_NO.ID_NAME, intInIndex).Text.CompareTo(String.Empty) = 0 Then
                        ' Continue For here moves to the next inner row only.
                        Continue For
                    End If

                    ' String.CompareTo compares under the current culture, so texts that culture
                    ' rules treat as equal also count as duplicates.
                    If eshList.Item(LIST_COL_NO.ID_NAME, intInRow).Text.CompareTo(eshList.Item(LIST_COL_NO.ID_NAME, intInIndex).Text) = 0 Then
                        '名称がかぶっている
                        G_fncMsgBox(eshList.ColumnHeaders(LIST_COL_NO.ID_NAME, 0).Value & "が重複している為、" & "登録できません。" & vbCrLf & _
                            "（" & intInRow + 1 & "行目と" & intInIndex + 1 & "行目）", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                        ' Puts the cursor on the later of the two duplicates and exits before any
                        ' database work.
                        eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(LIST_COL_NO.ID_NAME, intInIndex)
                        eshList.Focus()

                        Exit Sub

                    End If

                Next
            Next

            ' A postal code is accepted when its Value is Nothing, empty, or at least 7 characters
            ' long; for example, a 6-character value stops registration and focuses that cell.
            For intInRow = 0 To eshList.MaxRows - 1
                If eshList.Item(LIST_COL_NO.ZIP_CD, intInRow).Value Is Nothing Then
                    Continue For
                ElseIf eshList.Item(LIST_COL_NO.ZIP_CD, intInRow).Value.ToString.Length > 0 AndAlso eshList.Item(LIST_COL_NO.ZIP_CD, intInRow).Value.ToString.Length < 7 Then
                    G_fncMsgBox(eshList.ColumnHeaders(LIST_COL_NO.ZIP_CD, 0).Value & "が誤っています。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                    eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(LIST_COL_NO.ZIP_CD, intInRow)

                    eshList.Focus()
                    Exit Sub
                End If
            Next
            ' メッセージ表示
            If G_fncMsgBox("登録します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Application.Info.Title) <> MsgBoxResult.Yes Then Exit Sub

            ' カーソル設定：WaitCursor
            Me.Cursor = Cursors.WaitCursor

            ' The transaction spans P_fncDelete and every insert, so a failure part-way restores
            ' the user's previous rows.
            G_objDbClient.BeginTransaction()


            Try
                ' P_fncInsert either returns True or throws, and either outcome ends in Commit or
                ' Rollback.
                If P_fncInsert(eshList) = False Then
                    Throw New ApplicationException("更新エラー")
                End If

                G_objDbClient.Commit()

                ' The reload after commit pulls back the newly issued ID_CDs as row tags, so a
                ' second save keeps them.
                G_fncMsgBox("登録しました。", MsgBoxStyle.Information, My.Application.Info.Title)

                ' シートに表示データ取得
                P_fncDisp(eshList)


            Catch ex As Exception
                ' Rolls back, then rethrows to the outer Catch; the grid is not reloaded, so the
                ' user's edits stay on screen.
                G_objDbClient.Rollback()
                Throw

            End Try

        Catch ex As Exception
            ' Also handles errors rethrown from the transaction block; the Finally then resets
            ' redraw and the cursor even after validation exits.
            MsgBox(Me.Text & "でエラーが発生しました。" & _
                    vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally

            'シート再描画をする
            eshList.Redraw = True

            ' カーソル設定：Defaultカーソル
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Excel出力ボタンクリック処理
    ''' </summary>
    ''' <param name="sender">呼出し元のオブジェクト</param>
    ''' <param name="e">イベント情報</param>
    Private Sub btnExcelOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcelOutput.Click

        ' The export shows the hidden zip column in place of the masked one only for the call to
        ' G_fncExcelOutput.
        Dim intRow As Integer       ' 処理用行カウント

        Try

            ' カーソル設定：WAITカーソル
            Me.Cursor = Cursors.WaitCursor

            ' シート描画なし
            eshList.Redraw = False

            ' Excel出力用の郵便番号を設定
            ' ・出力元データ（隠し項目）は文字列に対応していないため
            ' ・ゼロサプレスされるため
            ' ・この項目は出力後に隠し項目でないため
            With eshList

                ' 一行ループ処理
                For intRow = 0 To CInt(eshList.MaxRows) - 1

                    ' データがある場合
                    If eshList.Item(LIST_COL_NO.ZIP_CD, intRow).Value Is Nothing = False Then

                        ' Copies the formatted text of the visible zip into the hidden column,
                        ' which the export shows in its place. A row without a zip gets an empty
                        ' hidden column.
                        .Item(LIST_COL_NO.HIDE_ZIP_CD, intRow).Text = .Item(LIST_COL_NO.ZIP_CD, intRow).Text
                    Else
                        .Item(LIST_COL_NO.HIDE_ZIP_CD, intRow).Text = ""
                    End If

                Next

            End With

            ' Swaps which zip column is visible so the export sees the text copy and skips the
            ' masked column.
            eshList.Columns(LIST_COL_NO.HIDE_ZIP_CD).Hidden = False         ' 表示
            eshList.Columns(LIST_COL_NO.ZIP_CD).Hidden = True               ' 非表示

            ' シート描画あり
            eshList.Redraw = True

            'Excel出力
            G_fncExcelOutput(eshList, P_fncGetMasterExcelName())

            ' シート描画なし
            eshList.Redraw = False

        Catch ex As Exception

            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & _
                    vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)

        Finally

            ' 次回の登録時には郵便番号を隠し項目にする
            eshList.Columns(LIST_COL_NO.HIDE_ZIP_CD).Hidden = True              ' 非表示
            ' Runs even if the export throws, so the grid always returns to showing the masked zip
            ' column.
            eshList.Columns(LIST_COL_NO.ZIP_CD).Hidden = False                  ' 表示

            ' シート描画あり
            eshList.Redraw = True

            ' カーソル設定：Defaultカーソル
            Me.Cursor = Cursors.Default

        End Try

    End Sub

#End Region

#Region "privateメソッド"
    ''' <summary>
    ''' シート書式設定
    ''' </summary>
    Private Function P_fncSheetFormat(ByRef eshSheet As TORVAVIK.Win.Controls.SheetEx) As Boolean

        ' Sets up the grid once at load: keys, size, fonts, headers, per-column editors, widths
        ' and the required-field colour. It takes ByRef, but the editor setup below acts on
        ' eshList directly.
        Try

            ' エンターキーでのカーソル移動設定
            Dim ary(0) As Integer

            ' Enter moves to the next cell and wraps to the next row at the end of a row.
            ary(0) = GrapeCity.Win.ElTabelle.KeyAction.NextCellWithWrap

            eshSheet.ShortCuts.Add(Keys.Return, ary)

            eshSheet.AllowClipboard = True

            ' Ten columns cover indexes 0 to 9, including ID_CD, which P_fncDisp removes again
            ' after reading it into the row tags.
            eshSheet.MaxColumns = 10                                                                            ' 列数
            eshSheet.MaxRows = LIST_COL_NO.MAX_ROW                                                                             ' 行数
            eshSheet.Font = New Font("ＭＳ ゴシック", 9)                                                        ' フォント
            eshSheet.ForeColor = Color.Black                                                                    ' 文字色
            eshSheet.DisabledForeColor = Color.Black                                                            ' フォーカスアウト時文字色
            ' With AutoSort the user can reorder rows, and registration clears the sort marks
            ' before it checks anything.
            eshSheet.AutoSort = True
            eshSheet.HighlightEditText = True                                                                   ' 編集時に内容を選択状態にするか

            ' 行ヘッダ
            eshSheet.RowHeaders.Visible = True          ' 表示・非表示設定
            eshSheet.ColumnHeaders.AllowResize = True
            eshSheet.RowHeaders.HighLight = True        ' 行クリック時背景色設定
            eshSheet.AutoExtendLastColumn = True        ' 残り列を設定色にするか

            ' 列見出し設定
            eshSheet.ColumnHeaders.Font = New Font("ＭＳ ゴシック", 9)                                           ' フォント
            ' ID_CD gets no header or editor because it is removed after loading.
            eshSheet.ColumnHeaders(LIST_COL_NO.ID_NAME, 0).Value = "名称"                       ' 名称
            eshSheet.ColumnHeaders(LIST_COL_NO.ZIP_CD, 0).Value = "郵便番号"                       ' 郵便番号
            eshSheet.ColumnHeaders(LIST_COL_NO.ADDRESS1, 0).Value = "住所１"                    ' 住所１
            eshSheet.ColumnHeaders(LIST_COL_NO.ADDRESS2, 0).Value = "住所２"                    ' 住所２
            eshSheet.ColumnHeaders(LIST_COL_NO.ADDRESS3, 0).Value = "住所３"                    ' 住所３
            eshSheet.ColumnHeaders(LIST_COL_NO.TEL, 0).Value = "電話番号"                       ' 電話番号
            eshSheet.ColumnHeaders(LIST_COL_NO.FAX, 0).Value = "ファックス"                     ' ファックス
            eshSheet.ColumnHeaders(LIST_COL_NO.MEMO, 0).Value = "備考"                          ' 備考
            ' The hidden column has the same title as the visible zip column, so the exported
            ' header reads the same.
            eshSheet.ColumnHeaders(LIST_COL_NO.HIDE_ZIP_CD, 0).Value = "郵便番号"                  ' 隠し列・Excel出力時のみ使用

            ' 行ヘッダー
            eshSheet.RowHeaders.Font = New Font("ＭＳ ゴシック", 9)        ' フォント

            ' 隠し項目
            eshSheet.Columns(LIST_COL_NO.HIDE_ZIP_CD).Hidden = True        ' 非表示

            ' 手入力設定
            G_fncSetTextEditor(eshList, LIST_COL_NO.ID_NAME, 60, System.Windows.Forms.ImeMode.Hiragana, False)         ' 名称
            ' The visible zip column uses a mask editor; its formatted Text is what gets saved and
            ' copied for export.
            G_fncSetZipMaskEditor(eshList, LIST_COL_NO.ZIP_CD)                                                        ' 郵便番号
            ' The hidden zip column uses a plain text editor so that it can hold the zip as a
            ' string.
            G_fncSetTextEditor(eshList, LIST_COL_NO.HIDE_ZIP_CD, 60, System.Windows.Forms.ImeMode.Disable, True)      ' 郵便番号（隠し）
            G_fncSetTextEditor(eshList, LIST_COL_NO.ADDRESS1, 40, System.Windows.Forms.ImeMode.Hiragana, False)       ' 住所１
            G_fncSetTextEditor(eshList, LIST_COL_NO.ADDRESS2, 40, System.Windows.Forms.ImeMode.Hiragana, False)       ' 住所２
            G_fncSetTextEditor(eshList, LIST_COL_NO.ADDRESS3, 40, System.Windows.Forms.ImeMode.Hiragana, False)       ' 住所３
            G_fncSetTelTextEditor(eshList, LIST_COL_NO.TEL)                                                           ' 電話番号
            G_fncSetTelTextEditor(eshList, LIST_COL_NO.FAX)                                                           ' ファックス
            G_fncSetTextEditor(eshList, LIST_COL_NO.MEMO, 100, System.Windows.Forms.ImeMode.Hiragana, False)          ' 備考

            ' 列幅
            eshSheet.Columns(LIST_COL_NO.ID_NAME).Width = 180                   ' 名称
            eshSheet.Columns(LIST_COL_NO.ZIP_CD).Width = 60                     ' 郵便番号
            eshSheet.Columns(LIST_COL_NO.ADDRESS1).Width = 120                  ' 住所１
            eshSheet.Columns(LIST_COL_NO.ADDRESS2).Width = 120                  ' 住所２
            eshSheet.Columns(LIST_COL_NO.ADDRESS3).Width = 120                  ' 住所３
            eshSheet.Columns(LIST_COL_NO.TEL).Width = 80                        ' 電話番号
            eshSheet.Columns(LIST_COL_NO.FAX).Width = 80                        ' ファックス

            '必須項目は色を変える
            eshSheet.Columns(LIST_COL_NO.ID_NAME).BackColor = G_stcUserInfo.objSheetNeedColor
            ' Marks the name as required: rows without a name are skipped when saving.
            eshSheet.Columns(LIST_COL_NO.ID_NAME).DisabledBackColor = G_stcUserInfo.objSheetNeedColor

            Return True

        Catch
            Throw

        End Try

    End Function

    ''' <summary>
    ''' シートデータ取得処理
    ''' </summary>
    ''' <param name="eshSheet">表示するシート</param>
    Private Function P_fncDisp(ByRef eshSheet As TORVAVIK.Win.Controls.SheetEx) As Boolean

        ' Clears the grid and loads the user's rows, moving each stored zip into the masked column
        ' and each ID_CD into the row Tag before removing the ID_CD column. The grid is then
        ' padded to MAX_ROW rows, bordered and marked clean.
        Dim stbSQL As StringBuilder             ' SQL文格納
        Dim intIndex As Integer                 ' ループカウント
        Dim objRange As GrapeCity.Win.ElTabelle.Range

        ' Clearing MaxRows and DataSource first makes sure no rows remain from the previous load.
        Try

            ' ディスプレイを更新しない
            eshSheet.Redraw = False

            ' 行をクリアー
            eshSheet.MaxRows = 0

            ' データソースクリア
            eshSheet.DataSource = Nothing

            'SQL文の作成
            stbSQL = New StringBuilder()
            ' The select list follows LIST_COL_NO order column for column, so each field lands in
            ' the grid column with the same index.
            stbSQL.Append(vbNewLine).Append("SELECT")
            stbSQL.Append(vbNewLine).Append("        BMT043.ID_NAME")
            ' The stored zip lands in the hidden text column at index 1, and the empty placeholder
            ' fills the masked column at index 2 until the loop below copies the zip across.
            stbSQL.Append(vbNewLine).Append("       ,BMT043.ZIP_CD AS TMP")
            stbSQL.Append(vbNewLine).Append("       ,'' AS ZIP_CD")
            stbSQL.Append(vbNewLine).Append("       ,BMT043.ADDRESS1")
            stbSQL.Append(vbNewLine).Append("       ,BMT043.ADDRESS2")
            stbSQL.Append(vbNewLine).Append("       ,BMT043.ADDRESS3")
            stbSQL.Append(vbNewLine).Append("       ,BMT043.TEL")
            stbSQL.Append(vbNewLine).Append("       ,BMT043.FAX")
            stbSQL.Append(vbNewLine).Append("       ,BMT043.MEMO")
            stbSQL.Append(vbNewLine).Append("       ,BMT043.ID_CD")
            stbSQL.Append(vbNewLine).Append("FROM   BMT043 ")
            ' Matches the FUNC_ID 0 and CODE values that P_fncInsert writes and P_fncDelete
            ' removes.
            stbSQL.Append(vbNewLine).Append("WHERE  BMT043.FUNC_ID = 0")
            stbSQL.Append(vbNewLine).Append("  AND  BMT043.CODE    = ").Append(UtilString.ToSql(G_stcUserInfo.strUserCd, SqlStringMember.None))
            ' Every insert writes OUT_ORDER 0, so the display order in practice comes from ID_CD.
            stbSQL.Append(vbNewLine).Append("ORDER BY BMT043.OUT_ORDER, BMT043.ID_CD")

            'シートにデータをセット
            G_fncSqlToSheet(stbSQL.ToString, eshSheet, True, -1, -1)

            '郵便番号列へコピー
            'MOD 2009.03.12 ビューモードの場合でもコードをキーに戻せるように
            For intIndex = 0 To eshSheet.MaxRows - 1
                ' Copies through the mask editor's Text, then keeps ID_CD in the row Tag; a row
                ' with a Tag is saved under that ID, and a row without one gets a new ID.
                eshSheet.Item(LIST_COL_NO.ZIP_CD, intIndex).Text = eshSheet.Item(LIST_COL_NO.HIDE_ZIP_CD, intIndex).Text
                'ID_CDを「コード」を基本キーとして保持・・・
                eshSheet.Rows(intIndex).Tag = eshSheet.Item(LIST_COL_NO.ID_CD, intIndex).Text
            Next

            '隠し項目削除
            eshSheet.RemoveColumn(LIST_COL_NO.ID_CD, False)

            ' 固定行数保障
            If eshSheet.MaxRows < LIST_COL_NO.MAX_ROW Then

                ' Pads short results: 12 loaded rows become 50, while 60 loaded rows stay at 60.
                eshSheet.MaxRows = LIST_COL_NO.MAX_ROW

            End If

            ' 線種・線色設定
            If eshSheet.MaxRows > 0 Then

                ' The range covers every remaining column and row, that is columns 0 to 8 once
                ' ID_CD has been removed.
                objRange = New GrapeCity.Win.ElTabelle.Range(0, 0, eshSheet.MaxColumns - 1, eshSheet.MaxRows - 1)
                eshSheet.SetBorder(objRange, New GrapeCity.Win.ElTabelle.BorderLine(G_stcUserInfo.objSheetLineColor, GrapeCity.Win.ElTabelle.BorderLineStyle.Thin), GrapeCity.Win.ElTabelle.Borders.All)

            End If

            ' データ変更フラグ初期化
            P_blnChangeFlg = False

            ' The dirty flag is cleared just above, after every write this method makes to the
            ' grid, so a fresh load never counts as unsaved.
            Return True

        Catch
            ' Errors go to the caller, and the Finally still turns redraw back on.
            Throw

        Finally
            ' 再描画をする
            eshSheet.Redraw = True

        End Try

    End Function

    ''' <summary>
    ''' データ登録
    ''' </summary>
    ''' <param name="eshSheet">表示するシート</param>
    Private Function P_fncInsert(ByVal eshSheet As TORVAVIK.Win.Controls.SheetEx) As Boolean

        ' Rewrites the user's whole list: it deletes all of it, then inserts the named rows in two
        ' passes. The first pass covers tagged rows and keeps their ID_CD; the second covers
        ' untagged rows and gives each a new ID from P_fncGetMaxIdCd. It must run inside the
        ' caller's transaction.
        Dim stbSql As StringBuilder 'SQL文格納
        Dim intNewRow As Integer    'ループカウント
        Dim intRow As Integer       'ループカウント

        ' The delete comes first so that the reinserted tagged rows cannot clash with their own
        ' old records.
        Try

            ' 削除
            P_fncDelete()

            ' ヘッダ部分
            stbSql = New StringBuilder()

            ' データ部分
            For intNewRow = 0 To eshSheet.MaxRows - 1

                ' NULLチェック
                If eshSheet.Item(LIST_COL_NO.ID_NAME, intNewRow).Text.CompareTo(String.Empty) = 0 Then

                    ' 空欄である
                    Continue For

                End If

                'コードを持たない行は新規のため後で登録
                If eshSheet.Rows(intNewRow).Tag Is Nothing Then

                Else
                    ' ヘッダ部分クリア
                    stbSql.Remove(0, stbSql.Length)

                    ' ヘッダ部分
                    stbSql.Append(vbNewLine).Append("INSERT INTO BMT043")
                    ' The builder is emptied before each row, so each ExecuteNonQuery sends a
                    ' single INSERT.
                    stbSql.Append(vbNewLine).Append("( ")
                    stbSql.Append(vbNewLine).Append("     [ID_CD]")
                    stbSql.Append(vbNewLine).Append("    ,[UPDT_DT]")
                    stbSql.Append(vbNewLine).Append("    ,[UPDT_USER]")
                    stbSql.Append(vbNewLine).Append("    ,[ISRT_DT]")
                    stbSql.Append(vbNewLine).Append("    ,[ISRT_USER]")
                    stbSql.Append(vbNewLine).Append("    ,[ID_NAME]")
                    stbSql.Append(vbNewLine).Append("    ,[ZIP_CD]")
                    stbSql.Append(vbNewLine).Append("    ,[ADDRESS1]")
                    stbSql.Append(vbNewLine).Append("    ,[ADDRESS2]")
                    stbSql.Append(vbNewLine).Append("    ,[ADDRESS3]")
                    stbSql.Append(vbNewLine).Append("    ,[TEL]")
                    stbSql.Append(vbNewLine).Append("    ,[FAX]")
                    stbSql.Append(vbNewLine).Append("    ,[FUNC_ID]")
                    stbSql.Append(vbNewLine).Append("    ,[CODE]")
                    stbSql.Append(vbNewLine).Append("    ,[OUT_ORDER]")
                    stbSql.Append(vbNewLine).Append("    ,[MEMO]")
                    stbSql.Append(vbNewLine).Append(")")
                    stbSql.Append(vbNewLine).Append("VALUES")
                    stbSql.Append(vbNewLine).Append("( ")
                    ' Reuses the ID_CD that P_fncDisp stored in the row Tag.
                    stbSql.Append(vbNewLine).Append("     ").Append(UtilString.ToSql(CStr(eshList.Rows.Item(intNewRow).Tag), SqlStringMember.None))
                    ' Both timestamps and both user columns are rewritten on every save, because
                    ' each row is deleted and inserted again.
                    stbSql.Append(vbNewLine).Append("    ,NOW()")
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
                    stbSql.Append(vbNewLine).Append("    ,NOW()")
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ID_NAME, intNewRow).Text, SqlStringMember.None))

                    ' A zip cell with no Value is stored as NULL; otherwise the masked Text is
                    ' stored.
                    If Me.eshList.Item(LIST_COL_NO.ZIP_CD, intNewRow).Value Is Nothing = False Then
                        stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ZIP_CD, intNewRow).Text, SqlStringMember.None))
                    Else
                        stbSql.Append(vbNewLine).Append("    ,NULL")
                    End If

                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ADDRESS1, intNewRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ADDRESS2, intNewRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ADDRESS3, intNewRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.TEL, intNewRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.FAX, intNewRow).Text, SqlStringMember.None))
                    ' FUNC_ID 0 and CODE set to the user code match the filter in P_fncDisp and
                    ' P_fncDelete; OUT_ORDER is always 0.
                    stbSql.Append(vbNewLine).Append("    ,0")
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
                    stbSql.Append(vbNewLine).Append("    ,0")
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.MEMO, intNewRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append(")")

                    G_objDbClient.ExecuteNonQuery(stbSql.ToString())

                End If

            Next

            ' New rows come after every tagged row is back in the table, so the MAX read by
            ' P_fncGetMaxIdCd already includes the reinserted IDs. For example, if a tagged row
            ' with ID 20 were still waiting to be reinserted, a new row could also get 20.
            For intRow = 0 To eshSheet.MaxRows - 1

                ' NULLチェック
                If eshSheet.Item(LIST_COL_NO.ID_NAME, intRow).Text.CompareTo(String.Empty) = 0 Then
                    ' 空欄である
                    Continue For

                End If

                '追加行とコード変更なし行は新規！
                If eshSheet.Rows(intRow).Tag Is Nothing Then

                    'この時点でtagがnull→確実に新規

                    ' ヘッダ部分クリア
                    stbSql.Remove(0, stbSql.Length)

                    ' データ部分
                    stbSql.Append(vbNewLine).Append("INSERT INTO BMT043")
                    stbSql.Append(vbNewLine).Append("( ")
                    stbSql.Append(vbNewLine).Append("     [ID_CD]")
                    stbSql.Append(vbNewLine).Append("    ,[UPDT_DT]")
                    stbSql.Append(vbNewLine).Append("    ,[UPDT_USER]")
                    stbSql.Append(vbNewLine).Append("    ,[ISRT_DT]")
                    stbSql.Append(vbNewLine).Append("    ,[ISRT_USER]")
                    stbSql.Append(vbNewLine).Append("    ,[ID_NAME]")
                    stbSql.Append(vbNewLine).Append("    ,[ZIP_CD]")
                    stbSql.Append(vbNewLine).Append("    ,[ADDRESS1]")
                    stbSql.Append(vbNewLine).Append("    ,[ADDRESS2]")
                    stbSql.Append(vbNewLine).Append("    ,[ADDRESS3]")
                    stbSql.Append(vbNewLine).Append("    ,[TEL]")
                    stbSql.Append(vbNewLine).Append("    ,[FAX]")
                    stbSql.Append(vbNewLine).Append("    ,[FUNC_ID]")
                    stbSql.Append(vbNewLine).Append("    ,[CODE]")
                    stbSql.Append(vbNewLine).Append("    ,[OUT_ORDER]")
                    stbSql.Append(vbNewLine).Append("    ,[MEMO]")
                    stbSql.Append(vbNewLine).Append(")")
                    stbSql.Append(vbNewLine).Append("VALUES")
                    stbSql.Append(vbNewLine).Append("( ")
                    ' Reads the max again for each new row, after the previous insert, so two new
                    ' rows after a max of 41 get 42 and then 43.
                    stbSql.Append(vbNewLine).Append("     ").Append(UtilString.ToSql(Me.P_fncGetMaxIdCd, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,NOW()")
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
                    stbSql.Append(vbNewLine).Append("    ,NOW()")
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ID_NAME, intRow).Text, SqlStringMember.None))

                    If Me.eshList.Item(LIST_COL_NO.ZIP_CD, intRow).Value Is Nothing = False Then
                        stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ZIP_CD, intRow).Text, SqlStringMember.None))
                    Else
                        stbSql.Append(vbNewLine).Append("    ,NULL")
                    End If

                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ADDRESS1, intRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ADDRESS2, intRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.ADDRESS3, intRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.TEL, intRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.FAX, intRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append("    ,0")
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
                    stbSql.Append(vbNewLine).Append("    ,0")
                    stbSql.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(eshList.Item(LIST_COL_NO.MEMO, intRow).Text, SqlStringMember.None))
                    stbSql.Append(vbNewLine).Append(")")

                    ' Runs on the same client as the open transaction, so a failure here rolls
                    ' back the delete and the earlier inserts as well.
                    G_objDbClient.ExecuteNonQuery(stbSql.ToString())

                End If

            Next

            Return True

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' データ削除
    ''' </summary>
    Private Function P_fncDelete() As Boolean

        ' Removes every stored row of the current user for FUNC_ID 0; it is called only from
        ' P_fncInsert, inside the registration transaction.
        Dim stbSql As StringBuilder 'SQL文格納

        Try

            ' ヘッダ部分
            stbSql = New StringBuilder()

            ' データ部分
            stbSql.Append(vbNewLine).Append("DELETE FROM BMT043")
            ' The same FUNC_ID and CODE pair as the load query, so exactly the displayed set is
            ' removed.
            stbSql.Append(vbNewLine).Append("WHERE FUNC_ID = 0")
            stbSql.Append(vbNewLine).Append("  AND CODE    = ").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
            G_objDbClient.ExecuteNonQuery(stbSql.ToString)

            Return True

        Catch
            Throw

        End Try

    End Function

    ''' <summary>
    ''' 行見出しダブルクリック時処理
    ''' </summary>
    ''' <param name="sender">呼出し元のオブジェクト</param>
    ''' <param name="e">イベント情報</param>
    Private Sub eshListRowHeaders_HeadersClick(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs)

        ' The new row goes directly below the clicked row: double-clicking the header of index 3
        ' inserts index 4 and copies columns 0 to 8 (name through memo) of row 3 into it.
        Dim intRow As Integer = e.Row + 1         ' 行

        ' The copied row's Tag is then set to Nothing, so registration saves it as a new record
        ' with its own ID_CD rather than a second record with the source row's ID.
        Try

            ' ビューモードの場合処理しない
            If eshList.ViewMode <> GrapeCity.Win.ElTabelle.ViewMode.None Then

                ' 処理を抜ける
                Exit Sub

            End If

            ' 行見出し以外の時処理を抜ける
            If e.Row < 0 Then

                ' 処理を抜ける
                Exit Sub

            End If

            ' 再描画なし
            eshList.Redraw = False

            ' 行を１行追加
            eshList.InsertRow(intRow, False)

            ' シートコピー
            eshList.Copy(New GrapeCity.Win.ElTabelle.Range(0, e.Row, 8, e.Row), New GrapeCity.Win.ElTabelle.Position(0, intRow), GrapeCity.Win.ElTabelle.DataTransferMode.Formulas)

            '追加行のTagを初期化し、新規扱いにする

            eshList.Rows.Item(intRow).Tag = Nothing

            ' 変更フラグを更新
            P_blnChangeFlg = True

        Catch ex As Exception
            ' Reports the error, and the Finally restores redraw.
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & _
                Chr(13) & Chr(10) & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)

        Finally
            ' 再描画あり
            eshList.Redraw = True

        End Try

    End Sub

    ''' <summary>
    ''' Returns the next ID_CD as a 10-digit zero-padded string: the largest ID_CD in the whole
    ''' table plus one, not limited to the current user or FUNC_ID.
    ''' </summary>
    Private Function P_fncGetMaxIdCd() As String

        Dim lngMaxRow As Long
        Dim stbSql As StringBuilder
        Dim drData As System.Data.Common.DbDataReader

        Try

            stbSql = New StringBuilder()

            ' A MAX query returns one row even on an empty table, so the value is normally taken
            ' in the Read branch below.
            stbSql.Append(vbNewLine).Append("SELECT  MAX( ID_CD ) AS MAX_ID_CD ")
            stbSql.Append(vbNewLine).Append("FROM    BMT043 ")

            drData = G_objDbClient.ExecuteReader(stbSql.ToString)

            Try

                ' データ取得
                If drData.HasRows = False Then
                    ' Only used when the reader has no rows; a Read that succeeds overwrites it.
                    lngMaxRow = 1
                End If

                If drData.Read Then
                    ' For example, a max of "0000000041" gives 41 + 1 = 42. A NULL max from an
                    ' empty table becomes whatever UtilNumber.ToInt returns for it, plus one.
                    lngMaxRow = UtilNumber.ToInt(drData.Item("MAX_ID_CD")) + 1

                End If

            Finally
                ' The reader is disposed whether the read succeeds or throws.
                If drData Is Nothing = False Then
                    drData.Dispose()
                End If

            End Try

        Catch
            Throw

        End Try

        ' Pads to 10 characters, so 42 becomes "0000000042"; PadLeft does not shorten values
        ' longer than 10 digits.
        Return lngMaxRow.ToString.PadLeft(10, "0"c)

    End Function

#End Region

End Class
