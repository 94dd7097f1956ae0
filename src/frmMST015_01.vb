' A modal form maintains the code/name rows of one kind in table BMT015 through a two-column
' ElTabelle grid. F_fncShow stores the kind code and name, configures the grid and opens the form
' with ShowDialog; Load then fills the grid through P_fncDisp, which selects the kind's rows
' ordered by OUT_ORDER and then CODE. Cell edits, added rows and the up/down buttons set
' F_UpdateFlg, and FormClosing reads it to ask before unsaved changes are lost. The register
' button validates every non-blank row, then in one transaction P_fncInsertUpdate deletes all rows
' of the kind and reinserts the grid rows in grid order, after which the grid is reloaded.
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors
Imports System.Text
Imports TORVAVIK.Common.Utility

Public Class frmMST015_01
    Inherits frmBaseMaster
    ''' <summary>
    ''' コンボ取得区分
    ''' </summary>
    ''' <remarks></remarks>
    Private P_strKindCd As String = ""

    ''' <summary>
    ''' コンボ取得区分名称
    ''' </summary>
    ''' <remarks></remarks>
    Private P_strKindNm As String = ""

    ''' <summary>
    ''' 一覧の列番号
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum LIST_COL_NO As Integer
        ''' <summary>
        ''' Index 0 is the code column, which LeaveCell tests as a literal 0 before zero padding.
        ''' </summary>
        CODE = 0
        ''' <summary>
        ''' Implicitly 1; F_fncShow sets MaxColumns to 2, so these two members cover every grid
        ''' column.
        ''' </summary>
        VALUE1
    End Enum

#Region "コントロールイベントのオーバーライド"
    ''' <summary>
    ''' フォームクローズ時
    ''' </summary>
    ''' <param name="sender">イベントを呼び出した先</param>
    ''' <param name="e">イベントの引数</param>
    ''' <remarks></remarks>
    Private Sub frmMST015_01_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it is
        ' released explicitly here once closing has gone through.
        Try
            '破棄
            Me.Dispose()
        Catch ex As Exception
            ' Every handler reports errors the same way: the form caption, a fixed error text and
            ' the exception message, shown as a critical box, without rethrowing.
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' フォームクローズ実行キャンセル時
    ''' </summary>
    ''' <param name="sender">イベントを呼び出した先</param>
    ''' <param name="e">イベントの引数</param>
    ''' <remarks></remarks>
    Private Sub frmMST015_01_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' F_UpdateFlg is true once anything has been edited, added or moved since the last
            ' load or save, and P_fncDisp clears it; answering No keeps the form open.
            If F_UpdateFlg = True Then
                ' DefaultButton2 makes No the default, so pressing Enter on this prompt cancels
                ' the close instead of discarding changes.
                If (G_fncMsgBox("保存されていません。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No) Then
                    e.Cancel = True '処理中断
                End If
            End If

        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    ''' <summary>
    ''' フォームロード処理
    ''' </summary>
    ''' <param name="sender">イベントを呼び出した先</param>
    ''' <param name="e">イベントの引数</param>
    ''' <remarks></remarks>
    Private Sub frmMST015_01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' F_fncShow has already configured the grid before ShowDialog, so Load only has to fetch
        ' the data.
        Try
            '一覧displayセット
            Call P_fncDisp()
        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub
#End Region


#Region "コントロール標準イベント"
    ''' <summary>
    ''' KeyDown時のイベントを記述
    ''' </summary>
    ''' <param name="sender">イベントを呼び出した先</param>
    ''' <param name="e">イベントの引数</param>
    ''' <remarks></remarks>
    Private Sub eshList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eshList.KeyDown
        Try

            ' This applies only to Down on the last row while no cell is being edited; elsewhere
            ' the grid moves the cursor as usual.
            If e.KeyCode = Keys.Down AndAlso _
               eshList.EditType = EditType.NoEdit AndAlso _
               eshList.EditState = False AndAlso _
               eshList.ActivePosition.Row = eshList.MaxRows - 1 Then
                '一旦非表示
                eshList.Redraw = False

                '最終行の時、DOWNキーを押すと、新しい白紙の行が作成され編集モードに入る
                eshList.MaxRows += 1

                ' The new row is empty, but it still counts as a change; empty rows are skipped by
                ' both the save checks and the inserts.
                F_UpdateFlg = True

            End If

        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            '再表示
            eshList.Redraw = True

        End Try

    End Sub

    ''' <summary>
    ''' EnteredCellイベントを記述
    ''' </summary>
    ''' <param name="sender">イベントを呼び出した先</param>
    ''' <param name="e">イベントの引数</param>
    ''' <remarks></remarks>
    Private Sub eshList_EnteredCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles eshList.EnteredCell

        Try
            ' Snapshot of the entered cell's text and value joined together; LeaveCell compares
            ' against it to detect whether this cell was actually changed.
            P_strNoTmp = eshList.ActiveCell.Text & eshList.ActiveCell.Value

        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' LeaveCellイベントを記述
    ''' </summary>
    ''' <param name="sender">イベントを呼び出した先</param>
    ''' <param name="e">イベントの引数</param>
    ''' <remarks></remarks>
    Private Sub eshList_LeaveCell(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.LeaveCellEventArgs) Handles eshList.LeaveCell
        Dim intCol As Integer
        Dim intRow As Integer

        Try
            ' Example: entering a code cell holding "12" and leaving it unchanged gives the same
            ' joined string, so no padding runs and the flag is left alone.
            If P_strNoTmp <> eshList.ActiveCell.Text & eshList.ActiveCell.Value Then
                intCol = eshList.ActivePosition.Column
                intRow = eshList.ActivePosition.Row

                Cursor = Cursors.WaitCursor
                ' The edited value is written back into the same cell addressed by column and row
                ' before the code-column padding.
                eshList(intCol, intRow).Value = eshList.ActiveCell.Value

                ' Only the code column (column 0) is padded; name cells are kept as typed.
                If intCol = 0 Then
                    '0パディング
                    If eshList.ActiveCell.Text <> "" Then
                        ' Pads with leading zeros up to the editor's MaxLength, e.g. MaxLength 4
                        ' and "7" become "0007"; text already at or over that length is left as it
                        ' is by PadLeft.
                        eshList.ActiveCell.Text = eshList.ActiveCell.Text.PadLeft(CType(eshList.ActiveCell.Editor, TextEditor).MaxLength, "0"c)
                        eshList.Item(intCol, intRow).Text = eshList.ActiveCell.Text
                    End If
                End If

                F_UpdateFlg = True
            End If

        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            ' Runs on every path, so the wait cursor set inside the change branch never stays on.
            Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' ValueChangedイベントを記述
    ''' </summary>
    ''' <param name="sender">イベントを呼び出した先</param>
    ''' <param name="e">イベントの引数</param>
    ''' <remarks></remarks>
    Private Sub eshList_ValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles eshList.ValueChanged

        Try
            F_UpdateFlg = True

        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub
#End Region

#Region "一覧上のボタン操作"
    ''' <summary>
    ''' 一覧上のボタンのイベントを記述
    ''' </summary>
    ''' <param name="sender">イベントを呼び出した先</param>
    ''' <param name="e">イベントの引数</param>
    ''' <remarks></remarks>
    Private Sub btnUpDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                        Handles btnUp1.Click, btnUp2.Click, btnDown1.Click, btnDown2.Click
        Dim strCode As String
        Dim strValue1 As String
        Dim intRow As Integer
        Dim intRowIns As Integer

        Try

            ' The active row's code and name are saved before any shifting overwrites them, then
            ' written into the target row at the end.
            strCode = eshList.Item(LIST_COL_NO.CODE, eshList.ActivePosition.Row).Value
            strValue1 = eshList.Item(LIST_COL_NO.VALUE1, eshList.ActivePosition.Row).Text
            intRowIns = -1

            '上移動
            If sender.Equals(btnUp1) Then
                ' Move to top: each row above the active one is copied down by one. Example with
                ' rows A,B,C,D and C active: the loop gives A,A,B,D, then row 0 receives C, giving
                ' C,A,B,D.
                If eshList.ActivePosition.Row > 0 Then
                    For intRow = eshList.ActivePosition.Row - 1 To 0 Step -1
                        eshList.Item(LIST_COL_NO.CODE, intRow + 1).Value = eshList.Item(LIST_COL_NO.CODE, intRow).Value
                        eshList.Item(LIST_COL_NO.VALUE1, intRow + 1).Text = eshList.Item(LIST_COL_NO.VALUE1, intRow).Text
                    Next
                    intRowIns = 0
                End If

                '上移動
            ElseIf sender.Equals(btnUp2) Then
                ' Swap with the row above: that row's data moves down into the active row, and the
                ' saved data goes into the row above.
                If eshList.ActivePosition.Row > 0 Then
                    eshList.Item(LIST_COL_NO.CODE, eshList.ActivePosition.Row).Value = eshList.Item(LIST_COL_NO.CODE, eshList.ActivePosition.Row - 1).Value
                    eshList.Item(LIST_COL_NO.VALUE1, eshList.ActivePosition.Row).Text = eshList.Item(LIST_COL_NO.VALUE1, eshList.ActivePosition.Row - 1).Text
                    intRowIns = eshList.ActivePosition.Row - 1
                End If

                '下移動
            ElseIf sender.Equals(btnDown1) Then
                ' Move to bottom: each row below the active one is copied up by one, and the saved
                ' data is placed in the last row, e.g. B active in A,B,C,D gives A,C,D,B.
                If eshList.ActivePosition.Row < eshList.MaxRows - 1 Then
                    For intRow = eshList.ActivePosition.Row + 1 To eshList.MaxRows - 1
                        eshList.Item(LIST_COL_NO.CODE, intRow - 1).Value = eshList.Item(LIST_COL_NO.CODE, intRow).Value
                        eshList.Item(LIST_COL_NO.VALUE1, intRow - 1).Text = eshList.Item(LIST_COL_NO.VALUE1, intRow).Text
                    Next
                    intRowIns = eshList.MaxRows - 1
                End If

                '下移動
            ElseIf sender.Equals(btnDown2) Then
                ' Swap with the row below, the mirror of the single-step move up.
                If eshList.ActivePosition.Row < eshList.MaxRows - 1 Then
                    eshList.Item(LIST_COL_NO.CODE, eshList.ActivePosition.Row).Value = eshList.Item(LIST_COL_NO.CODE, eshList.ActivePosition.Row + 1).Value
                    eshList.Item(LIST_COL_NO.VALUE1, eshList.ActivePosition.Row).Text = eshList.Item(LIST_COL_NO.VALUE1, eshList.ActivePosition.Row + 1).Text
                    intRowIns = eshList.ActivePosition.Row + 1
                End If

            End If

            ' -1 means the active row was already at the boundary for the chosen direction, so
            ' nothing is moved.
            If intRowIns > -1 Then
                eshList.Item(LIST_COL_NO.CODE, intRowIns).Value = strCode
                eshList.Item(LIST_COL_NO.VALUE1, intRowIns).Text = strValue1

                ' The selection follows the moved row, so repeated clicks keep moving the same
                ' data.
                eshList.ActivePosition = New Position(eshList.ActivePosition.Column, intRowIns)
            End If

            ' Row order matters because P_fncInsertUpdate writes each row's grid position into
            ' OUT_ORDER.
            F_UpdateFlg = True

        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub
#End Region

#Region "登録ボタンのクリックイベントを記述します"
    ''' <summary>
    ''' 登録処理
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click

        '変数
        Dim cntRow As Integer
        ' The checks run row by row and stop at the first failure, focusing the offending cell so
        ' the user can correct it.
        Dim cntCol As Integer
        Dim cntRowInner As Integer
        Dim strMsg As String

        Try
            Cursor = Cursors.WaitCursor

            eshList.ClearSortString()

            '処理ステータスの表示
            Call G_fncSetStatusLabel("")

            ' Redraw is switched back on before each message box, so the grid is visible while the
            ' user reads the problem.
            eshList.Redraw = False

            '必須 & 最大桁 CHECK
            For cntRow = 0 To eshList.MaxRows - 1

                ' A row with both code and name empty is treated as unused; P_fncInsertUpdate
                ' skips exactly the same rows.
                If eshList.Item(LIST_COL_NO.CODE, cntRow).Text = "" AndAlso _
                   eshList.Item(LIST_COL_NO.VALUE1, cntRow).Text = "" Then
                    Continue For
                End If

                For cntCol = 0 To eshList.MaxColumns - 1
                    ' Only visible columns get the required-field check, and the column header
                    ' text is passed in, presumably for the message.
                    If eshList.Columns(cntCol).Hidden = False Then
                        If G_fncSheetNeedCheck(eshList, eshList.Item(cntCol, cntRow), eshList.ColumnHeaders(cntCol, 0).Value) = False Then
                            eshList.ActivePosition = New Position(cntCol, cntRow)
                            Exit Sub
                        End If
                    End If
                Next

                ' The code's length as measured by UtilString.LenB must equal the code editor's
                ' MaxLength exactly. Example: with MaxLength 3, the code "12" fails, while
                ' LeaveCell would have padded it to "012" had it been typed in.
                If UtilString.LenB(eshList.Item(LIST_COL_NO.CODE, cntRow).Text) <> CType(eshList.Item(LIST_COL_NO.CODE, cntRow).Editor, TextEditor).MaxLength Then
                    '桁数に満たない場合
                    eshList.Redraw = True
                    Call G_fncMsgBox(eshList.ColumnHeaders(LIST_COL_NO.CODE, 0).Value & "が誤っています。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                    eshList.ActivePosition = New Position(LIST_COL_NO.CODE, cntRow)
                    eshList.Focus()

                    Exit Sub
                End If

                    ' Each code is compared only with the rows after it, so every pair of rows is
                    ' checked once.
                    For cntRowInner = cntRow + 1 To eshList.MaxRows - 1

                    '重複 CHECK
                    If eshList.Item(LIST_COL_NO.CODE, cntRow).Text = eshList.Item(LIST_COL_NO.CODE, cntRowInner).Text Then
                        eshList.Redraw = True
                        ' Row numbers are shown 1-based: indices 1 and 4 are reported as rows 2
                        ' and 5, and the later row of the pair gets the focus.
                        strMsg = eshList.ColumnHeaders(LIST_COL_NO.CODE, 0).Value & "が重複している為、" & _
                                 "登録できません。" & vbNewLine & _
                                 "（" & cntRow + 1 & "行目と" & cntRowInner + 1 & "行目）"
                        Call G_fncMsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
                        eshList.ActivePosition = New Position(LIST_COL_NO.CODE, cntRowInner)
                        eshList.Focus()

                        Exit Sub
                    End If

                Next cntRowInner
            Next

            eshList.Redraw = True
            Cursor = Cursors.Default
            ' All checks have passed; nothing is written unless the user confirms.
            If G_fncMsgBox("登録します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Application.Info.Title) = MsgBoxResult.Yes Then

                Cursor = Cursors.WaitCursor

                ' The delete and every insert share this transaction, so a failure on any row
                ' rolls back to the rows stored before the save.
                G_objDbClient.BeginTransaction()

                Try
                    Call P_fncInsertUpdate()
                    ' Reloading after the commit shows the stored order and resets F_UpdateFlg
                    ' through P_fncDisp.
                    G_objDbClient.Commit()

                    Call G_fncMsgBox("登録しました。", MsgBoxStyle.Information, My.Application.Info.Title)

                    '一覧displayセット
                    Call P_fncDisp()
                Catch ex As Exception
                    ' After the rollback the grid still holds the user's edits, so they can be
                    ' fixed and saved again.
                    G_objDbClient.Rollback()
                    Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
                End Try

            End If

        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region "閉じるボタンのクリックイベントを記述します"
    ''' <summary>
    ''' 閉じる押下時、画面を閉じる
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Try
            Me.Close()
        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub
#End Region

#Region "Public Function"
    ''' <summary>
    ''' 呼び出し画面のmainmenuに記述する画面呼出し関数です
    ''' </summary>
    ''' <param name="strKindCd"></param>
    ''' <param name="strKindNm"></param>
    ''' <param name="intCodeLength"></param>
    ''' <param name="intNameLength"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function F_fncShow(ByRef strKindCd As String, _
                              ByRef strKindNm As String, _
                              ByRef intCodeLength As Integer, _
                              ByRef intNameLength As Integer) As Boolean
        ' The kind code and name are kept in fields; P_fncDisp filters on the code, and
        ' P_fncInsertUpdate writes both into every inserted row.
        Dim shoCol() As Integer

        Try
            '画面名の表示
            Me.Text = strKindNm


            '区分コード
            P_strKindCd = strKindCd

            '区分名
            P_strKindNm = strKindNm

            '短縮キーの設定（Enter）
            shoCol = New Integer(0) {}
            ' With this shortcut, Enter moves to the next cell and wraps to the following row.
            shoCol(0) = KeyAction.NextCellWithWrap
            eshList.ShortCuts.Add(Keys.Return, shoCol)

            'シート内での直接貼り付けの許可
            eshList.AllowClipboard = True

            'sheet基本色設定
            eshList.MaxColumns = 2

            eshList.Font = New System.Drawing.Font("ＭＳ ゴシック", 9)  'フォントサイズの設定
            eshList.ForeColor = System.Drawing.Color.Black  '文字色：黒
            eshList.DisabledForeColor = System.Drawing.Color.Black  '文字色：黒（使用不可）

            eshList.AutoSort = True '自動ソート
            eshList.HighlightEditText = True '強調表示

            eshList.RowHeaders.Visible = False '行ヘッダの非表示
            ' Set as the numeric 1, marked in the comment as standing for True.
            eshList.ColumnHeaders.AllowResize = 1 'True 列ヘッダがサイズ変更可 を設定

            eshList.RowHeaders.HighLight = True '行ヘッダ強調表示
            eshList.RowHeaders.Font = New System.Drawing.Font("ＭＳ ゴシック", 9)  'フォントサイズの設定

            'シートの罫線
            eshList.SetBorder(New Range("*:*"), New BorderLine(G_stcUserInfo.objSheetLineColor, BorderLineStyle.Thin), Borders.All)

            '列の入力設定
            Call G_fncSetTextEditor(eshList, LIST_COL_NO.CODE, intCodeLength, ImeMode.Disable, True)
            ' The code column's editor set up here supplies the MaxLength that LeaveCell padding
            ' and the register length check later read; the code column has IME disabled, while
            ' the name column opens in Hiragana mode.
            Call G_fncSetTextEditor(eshList, LIST_COL_NO.VALUE1, intNameLength, ImeMode.Hiragana, False)

            '必須項目の背景色の設定（白）
            eshList.Columns(LIST_COL_NO.CODE).BackColor = G_stcUserInfo.objSheetNeedColor
            ' Both columns get the colour that marks required fields.
            eshList.Columns(LIST_COL_NO.VALUE1).BackColor = G_stcUserInfo.objSheetNeedColor

            'フォームの表示
            Me.ShowDialog()

        Catch ex As Exception
            ' Setup errors are passed to the caller instead of being shown here.
            Throw '呼び出し元へスロー
        End Try

    End Function
#End Region

#Region "Private Function"
    ''' <summary>
    ''' 一覧データー表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Function P_fncDisp() As Boolean
        Dim cls_StringBuilder As StringBuilder

        Try
            Cursor = Cursors.WaitCursor

            eshList.Redraw = False
            ' Clearing the row count and data source removes rows from the previous load before
            ' the new result is filled in.
            eshList.MaxRows = 0
            eshList.DataSource = Nothing

            '一覧表示
            cls_StringBuilder = New StringBuilder

            '共通項目
            'From~Where句
            cls_StringBuilder.Append(" SELECT BMT015.CODE, BMT015.VALUE1 ")

            cls_StringBuilder.Append(" FROM   BMT015 ")

            ' The kind code goes into the SQL text through UtilString.ToSql rather than as a
            ' parameter.
            cls_StringBuilder.Append(" WHERE  BMT015.KIND_CD = " & UtilString.ToSql(P_strKindCd))

            ' OUT_ORDER is saved from grid position, so this order shows rows as they were
            ' arranged at the last save, with CODE breaking ties.
            cls_StringBuilder.Append(" ORDER BY BMT015.OUT_ORDER, BMT015.CODE ")

            G_fncSqlToSheet(cls_StringBuilder.ToString, eshList, False, -1, -1)

            ' An empty result still gets one blank row, so the user has a row to type into and the
            ' Down key can add more.
            If eshList.MaxRows = 0 Then
                eshList.MaxRows = 1
            End If

            ' Reset after filling, so changes flagged while rows were loaded are not taken as user
            ' edits.
            F_UpdateFlg = False

            Exit Function

        Catch ex As Exception
            Throw
        Finally
            ' Redraw and the cursor are restored even when the query throws to the caller.
            eshList.Redraw = True
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' 登録・更新処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function P_fncInsertUpdate() As Boolean
        Dim cls_StringBuilder As StringBuilder
        Dim int As Integer

        Try

            ' Stays False unless every statement completes; any exception is rethrown so
            ' btnReg_Click rolls back.
            P_fncInsertUpdate = False

            'BMT015テーブルの削除/新規登録処理
            G_objDbClient.ExecuteNonQuery(" DELETE FROM BMT015 WHERE KIND_CD = " & UtilString.ToSql(P_strKindCd))

            ' Every row of the kind was deleted just before this, so rows removed from the grid
            ' disappear from the table and only the non-blank rows shown now are stored.
            For int = 0 To eshList.MaxRows - 1
                If eshList.Item(LIST_COL_NO.CODE, int).Text = "" AndAlso _
                   eshList.Item(LIST_COL_NO.VALUE1, int).Text = "" Then
                    Continue For
                End If

                cls_StringBuilder = New StringBuilder
                cls_StringBuilder.Append(" INSERT INTO" & vbTab & "BMT015 ")
                cls_StringBuilder.Append(" ( ")
                cls_StringBuilder.Append("     [KIND_CD] ")
                cls_StringBuilder.Append("    ,[CODE] ")
                cls_StringBuilder.Append("    ,[DEL_FLG] ")
                cls_StringBuilder.Append("    ,[DEL_DT] ")
                cls_StringBuilder.Append("    ,[UPDT_DT] ")
                cls_StringBuilder.Append("    ,[UPDT_USER] ")
                cls_StringBuilder.Append("    ,[ISRT_DT] ")
                cls_StringBuilder.Append("    ,[ISRT_USER] ")
                cls_StringBuilder.Append("    ,[KIND_NM] ")
                cls_StringBuilder.Append("    ,[VALUE1] ")
                cls_StringBuilder.Append("    ,[VALUE2] ")
                cls_StringBuilder.Append("    ,[VALUE3] ")
                cls_StringBuilder.Append("    ,[VALUE4] ")
                cls_StringBuilder.Append("    ,[VALUE5] ")
                cls_StringBuilder.Append("    ,[VALUE6] ")
                cls_StringBuilder.Append("    ,[VALUE7] ")
                cls_StringBuilder.Append("    ,[VALUE8] ")
                cls_StringBuilder.Append("    ,[VALUE9] ")
                cls_StringBuilder.Append("    ,[VALUE10] ")
                cls_StringBuilder.Append("    ,[DEL_IMPOS_ID] ")
                cls_StringBuilder.Append("    ,[OUT_ORDER] ")
                cls_StringBuilder.Append("    ,[MEMO] ")
                cls_StringBuilder.Append(" ) ")
                cls_StringBuilder.Append(" VALUES ")
                cls_StringBuilder.Append(" ( ")
                ' Only the kind, code, kind name and name come from the form; deletion fields,
                ' VALUE2 to VALUE10 and MEMO are written as fixed 0 or NULL.
                cls_StringBuilder.Append("     " & UtilString.ToSql(P_strKindCd))
                cls_StringBuilder.Append("    ," & UtilString.ToSql(eshList.Item(LIST_COL_NO.CODE, int).Text))
                cls_StringBuilder.Append("    ,0 ")
                cls_StringBuilder.Append("    ,NULL ")
                ' The update and insert timestamps both use the database's NOW(), because every
                ' save is a fresh insert.
                cls_StringBuilder.Append("    ,NOW() ")
                cls_StringBuilder.Append("    ," & UtilString.ToSql(G_stcUserInfo.strUserCd))
                cls_StringBuilder.Append("    ,NOW() ")
                cls_StringBuilder.Append("    ," & UtilString.ToSql(G_stcUserInfo.strUserCd))
                cls_StringBuilder.Append("    ," & UtilString.ToSql(P_strKindNm))
                cls_StringBuilder.Append("    ," & UtilString.ToSql(eshList.Item(LIST_COL_NO.VALUE1, int).Text))
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append("    ,0 ")
                ' OUT_ORDER is the grid index plus 1, so a row's position is stored directly.
                ' Example: with a blank second row, the first and third rows get 1 and 3, leaving
                ' a gap where the skipped row was.
                cls_StringBuilder.Append("    ," & UtilNumber.ToInt(int + 1))
                cls_StringBuilder.Append("    ,NULL ")
                cls_StringBuilder.Append(" ) ")

                ' Each insert runs inside the transaction opened by btnReg_Click, which commits or
                ' rolls back.
                G_objDbClient.ExecuteNonQuery(cls_StringBuilder.ToString)

            Next

            P_fncInsertUpdate = True

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

End Class
