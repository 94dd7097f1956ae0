' Shows the industry category master table BMT044 in the eshList grid and lets the user either
' pick codes from it or edit the whole table. The form works in two modes set by P_fncClear: in
' reference mode the grid is read-only, a check column marks chosen rows and OK hands the checked
' codes back to the caller of F_fncShow; in insert mode the grid is editable and Register replaces
' the table's contents. P_fncDisp reloads the grid in both modes and clears the change flag
' F_UpdateFlg, which the cell events set and the Display, Back, Edit and closing paths check
' before throwing edits away. P_blnEdit stays False while P_fncDisp fills the grid, so loading
' data does not count as an edit.
Option Explicit On

Imports TORVAVIK.Common.Utility.UtilString
Imports TORVAVIK.Common.Utility.UtilDataType
Imports GrapeCity.Win.ElTabelle.Editors
Imports GrapeCity.Win.ElTabelle
Imports TORVAVIK.Win.Controls
Imports System.Text
Imports BraleVio.modBaseVariable
Imports BraleVio.modBaseFunction
Imports BraleVio.modBaseConstant

Public Class frmMST044
    Inherits frmBaseMaster
#Region "定数定義"

    '----------------------------
    '列挙体宣言
    '----------------------------
    '一覧列定義
    Private Enum LIST_COL_NO As Integer
        ''' <summary>
        ''' Column indices of eshList; their order matches the column order of the SELECT in
        ''' P_fncDisp, so loaded data lands in these columns.
        ''' </summary>
        CHECK_COL = 0           'チェック
        INDUSTRY_CD             '業種区分コード
        INDUSTRY_NM             '業種区分名
        MEMO                    '備考
    End Enum
#End Region

#Region "変数宣言"
    ''' <summary>
    ''' Industry codes passed in through F_fncShow, used to pre-check rows in reference mode, and
    ''' replaced with the checked codes when OK is pressed; Nothing means no code.
    ''' </summary>
    Private P_strIndustryCd() As String
#End Region

#Region "フォームのイベント"
    Private Sub frmMST044_Load(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Redraw is off while the grid is built and turned back on in Finally, so it is
            ' restored even when setup fails.
            eshList.Redraw = False

            ' Row headers are only visible in insert mode, so duplicating a row by double-clicking
            ' its header is only possible while editing.
            AddHandler eshList.RowHeaders.HeaderDoubleClick, AddressOf eshListRowHeaders_HeadersClick       '行ヘッダーダブルクリック
            Call P_fncSheetFormat()                                                             'シートのフォーマット
            Call P_fncClear(MASTER_MODE.REFERENCE, True)                                        '初期化
            ' An empty table leaves zero rows after the first load, so the form goes straight to
            ' insert mode; P_fncClear is called without redisplay here, which is why the 50 blank
            ' input rows are set by hand on the next line.
            If eshList.MaxRows = 0 Then
                Call P_fncClear(MASTER_MODE.INSERT, False)                                      '初期化（新規モード）
                eshList.MaxRows = 50
            End If

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
        End Try

    End Sub

    ''' <summary>
    ''' Releases the form's resources once it has closed.
    ''' </summary>
    Private Sub frmMST004_FormClosed(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Me.Dispose()

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    Private Sub frmMST004_FormClosing(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any close, including Close button and OK, comes through here; OK clears F_UpdateFlg
        ' first so that no prompt appears, while unsaved edits ask first and answering No cancels
        ' the close.
        Try
            ' 更新フラグがTrue（更新されていた）場合
            If F_UpdateFlg = True Then
                ' 保存されていないメッセージ
                If G_fncMsgBox("保存されていません。よろしいですか？", _
                               MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    ' 閉じる処理を中止
                    e.Cancel = True
                End If
            End If

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub
    '------------------------------------------------------------------------------
    '機能：eshListヘッダー部ダブルクリック
    '引数：sender ： クリックされたオブジェット
    '　　：e　    ： イベント
    '戻値：void
    '備考：
    '------------------------------------------------------------------------------
    Private Sub eshListRowHeaders_HeadersClick(ByVal sender As Object, ByVal e As ClickEventArgs)
        Dim intRow As Integer


        ' Target row for the duplicate is the one just below the header that was clicked:
        ' double-clicking row 2 inserts a new row 3 and copies row 2 into it.
        intRow = e.Row + 1

        Try
            ' A negative row means no data row was hit, so nothing is inserted or copied.
            If e.Row < 0 Then Exit Try
            eshList.Redraw = False
            ' 行追加
            eshList.InsertRow(intRow, False)

            ' 行コピー
            eshList.Copy(New Range(0, e.Row, eshList.MaxColumns - 1, e.Row), _
                        New Position(0, intRow), DataTransferMode.Row)

            ' A duplicated row is an unsaved change, so leaving the form or reloading will ask for
            ' confirmation.
            F_UpdateFlg = True

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
        End Try

    End Sub

    '--------------------------------------------------------------------
    '機能：Downキーで最終行の場合、行を追加する
    '引数：Sender  Eevnt
    '戻り値：なし
    '--------------------------------------------------------------------
    Private Sub eshList_KeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) Handles eshList.KeyDown
        Try
            ' Down on the last row of an editable grid adds one row: with 50 rows and the cursor
            ' on row 49, MaxRows becomes 51. The check only applies when no cell is being edited,
            ' so the key still ends an edit normally.
            If e.KeyCode = Keys.Down AndAlso eshList.EditType = EDIT_TYPE.DIRECT_INPUT Then
                If eshList.EditState = False Then
                    If eshList.ActivePosition.Row = eshList.MaxRows - 1 Then
                        eshList.Redraw = False
                        eshList.MaxRows += 1
                        'データ変更フラグ 変更あり
                        F_UpdateFlg = True
                    End If
                End If
            End If
        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
        End Try

    End Sub

    '--------------------------------------------------------------------
    '機能：Cell左クリック処理
    '引数：  Sender 　Event
    '戻り値：なし
    '--------------------------------------------------------------------
    Private Sub eshList_CellClick(ByVal sender As Object, _
                                  ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs) Handles eshList.CellClick
        Try
            ' The check column is only used for picking in reference mode, so clicks in insert
            ' mode change nothing. A check value of 1 becomes 0 and any other value, including the
            ' NULL loaded from the query, becomes 1.
            If P_bytMode = MASTER_MODE.INSERT Then
                Exit Try
            End If
            Cursor = Cursors.WaitCursor


            'ＩＤ－6
            eshList.Item(LIST_COL_NO.CHECK_COL, e.Row).Value = IIf(eshList.Item(LIST_COL_NO.CHECK_COL, e.Row).Value = 1, 0, 1)

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub eshList_EnteredCell(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles eshList.EnteredCell
        Try
            ' Snapshot of the cell's text and value joined together; eshList_LeaveCell compares
            ' against it to decide whether the cell really changed.
            P_strNoTmp = eshList.ActiveCell.Text & eshList.ActiveCell.Value

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    '----------------------------------------------------------------------
    '機能：LeaveCell処理
    '引数：Sender 　　Event
    '戻り値：なし
    '----------------------------------------------------------------------
    Private Sub eshList_LeaveCell(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.LeaveCellEventArgs) Handles eshList.LeaveCell
        Dim intCol As Integer
        Dim intRow As Integer
        Try
            ' Only a cell whose text or value differs from the snapshot taken on entry is written
            ' back and marks the form as changed.
            If P_strNoTmp <> eshList.ActiveCell.Text & eshList.ActiveCell.Value Then
                '列・行保持
                intCol = eshList.ActivePosition.Column
                intRow = eshList.ActivePosition.Row

                Cursor = Cursors.WaitCursor
                '入力値設定
                eshList.Item(intCol, intRow).Value = eshList.ActiveCell.Value
                '' 業種区分コード
                If intCol = LIST_COL_NO.INDUSTRY_CD Then
                    If eshList.ActiveCell.Text <> "" Then
                        ' Codes are left-padded with zeros up to the editor's maximum length,
                        ' which P_fncSheetFormat sets to 3: typing 7 leaves 007 in the cell. An
                        ' empty code is left blank so the row still counts as unused.
                        eshList.ActiveCell.Text = eshList.ActiveCell.Text.PadLeft(CType(eshList.ActiveCell.Editor, TextEditor).MaxLength, "0"c)
                        eshList.Item(intCol, intRow).Text = eshList.ActiveCell.Text
                    End If
                End If
                F_UpdateFlg = True
            End If
        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub eshList_ValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) _
                                Handles eshList.ValueChanged
        Try
            ' P_fncDisp turns P_blnEdit off while it fills the grid, so changes made by loading do
            ' not set the change flag.
            If P_blnEdit = False Then Exit Try
            ' データ変更フラグ  変更あり
            F_UpdateFlg = True

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
        End Try
    End Sub
    '------------------------------------------------------------------------------
    '機能：編集ボタン押下時の処理
    '引数：sender ： クリックされたオブジェット
    '　　：e　    ： イベント
    '戻値：void
    '備考：
    '------------------------------------------------------------------------------
    Private Sub btnEdit_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles btnEdit.Click

        Try
            ' 更新フラグがTrue（更新されていた）場合
            If F_UpdateFlg = True Then
                ' 保存されていないメッセージ
                If G_fncMsgBox("保存されていません。よろしいですか？", _
                               MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    ' 処理終了
                    Exit Try
                End If
            End If

            ' Confirmed or with nothing unsaved, the form switches to insert mode and reloads the
            ' table so the edit starts from the stored data.
            Call P_fncClear(MASTER_MODE.INSERT, True)          ' 初期化（新規モード）

        Catch objException As Exception
            MsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                    MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    '------------------------------------------------------------------------------
    '機能：Excel出力ボタン押下時の処理
    '引数：sender ： クリックされたオブジェット
    '　　：e　    ： イベント
    '戻値：void
    '備考：
    '------------------------------------------------------------------------------
    Private Sub btnExcelOutput_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles btnExcelOutput.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Writes the grid as currently shown to an Excel file named by
            ' P_fncGetMasterExcelName.
            G_fncExcelOutput(eshList, P_fncGetMasterExcelName())

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    '------------------------------------------------------------------------------
    '機能：再表示ボタン押下時の処理
    '引数：sender ： クリックされたオブジェット
    '　　：e　    ： イベント
    '戻値：void
    '備考：
    '------------------------------------------------------------------------------
    Private Sub btnDisplay_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnDisplay.Click
        Try

            ' 更新フラグがTrue（更新されていた）場合
            If F_UpdateFlg = True Then
                ' 保存されていないメッセージ
                If G_fncMsgBox("保存されていません。よろしいですか？", _
                               MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    ' 処理終了
                    Exit Try
                End If
            End If

            ' 再表示実行
            Cursor = Cursors.WaitCursor
            eshList.Redraw = False
            ' Reloading replaces whatever is in the grid, which is why unsaved edits need
            ' confirmation first; P_fncDisp also clears the change flag.
            Call P_fncDisp()                                                 ' データ表示

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
            Cursor = Cursors.Default
        End Try

    End Sub

    '------------------------------------------------------------------------------
    '機能：登録ボタン押下時の処理
    '引数：sender ： クリックされたオブジェット
    '　　：e　    ： イベント
    '戻値：void
    '備考：
    '------------------------------------------------------------------------------
    Private Sub btnReg_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnReg.Click
        Try
            Cursor = Cursors.WaitCursor

            'ソート解除
            eshList.ClearSortString()

            ''----------------------------
            ''１．必須入力チェック
            ''----------------------------
            '' ステータスバーへのメッセージを未設定にする
            Call G_fncSetStatusLabel("")
            ' Checks run over every row before anything is written; the first failure moves the
            ' cursor to the offending cell and leaves the handler without asking to register.
            eshList.Redraw = False

            Dim i As Integer

            ' A row counts as entered when its code or its name is non-blank; fully blank rows are
            ' skipped here and in P_fncInsertSql alike.
            For i = 0 To eshList.MaxRows - 1
                ' 入力行
                If eshList.Item(LIST_COL_NO.INDUSTRY_CD, i).Text <> "" OrElse _
                   eshList.Item(LIST_COL_NO.INDUSTRY_NM, i).Text <> "" Then
                    ' 列数分の必須入力チェック
                    For j As Integer = 0 To eshList.MaxColumns - 1
                        ' Hidden columns are not checked; in insert mode this skips the check
                        ' column that P_fncClear hides.
                        If eshList.Columns(j).Hidden Then
                            Continue For
                        End If
                        ' 必須
                        If Not G_fncSheetNeedCheck(eshList, eshList.Item(j, i), eshList.ColumnHeaders(j, 0).Value) Then
                            ' Each visible column of an entered row goes through
                            ' G_fncSheetNeedCheck; when it fails, the cursor moves to that cell
                            ' and nothing is saved.
                            eshList.ActivePosition = New Position(j, i)
                            Exit Try
                        End If
                    Next j

                    ' Codes must measure exactly 3 by LenB, the same width the code editor allows.
                    ' Column header 1 in the message is the industry code column.
                    If LenB(eshList.Item(LIST_COL_NO.INDUSTRY_CD, i).Text) <> 3 Then
                        eshList.Redraw = True
                        Call G_fncMsgBox(eshList.ColumnHeaders(1, 0).Value & "が誤っています。", vbExclamation, My.Application.Info.Title)
                        eshList.ActivePosition = New Position(LIST_COL_NO.INDUSTRY_CD, i)
                        eshList.Focus()
                        Exit Try
                    End If

                    ' Each entered row's code is compared with every later row's code. Since the
                    ' code has just passed the length check it is not blank, so blank later rows
                    ' never match. Codes 001 in rows 1 and 4 report both row numbers and move the
                    ' cursor to row 4.
                    For j As Integer = i + 1 To eshList.MaxRows - 1
                        ' 重複チェック
                        If eshList.Item(LIST_COL_NO.INDUSTRY_CD, i).Text = eshList.Item(LIST_COL_NO.INDUSTRY_CD, j).Text Then
                            eshList.Redraw = True
                            Call G_fncMsgBox(eshList.ColumnHeaders(1, 0).Value & "が重複している為、登録できません。" & vbNewLine & _
                                             "（" & (i + 1) & "行目と" & (j + 1) & "行目）", _
                                             vbExclamation, My.Application.Info.Title)

                            eshList.ActivePosition = New Position(LIST_COL_NO.INDUSTRY_CD, j)
                            eshList.Focus()
                            Exit Try
                        End If

                    Next
                End If

            Next

            ' Redraw and cursor are restored before the confirmation dialog so the grid is visible
            ' while the user decides.
            eshList.Redraw = True
            Cursor = Cursors.Default

            '' ------------------
            '' 登録確認メッセージ
            '' ------------------
            If G_fncMsgBox("登録します。よろしいですか？", _
                           vbYesNo + vbQuestion, My.Application.Info.Title) = MsgBoxResult.Yes Then

                Cursor = Cursors.WaitCursor

                ''---------------------
                ''２．データ登録
                ''---------------------
                G_objDbClient.BeginTransaction()
                ' Delete, inserts and commit run under one transaction; if any of them throws, the
                ' inner handler rolls back and the table keeps its earlier contents.
                Try
                    eshList.Redraw = False
                    ' 更新データ登録
                    Call P_fncInsertSql()
                    eshList.Redraw = True
                    G_objDbClient.Commit()

                    G_fncMsgBox("登録しました。", vbOKOnly + vbInformation, My.Application.Info.Title)
                    eshList.Redraw = False

                    ' Reloading after commit shows the rows as stored, sorted by code, and clears
                    ' the change flag.
                    Call P_fncDisp()                                            '再表示

                Catch objException As Exception
                    G_objDbClient.Rollback()
                    Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                                     MsgBoxStyle.Critical, My.Application.Info.Title)
                End Try

            End If

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
            Cursor = Cursors.Default
        End Try
    End Sub


    '------------------------------------------------------------------------------
    '機能：ＯＫボタン押下時の処理
    '引数：sender ： クリックされたオブジェット
    '　　：e　    ： イベント
    '戻値：void
    '備考：
    '------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Rebuilds P_strIndustryCd from the check column; when no row is checked it stays
            ' Nothing and the form remains open.
            Call P_fncSetIndustryCd()
            If P_strIndustryCd Is Nothing Then
                G_fncMsgBox(Me.eshList.ColumnHeaders(LIST_COL_NO.INDUSTRY_CD, 0).Value & "を選択してください。", vbExclamation, My.Application.Info.Title)
                Exit Sub
            End If

            ' P_blnReturn is what F_fncShow returns. The change flag is cleared so FormClosing
            ' does not ask to confirm the close.
            P_blnReturn = True
            F_UpdateFlg = False
            Me.Close()
        Catch objException As Exception
            MsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                    MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub
    '------------------------------------------------------------------------------
    '機能：戻るボタン押下時の処理
    '引数：sender ： クリックされたオブジェット
    '　　：e　    ： イベント
    '戻値：void
    '備考：
    '------------------------------------------------------------------------------
    Private Sub btnBack_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnBack.Click
        Try

            ' 更新フラグがTrue（更新されていた）場合
            If F_UpdateFlg = True Then
                ' 保存されていないメッセージ
                If G_fncMsgBox("保存されていません。よろしいですか？", _
                               MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) <> MsgBoxResult.Yes Then
                    ' 処理終了
                    Exit Try
                End If
            End If

            ' Leaving edit mode goes back to reference mode and reloads from the database, so any
            ' unsaved edits in the grid are dropped.
            Call P_fncClear(MASTER_MODE.REFERENCE, True)          ' 初期化（参照モード）

        Catch objException As Exception
            MsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                    MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub
    '------------------------------------------------------------------------------
    '機能：閉じるボタン押下時の処理
    '引数：sender ： クリックされたオブジェット
    '　　：e　    ： イベント
    '戻値：void
    '備考：
    '------------------------------------------------------------------------------
    Private Sub btnClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Closing goes through frmMST004_FormClosing, which asks first when there are unsaved
            ' edits.
            Me.Close()

        Catch objException As Exception
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbNewLine & "内容：" & objException.Message, _
                             MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the form modally with the given codes pre-checked and returns True only when OK was
    ''' pressed. On return strIndustryCd holds the codes checked at OK; after any other close it is
    ''' still the array passed in, unless an OK attempt with nothing checked has already set it to
    ''' Nothing.
    ''' </summary>
    Friend Function F_fncShow(ByRef strIndustryCd() As String) As Boolean


        Try
            P_blnReturn = False
            ' Reset P_blnReturn first, so closing by any route other than OK returns False.
            P_strIndustryCd = strIndustryCd
            Me.ShowDialog()

        Catch objException As Exception
            Throw
        Finally
            ' Runs in Finally, so the caller's array and the return value are written back even
            ' when showing the form throws.
            strIndustryCd = P_strIndustryCd
            F_fncShow = P_blnReturn
        End Try

    End Function

#End Region


    Private Function P_fncSheetFormat() As Boolean
        Try
            '' 一覧にCtrl + Enterを追加
            Dim shortCut() As Integer = New Integer() {KeyAction.NextCellWithWrap}        ' コピーした時になぜか先頭が削られているので、Dummyで１件追加
            ' Enter moves to the next cell and wraps to the next row at the end of a row.
            eshList.ShortCuts.Add(Keys.Return, shortCut)
            eshList.AllowClipboard = True

            '' 列数
            eshList.MaxColumns = 4
            ' 行数
            eshList.MaxRows = 50
            'フォント
            eshList.Font = New Font("ＭＳ ゴシック", 9)                                  '文字サイズ
            eshList.ForeColor = Color.Black                                       '文字色
            eshList.DisabledForeColor = Color.Black                               '文字色（Disabled）    
            eshList.AutoSort = True                                               '自動ソート有り
            eshList.HighlightEditText = True                                      'テキストユニット選択状態

            eshList.RowHeaders.Visible = True                                     'ヘッダー　表示/非表示
            eshList.ColumnHeaders.AllowResize = True                              '列幅サイズ可変（ヘッダー）

            eshList.RowHeaders.HighLight = True
            eshList.RowHeaders.Font = New Font("ＭＳ ゴシック", 9)                                  '文字サイズ
            ' Four columns of 50 rows each; the last column is stretched to fill the rest of the
            ' grid width.
            eshList.AutoExtendLastColumn = True                 '左詰め表示用最終列自動拡張

            '' -- 見出し
            eshList.ColumnHeaders(LIST_COL_NO.CHECK_COL, 0).Value = ""
            eshList.ColumnHeaders(LIST_COL_NO.INDUSTRY_CD, 0).Value = "業種区分コード"
            eshList.ColumnHeaders(LIST_COL_NO.INDUSTRY_NM, 0).Value = "業種区分名"
            eshList.ColumnHeaders(LIST_COL_NO.MEMO, 0).Value = "備考"

            '' -- 列幅
            eshList.Columns(LIST_COL_NO.CHECK_COL).Width = 25
            eshList.Columns(LIST_COL_NO.INDUSTRY_CD).Width = 100
            eshList.Columns(LIST_COL_NO.INDUSTRY_NM).Width = 200
            eshList.Columns(LIST_COL_NO.MEMO).Width = 100

            ' 業種区分コード
            Call G_fncSetTextEditor(eshList, LIST_COL_NO.INDUSTRY_CD, 3, _
                                        ImeMode.Disable, True)
            ' 業種区分名
            Call G_fncSetTextEditor(eshList, LIST_COL_NO.INDUSTRY_NM, 60, _
                                        ImeMode.Hiragana, False)

            ' Code accepts 3 characters with IME disabled; name and memo accept 60 and 100
            ' characters with Hiragana input.
            Call G_fncSetTextEditor(eshList, LIST_COL_NO.MEMO, 100, _
                                        ImeMode.Hiragana, False)

            'チェックボックスエディタ定義
            Using checkBoxEditor As New GrapeCity.Win.ElTabelle.Editors.CheckBoxEditor()
                '' -- チェック列
                eshList.Columns(LIST_COL_NO.CHECK_COL).Editor = checkBoxEditor
            End Using
            '罫線の設定
            eshList.SetBorder(New Range("*:*"), New BorderLine(G_stcUserInfo.objSheetLineColor, BorderLineStyle.Thin), Borders.All)

        Catch objException As Exception
            Throw
        End Try
    End Function

    '--------------------------------------------------------------------
    '機能：データを削除し、初期値に戻す
    '引数：bytMode - 設定するメニューのモード
    '　　：blnDisp - 一覧にデータが表示されているか（True：表示されている、
    '　　　　　　　　　　　　　　　　　　　　　　　False：クリアされていた）
    '戻り値：True  - 成功、False - 失敗
    '--------------------------------------------------------------------
    Private Function P_fncClear(ByVal bytMode As MASTER_MODE, _
                                ByVal blnDisp As Boolean) As Boolean

        Try
            ' The mode is stored before anything else because eshList_CellClick, P_fncDisp and the
            ' button states below all read P_bytMode.
            P_bytMode = bytMode

            Call G_fncClearControl(Me)

            ' Insert mode: the grid accepts direct cell input, row headers are shown for row
            ' duplication, the check column is hidden, and the two required columns get the
            ' required-field background.
            If bytMode = MASTER_MODE.INSERT Then
                eshList.EditType = EDIT_TYPE.DIRECT_INPUT
                eshList.ViewMode = ViewMode.Edit
                eshList.SelectionType = SelectionType.Cell

                eshList.RowHeaders.Visible = True
                eshList.Columns(LIST_COL_NO.CHECK_COL).Hidden = True

                ' 必須項目背景色
                eshList.Columns(LIST_COL_NO.INDUSTRY_CD).BackColor = G_stcUserInfo.objSheetNeedColor     '背景色
                eshList.Columns(LIST_COL_NO.INDUSTRY_NM).BackColor = G_stcUserInfo.objSheetNeedColor     '背景色

            Else

                ' Reference mode: the grid is read-only, clicks select whole rows, row headers are
                ' hidden, the check column is shown and the required-field colours are removed.
                eshList.EditType = EDIT_TYPE.READ_ONLY
                eshList.ViewMode = ViewMode.Browse
                eshList.SelectionType = SelectionType.Band
                eshList.RowHeaders.Visible = False

                eshList.Columns(LIST_COL_NO.CHECK_COL).Hidden = False

                ' 必須項目背景色
                eshList.Columns(LIST_COL_NO.INDUSTRY_CD).BackColor = SystemColors.Window     '背景色
                eshList.Columns(LIST_COL_NO.INDUSTRY_NM).BackColor = SystemColors.Window     '背景色
            End If

            ' Edit and OK are visible only in reference mode; Excel output, Display, Register and
            ' Back only in insert mode; Close is always visible.
            btnEdit.Visible = (P_bytMode = MASTER_MODE.REFERENCE)
            btnExcelOutput.Visible = (P_bytMode = MASTER_MODE.INSERT)
            btnDisplay.Visible = (P_bytMode = MASTER_MODE.INSERT)
            btnReg.Visible = (P_bytMode = MASTER_MODE.INSERT)

            btnOK.Visible = (P_bytMode = MASTER_MODE.REFERENCE)
            btnBack.Visible = (P_bytMode = MASTER_MODE.INSERT)
            btnClose.Visible = True

            ' Load passes False when it switches to insert mode after finding the table empty, so
            ' no second query runs there.
            If blnDisp = True Then
                ' 一覧表示
                Call P_fncDisp()
            End If

            ' 変更フラグ　初期化
            P_blnChangeFlg = False


        Catch objException As Exception
            Throw
        End Try

    End Function

    '--------------------------------------------------------------------
    '機能：eshListにデータを表示する
    '引数：なし
    '戻り値：True  - 成功、False - 失敗
    '--------------------------------------------------------------------
    Private Function P_fncDisp() As Boolean
        Dim strSQL As New StringBuilder
        Dim intRow As Integer


        Try

            strSQL = New StringBuilder
            ' While P_blnEdit is False, eshList_ValueChanged ignores changes, so filling the grid
            ' does not count as an edit.
            P_blnEdit = False

            ' -----------------------------
            ' SQL作成
            ' -----------------------------
            '' SELECT
            strSQL = New StringBuilder
            strSQL.Append(vbNewLine).Append("SELECT")
            ' NULL AS CHECK_COL fills column 0, so the selected columns match the LIST_COL_NO
            ' order.
            strSQL.Append(vbNewLine).Append("     NULL     AS CHECK_COL ")
            strSQL.Append(vbNewLine).Append("    ,BMT044.INDUSTRY_CD")
            strSQL.Append(vbNewLine).Append("    ,BMT044.INDUSTRY_NM")
            strSQL.Append(vbNewLine).Append("    ,BMT044.MEMO")
            '' FROM
            strSQL.Append(vbNewLine).Append("FROM BMT044 ")
            strSQL.Append(vbNewLine).Append("ORDER BY BMT044.INDUSTRY_CD")

            ' The grid is emptied before loading, so the row count afterwards equals the number of
            ' rows in BMT044.
            eshList.MaxRows = 0
            eshList.DataSource = Nothing
            Call G_fncSqlToSheet(strSQL.ToString, eshList, P_bytMode = MASTER_MODE.REFERENCE, -1, -1)

            '値表示
            If eshList.MaxRows > 0 Then eshList.Item(LIST_COL_NO.CHECK_COL, 0).Value = 0
            ' In reference mode, each row whose code is in P_strIndustryCd is checked: passing
            ' codes 002 and 005 checks those two rows and leaves the others unchecked. Codes with
            ' no matching row are ignored.
            If P_bytMode = MASTER_MODE.REFERENCE AndAlso P_strIndustryCd IsNot Nothing Then

                For intRow = 0 To eshList.MaxRows - 1

                    For j As Integer = 0 To P_strIndustryCd.Length - 1
                        If eshList.Item(LIST_COL_NO.INDUSTRY_CD, intRow).Text = P_strIndustryCd(j) Then
                            eshList.Item(LIST_COL_NO.CHECK_COL, intRow).Value = 1
                            Exit For
                        End If
                    Next j

                Next

            End If

            ' Insert mode always offers at least 50 rows for input; tables with more rows keep all
            ' of them.
            If P_bytMode = MASTER_MODE.INSERT Then
                If eshList.MaxRows < 50 Then
                    eshList.MaxRows = 50
                End If
            End If

            ' Moving to the first cell and taking a snapshot means the first LeaveCell compares
            ' against that cell's loaded content.
            If eshList.MaxRows > 0 AndAlso _
                eshList.MaxColumns > 0 Then
                eshList.ActivePosition = New Position(0, 0)
                P_strNoTmp = eshList.ActiveCell.Text & eshList.ActiveCell.Value
            End If

            ''更新フラグの初期化
            F_UpdateFlg = False
            '値変更可能としておく
            P_blnEdit = True

        Catch objException As Exception
            Throw
        End Try

    End Function

    Private Function P_fncSetIndustryCd() As Boolean
        Try
            ' Array is rebuilt from scratch, so codes passed in through F_fncShow but no longer
            ' checked are dropped.
            P_fncSetIndustryCd = False
            Dim i As Integer = 0
            '' 存在しない場合、nothing
            P_strIndustryCd = Nothing

            ' Rows are read top to bottom, so the codes come out in grid order: rows 1 and 4
            ' checked give a two-element array holding row 1's code and then row 4's.
            For row As Integer = 0 To eshList.MaxRows - 1
                If eshList.Item(LIST_COL_NO.CHECK_COL, row).Value = 1 Then
                    ' ReDim Preserve grows the array by one element for each checked row while
                    ' keeping the codes already collected.
                    ReDim Preserve P_strIndustryCd(i)
                    P_strIndustryCd(i) = eshList.Item(LIST_COL_NO.INDUSTRY_CD, row).Text
                    i += 1
                End If
            Next

            P_fncSetIndustryCd = True

        Catch objException As Exception
            Throw
        End Try

    End Function


    '登録用SQL文設定
    Private Function P_fncInsertSql() As Boolean
        Dim strSQL As New StringBuilder
        Dim intRow As Integer


        Try
            '------------------------------
            ' bmt044　　業種区分マスタ
            '------------------------------
            ' 一覧の内容をDELETE～INSERTし直す
            ' --------------
            ' DELETE
            ' --------------
            strSQL = New StringBuilder
            ' Every existing row is deleted and the grid contents written back in full; this
            ' relies on the transaction opened in btnReg_Click to keep the delete and the inserts
            ' together.
            strSQL.Append(" DELETE FROM BMT044 ")

            G_objDbClient.ExecuteNonQuery(strSQL.ToString)

            ' --------------
            ' INSERT
            ' --------------
            For intRow = 0 To eshList.MaxRows - 1
                '' 入力行
                If (eshList.Item(LIST_COL_NO.INDUSTRY_CD, intRow).Text <> "") OrElse _
                        eshList.Item(LIST_COL_NO.INDUSTRY_NM, intRow).Text <> "" Then
                    ' One INSERT per entered row, using the same code-or-name test as the checks
                    ' in btnReg_Click; rows that are fully blank are not written.
                    strSQL = New StringBuilder

                    strSQL.Append(" INSERT INTO BMT044 ")
                    strSQL.Append(" ( ")
                    strSQL.Append("      [INDUSTRY_CD] ")
                    strSQL.Append("     ,[DEL_FLG] ")
                    strSQL.Append("     ,[DEL_DT] ")
                    strSQL.Append("     ,[UPDT_DT] ")
                    strSQL.Append("     ,[UPDT_USER] ")
                    strSQL.Append("     ,[ISRT_DT] ")
                    strSQL.Append("     ,[ISRT_USER] ")
                    strSQL.Append("     ,[INDUSTRY_NM] ")
                    strSQL.Append(vbTab & "    ,[OUT_ORDER]")
                    strSQL.Append(vbTab & "    ,[MEMO]")
                    strSQL.Append(" ) ")
                    strSQL.Append(" VALUES ")
                    strSQL.Append(" ( ")

                    ' Grid text goes through ToSql before being placed in the statement.
                    strSQL.Append(vbTab & vbTab).Append(ToSql(eshList.Item(LIST_COL_NO.INDUSTRY_CD, intRow).Text))        '[INDUSTRY_CD]
                    ' New rows are stored as not deleted, with no deletion date, and both
                    ' timestamps are set to NOW().
                    strSQL.Append("    ,0 ")                                                                        '[DEL_FLG]
                    strSQL.Append("    ,NULL ")                                                                     '[DEL_DT]
                    strSQL.Append("    ,NOW() ")                                                                    '[UPDT_DT]
                    ' Both the updating and the inserting user are the signed-in user's code,
                    ' since each row is inserted anew.
                    strSQL.Append("    ,").Append(ToSql(G_stcUserInfo.strUserCd))                                    '[UPDT_USER]
                    strSQL.Append("    ,NOW() ")                                                                    '[ISRT_DT]
                    strSQL.Append("    ,").Append(ToSql(G_stcUserInfo.strUserCd))                                    '[ISRT_USER]
                    strSQL.Append("    ,").Append(ToSql(eshList.Item(LIST_COL_NO.INDUSTRY_NM, intRow).Text))         '[INDUSTRY_NM]
                    ' OUT_ORDER is always written as 0; the grid has no column for it.
                    strSQL.Append(",0 ")                                                                            '[OUT_ORDER]
                    strSQL.Append("    ,").Append(ToSql(eshList.Item(LIST_COL_NO.MEMO, intRow).Text))                '[MEMO]
                    strSQL.Append(");")

                    G_objDbClient.ExecuteNonQuery(strSQL.ToString)

                End If
            Next

        Catch objException As Exception
            Throw
        End Try

    End Function

   
End Class
