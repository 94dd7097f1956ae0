' Maintains the company master record, the current user's display name and a list of tax rates
' keyed by start date, all on one form. On load the combos are filled and the rate sheet is
' formatted, then P_fncDisp clears the form and reloads it from BMT011, BMT014 and the global user
' info. Registering first checks the required fields and looks for duplicate start dates. It then
' runs P_fncInsertUpdate in one transaction: P_fncDelete removes the company row and every rate
' row, everything is inserted again from the controls, and the user name in BMT001 is updated.
' P_blnChangeFlg is set by edits and by adding rows, and is cleared by clear and display;
' FormClosing asks before discarding changes while it is set. btnSwitch.Tag holds 0 or 1 and
' switches the form width between 492 and 784.
Imports TORVAVIK.Common.Utility
Imports TORVAVIK.OleDb
Imports TORVAVIK.Win.Controls
Imports GrapeCity.Win.Input
Imports GrapeCity.Win.ElTabelle

Public Class frmMST011

#Region " サブルーチン "

    '===================================================================================
    '   機能：コンストラクター
    '   引数：なし
    ' 戻り値：なし
    '   備考：
    '===================================================================================
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。  
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。


    End Sub

    '===================================================================================
    '   機能：リストカラム定数
    '   引数：なし
    ' 戻り値：なし
    '   備考：
    '===================================================================================
    Private Enum LIST_COL_NO
        ''' <summary>
        ''' START_DT and TAX_RATE are sheet column indexes, so TAX_RATE + 1 gives the column count
        ''' of 2. MAX_ROW is not a column; it is the row count the sheet starts with in
        ''' P_fncSheetFormat.
        ''' </summary>
        START_DT = 0
        TAX_RATE = 1
        MAX_ROW = 6
    End Enum

    ''' <summary>
    ''' Disposal follows the close only after FormClosing has allowed it. Errors here go to MsgBox
    ''' directly, not through G_fncMsgBox.
    ''' </summary>
    Private Sub frmMST011_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Me.Dispose()

        Catch exExcept As Exception
            MsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    Private Sub frmMST011_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            ' The question is asked only while unsaved edits are flagged. The default button is
            ' No, so pressing Enter, answering No or any other non-Yes result cancels the close
            ' and keeps the edits on screen.
            If P_blnChangeFlg = True Then
                If G_fncMsgBox("保存されていません。よろしいですか？", _
                                MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) <> MsgBoxResult.Yes Then
                    e.Cancel = True
                End If
            End If

        Catch exExcept As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    '===================================================================================
    '   機能：フォームのロード処理
    '   引数：sender  :コントロール.NET Framework が管理
    '       ： e      イベント発生時の状態
    ' 戻り値：なし
    '   備考：
    '===================================================================================
    Private Sub frmMST011_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            '試用版の場合
            '------------------------------------
            Me.lblUserNm.Visible = G_stcUserInfo.bytISJcalType = ISJCAL_TYPE.Trial
            ' The user name label and field are shown only for the Trial type, but the field is
            ' still filled and validated in every case.
            Me.iedUserNm.Visible = G_stcUserInfo.bytISJcalType = ISJCAL_TYPE.Trial
            ' Tag is set to 1 so that PerformClick takes the Else branch of btnSwitch_Click. That
            ' sets Tag to 0, sets the text to "詳細 >>" and makes the width 492, which is the
            ' compact layout.
            Me.btnSwitch.Tag = 1
            ' The form is shrunk only when the global user name is non-empty; otherwise it keeps
            ' its designer width and Tag stays 1, so the first manual click shrinks it.
            If G_stcUserInfo.strUserNm.CompareTo(String.Empty) <> 0 Then
                Me.btnSwitch.PerformClick()
            End If

            '入力欄の変更イベントを設定
            Call P_fncSetChangedHandle(Me.grpTabBase)

            '端数処理方法コンボ
            G_fncSetCombo(4, Me.icoTaxRound, "TAX_ROUND", 1, True, _
                          Nothing, "", 1, True, Nothing, "", 1, True, Nothing, "", 1, True, _
                          Nothing, "", 1, True, Nothing, "", 1, True)

            '決算日コンボ
            G_fncSetCombo(1, Me.icoSettleD, "DEC_DT", 1, True, _
                          Nothing, "", 1, True, Nothing, "", 1, True, Nothing, "", 1, True, _
                          Nothing, "", 1, True, Nothing, "", 1, True)


            'シート初期化
            Call P_fncSheetFormat(Me.eshList)

            'ラベル＆データ表示
            Call P_fncDisp()

        Catch exExcept As Exception
            MsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    Private Sub frmMST011_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            'リサイズ処理
            '------------------------------------
            Me.eshList.Columns(LIST_COL_NO.START_DT).Width = 100
            ' The date column is fixed at 100 pixels and the rate column takes the rest, less 22.
            ' For example, a sheet 300 wide gives 300 - 100 - 22 = 178. At a sheet width of 122 or
            ' less the rate column keeps its previous width.
            Dim intWidth As Integer = Me.eshList.Width - Me.eshList.Columns(LIST_COL_NO.START_DT).Width - 22
            If intWidth > 0 Then
                Me.eshList.Columns(LIST_COL_NO.TAX_RATE).Width = intWidth
            End If

            ' The expanded width of 784 is just under the 785 threshold, so the switch button
            ' stays visible in both switch states. It is hidden only when the user resizes the
            ' form to 785 or wider.
            Me.btnSwitch.Visible = (Me.Width < 785)
            Debug.Print(Me.btnSwitch.Visible & "::" & Me.Width)
        Catch exExcept As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    'フォームの伸張・縮小
    '-----------------------------------------------
    Private Sub btnSwitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        Try
            ' Tag 0 means compact, so the click widens the form to 784 and sets Tag to 1. Any
            ' other Tag value narrows it to 492 and sets Tag to 0. Other methods compare Tag with
            ' 0 directly, so Tag must stay an integer 0 or 1.
            If UtilNumber.ToInt(Me.btnSwitch.Tag) = 0 Then
                Me.btnSwitch.Tag = 1
                Me.btnSwitch.Text = "<< 簡易"
                Me.Width = 784
            Else
                Me.btnSwitch.Tag = 0
                Me.btnSwitch.Text = "詳細 >>"
                Me.Width = 492
            End If

        Catch exExcept As Exception
            MsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    'シート上で「↓」押下の場合最終行の下に行を追加、「Del」押下の場合セルをクリア
    '-----------------------------------------------
    Private Sub eshList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eshList.KeyDown
        ' sender is typed Object, so ActivePosition, MaxRows, EditState and KeyAction are
        ' late-bound calls on the sheet.
        Dim intCurRow As Integer = sender.ActivePosition.Row
        Dim intMaxRow As Integer = sender.MaxRows - 1

        Try
            ' Redraw is switched off for the whole handler and switched back on in Finally. That
            ' also runs on the Exit Sub paths inside Try.
            DirectCast(sender, SheetEx).Redraw = False

            Select Case e.KeyCode
                ' The Down key adds a row only when no cell is being edited and the active row is
                ' the last one. For example, with MaxRows 6 and row 5 active, MaxRows becomes 7.
                ' On other rows the key keeps its normal behaviour.
                Case Keys.Down          '下(40)
                    '編集中の場合終了
                    If DirectCast(sender, SheetEx).EditType <> EditType.None Then
                        Exit Sub
                    End If
                    If intCurRow <> intMaxRow Then
                        Exit Sub
                    End If
                    sender.MaxRows = sender.MaxRows + 1

                    ' Adding a row counts as an unsaved change, so closing will ask for
                    ' confirmation even if the new row stays empty.
                    P_blnChangeFlg = True

                Case Keys.Delete        'Del(46)
                    ' When no cell is being edited, Delete runs the column-text-cut key action. If
                    ' that leaves the sheet in edit state, a DELETE keystroke is queued. Handled
                    ' is set so that the sheet's default Delete handling does not also run.
                    If sender.EditState = False Then
                        sender.KeyAction(KeyAction.ColumnTextCut)
                        If sender.EditState = True Then
                            SendKeys.Send("{DELETE}")
                        End If
                        e.Handled = True
                    End If

            End Select

        Catch exExcept As Exception
            MsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            DirectCast(sender, SheetEx).Redraw = True
        End Try

    End Sub

    '画面クリア
    '-----------------------------------------------
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Try
            Call P_fncClear()

        Catch exExcept As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    'データ登録
    '-----------------------------------------------
    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click

        Dim objCtl As Object
        Dim lblCtl As LabelEx
        Dim strName As String
        Dim bytNeedDiv As Boolean
        Dim decMaxVal As DateEx

        '必須チェック用変数
        Dim lblWork As Label
        Dim objWork As Object
        Dim bytNeedDiv2 As Boolean
        Dim blnLength2 As Boolean

        Try
            strName = ""
            ' The status label is reset to an empty string before validation starts.
            G_fncSetStatusLabel(strName)

            '会社名
            '-----------------------------------------------
            objCtl = Me.iedCompanyNm
            lblCtl = Me.lblCompanyNm
            strName = lblCtl.Text
            bytNeedDiv = True
            decMaxVal = Nothing
            objWork = Nothing
            blnLength2 = False
            bytNeedDiv2 = False
            ' The third argument is True for every field checked in this method. The sixth is True
            ' only for the user name, and the seventh only for the two combos.
            Dim blnReturn As Boolean = G_fncNeedCheck(objCtl, strName, bytNeedDiv, decMaxVal, objWork, blnLength2, bytNeedDiv2)
            lblCtl.Text = strName
            Me.iedCompanyNm = objCtl

            ' A failure on the company name or address 1 returns without changing the form width,
            ' unlike the later fields.
            If blnReturn = False Then
                Exit Sub
            End If

            '住所１
            '-----------------------------------------------
            objCtl = Me.iedAddress1
            lblCtl = Me.lblAddress1
            strName = lblCtl.Text
            bytNeedDiv2 = True
            decMaxVal = Nothing
            objWork = Nothing
            blnLength2 = False
            bytNeedDiv = False
            blnReturn = G_fncNeedCheck(objCtl, strName, bytNeedDiv2, decMaxVal, objWork, blnLength2, bytNeedDiv)
            lblCtl.Text = strName
            Me.iedAddress1 = objCtl

            If blnReturn = False Then
                Exit Sub
            End If

            'ユーザー名
            '------------------------------------
            objCtl = Me.iedUserNm
            lblWork = Me.lblUserNm
            strName = lblWork.Text
            bytNeedDiv2 = True
            decMaxVal = Nothing
            objWork = Nothing
            blnLength2 = True
            bytNeedDiv = False
            blnReturn = G_fncNeedCheck(objCtl, strName, bytNeedDiv2, decMaxVal, objWork, blnLength2, bytNeedDiv)
            lblWork.Text = strName
            Me.iedUserNm = objCtl

            ' From this field on, a failure while the form is compact (Tag 0) widens it to 784
            ' through the click handler before returning.
            If blnReturn = False Then
                '試用版の場合は簡易表示とする
                If Me.btnSwitch.Tag = 0 Then
                    Me.btnSwitch.PerformClick()
                End If
                Exit Sub
            End If

            '端数処理方法
            '-----------------------------------------------
            objCtl = Me.icoTaxRound
            lblWork = Me.lblTaxRound
            strName = lblWork.Text
            bytNeedDiv2 = True
            decMaxVal = Nothing
            objWork = Nothing
            blnLength2 = False
            bytNeedDiv = True
            blnReturn = G_fncNeedCheck(objCtl, strName, bytNeedDiv2, decMaxVal, objWork, blnLength2, bytNeedDiv)
            lblWork.Text = strName
            Me.icoTaxRound = objCtl

            If blnReturn = False Then
                '試用版の場合は簡易表示とする
                If Me.btnSwitch.Tag = 0 Then
                    Me.btnSwitch.PerformClick()
                End If
                Exit Sub
            End If

            '決算月
            '-----------------------------------------------
            objCtl = Me.inuSettleM
            lblWork = Me.lblSettleM
            strName = lblWork.Text
            bytNeedDiv2 = True
            decMaxVal = Nothing
            objWork = Nothing
            blnLength2 = False
            bytNeedDiv = False
            blnReturn = G_fncNeedCheck(objCtl, strName, bytNeedDiv2, decMaxVal, objWork, blnLength2, bytNeedDiv)
            lblWork.Text = strName
            Me.inuSettleM = objCtl

            If blnReturn = False Then
                '試用版の場合は簡易表示とする
                If Me.btnSwitch.Tag = 0 Then
                    Me.btnSwitch.PerformClick()
                End If
                Exit Sub
            End If

            '決算日
            '-----------------------------------------------
            objCtl = Me.icoSettleD
            lblWork = Me.lblSettleD
            strName = lblWork.Text
            bytNeedDiv2 = True
            decMaxVal = Nothing
            objWork = Nothing
            blnLength2 = False
            bytNeedDiv = True
            blnReturn = G_fncNeedCheck(objCtl, strName, bytNeedDiv2, decMaxVal, objWork, blnLength2, bytNeedDiv)
            lblWork.Text = strName
            Me.icoSettleD = objCtl

            If blnReturn = False Then
                '試用版の場合は簡易表示とする
                If Me.btnSwitch.Tag = 0 Then
                    Me.btnSwitch.PerformClick()
                End If
                Exit Sub
            End If

            'シートデータチェック
            '-----------------------------------------------
            Dim dtmSrc As Date
            ' Every row with a start date is compared with every other such row by calendar date.
            ' If two rows hold the same day, the later row index in the pair found first is
            ' activated and focused. Empty rows are skipped on both sides, so blank rows never
            ' count as duplicates.
            For intSrcLoop As Integer = 0 To Me.eshList.MaxRows - 1
                If Me.eshList(LIST_COL_NO.START_DT, intSrcLoop).Value Is Nothing Then
                    Continue For
                End If
                dtmSrc = UtilDate.ToDate(Me.eshList(LIST_COL_NO.START_DT, intSrcLoop).Value).Date

                Dim dtmDst As Date
                For intDstLoop As Integer = 0 To Me.eshList.MaxRows - 1
                    If Me.eshList(LIST_COL_NO.START_DT, intDstLoop).Value Is Nothing Then
                        Continue For
                    End If

                    If intSrcLoop = intDstLoop Then
                        Continue For
                    End If

                    dtmDst = UtilDate.ToDate(Me.eshList(LIST_COL_NO.START_DT, intDstLoop).Value)
                    If dtmSrc.CompareTo(dtmDst.Date) = 0 Then
                        G_fncMsgBox("同じ日付は登録できません。", _
                                    MsgBoxStyle.Information, My.Application.Info.Title)
                        ' The activated cell is the duplicate found in the inner loop. For
                        ' example, if rows 0 and 2 share a date, the outer row 0 first meets row
                        ' 2, so row 2 gets focus.
                        Me.eshList.ActivePosition = New Position(LIST_COL_NO.START_DT, intDstLoop)
                        Me.eshList.Focus()
                        '試用版の場合は簡易表示とする
                        If Me.btnSwitch.Tag = 0 Then
                            Me.btnSwitch.PerformClick()
                        End If

                        Exit Sub
                    End If
                Next
            Next

            '登録します。よろしいですか？
            If G_fncMsgBox("登録します。よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, _
                                                            My.Application.Info.Title) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            ' The wait cursor is restored in the outer Finally, which also runs when the save
            ' fails.
            Me.Cursor = Cursors.WaitCursor
            '-----------------------------------------------
            G_objDbClient.BeginTransaction()
            ' The delete, the inserts and the user update all run inside this transaction. Any
            ' exception rolls them back, and the rethrow sends it to the outer handler, which
            ' shows the message.
            Try
                '新規の登録と更新を同じ操作で行う場合の処理
                Call P_fncInsertUpdate()

                G_objDbClient.Commit()
                '登録しました。
                G_fncMsgBox("登録しました。", MsgBoxStyle.Information, My.Application.Info.Title)
                ' The global user info is reloaded by user code because P_fncInsertUpdate changed
                ' USER_NM in BMT001. P_fncDisp then reads the reloaded name back into the field
                ' and clears the change flag.
                G_fncGetUserInfo(G_stcUserInfo.strUserCd)

                P_fncDisp()
            Catch exExcept As Exception
                G_objDbClient.Rollback()
                Throw
            End Try

        Catch exExcept As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    'ロゴファイル選択
    '-----------------------------------------------
    Private Sub btnLogoFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogoFilePath.Click

        Try
            ' The dialog result is not checked. The field is set from FileName after the dialog
            ' closes whichever way it was closed, and the dialog starts from the current path.
            Using fdgFile As New OpenFileDialog()

                fdgFile.Title = "ファイルを選択"
                fdgFile.Filter = "イメージファイル(*.gif,*.jpg,*.jpeg,*.bmp,*.wmf,*.png)|*.gif;*.jpg;*.jpeg;*.bmp;*.wmf;*.png|すべてのファイル(*.*)|*.*"
                fdgFile.RestoreDirectory = True

                fdgFile.FileName = Me.iedLogoFilePath.Text

                fdgFile.ShowDialog()

                Me.iedLogoFilePath.Text = fdgFile.FileName
            End Using
        Catch exExcept As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    'フォームの閉じる
    '-----------------------------------------------
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Try
            ' Closing raises FormClosing, which can cancel the close while unsaved changes are
            ' flagged.
            Me.Close()
        Catch exExcept As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & _
                   "内容：" & exExcept.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    '===================================================================================
    '   機能：シートの初期化
    '   引数：eshSheet :シートコントロール
    ' 戻り値：なし
    '   備考：
    '===================================================================================
    Private Function P_fncSheetFormat(ByRef eshSheet As SheetEx) As Boolean
        '----------------------------------------------------
        '   初期設定
        '----------------------------------------------------
        Try

            '----------------------------------------------------
            '   コントロール初期設定
            '----------------------------------------------------
            '-- ショートカットキー
            Dim arrRunKey(0) As Integer
            ' Pressing Return moves to the next cell and wraps to the next row at the end of a
            ' row.
            arrRunKey(0) = KeyAction.NextCellWithWrap
            ' Return is bound to the single KeyAction.NextCellWithWrap.
            eshSheet.ShortCuts.Add(Keys.Return, arrRunKey)

            '-- 行・列数
            eshSheet.KeepHighlighted = False                                    '不要な枠を非表示とする
            ' The sheet has exactly two columns, the start date and the rate, and starts with
            ' MAX_ROW (6) rows.
            eshSheet.MaxColumns = LIST_COL_NO.TAX_RATE + 1
            eshSheet.MaxRows = LIST_COL_NO.MAX_ROW

            '-- 基本フォント設定(半角入力)
            eshSheet.ImeMode = ImeMode.Disable
            eshSheet.Font = New Font("ＭＳ ゴシック", 9)
            eshSheet.ForeColor = Color.Black
            eshSheet.DisabledForeColor = Color.Black

            '--[ 選択状態切替え ]--------------
            eshSheet.SelectionType = SelectionType.FreeBlock
            eshSheet.SelectableArea = SelectableArea.All


            '-- その他基本プロパティ設定
            eshSheet.HighlightEditText = True
            eshSheet.RowHeaders.Visible = False
            eshSheet.ScrollBars = ScrollBars.Vertical
            eshSheet.ColumnHeaders.AllowResize = False
            eshSheet.RowHeaders.AllowResize = False


            '----------------------------------------------------
            '   カラムヘッダー表示設定
            '----------------------------------------------------
            eshSheet.ColumnHeaders.Font = New Font("ＭＳ ゴシック", 9)
            ' The header captions are set by enum index, while the editors below use the literal
            ' indexes 0 and 1; the two must stay aligned with LIST_COL_NO.
            eshSheet.ColumnHeaders(LIST_COL_NO.START_DT, 0).Value = "執行開始日付"
            eshSheet.ColumnHeaders(LIST_COL_NO.TAX_RATE, 0).Value = "税率（％）"


            Using objDate As New GrapeCity.Win.ElTabelle.Editors.DateEditor()
                ' Dates are entered and shown as yyyy/MM/dd, and the drop-down calendar appears
                ' automatically.
                objDate.Format = New GrapeCity.Win.ElTabelle.Editors.DateFormat("yyyy/MM/dd", "", "")
                objDate.DisplayFormat = New GrapeCity.Win.ElTabelle.Editors.DateDisplayFormat("yyyy/MM/dd", "", "")
                ' ドロップダウンが表示されるようにする
                objDate.ShowDropDown = GrapeCity.Win.ElTabelle.Editors.Visibility.Auto
                eshSheet.Columns(0).Editor = objDate
            End Using

            'セル属性
            '-----------------------------------------------
            Using objNumber As New GrapeCity.Win.ElTabelle.Editors.NumberEditor()
                ' The rate is limited to the range 0 to 999.99 and formatted as ##0.00, so an
                ' entry of 8 shows as 8.00. P_fncInsertUpdate relies on this because it writes the
                ' value into SQL without quotes.
                objNumber.MaxValue = 999.99D
                objNumber.MinValue = 0D
                objNumber.Format = New GrapeCity.Win.ElTabelle.Editors.NumberFormat("##0.00", "", "", "-", "", "", "")
                objNumber.DisplayFormat = New GrapeCity.Win.ElTabelle.Editors.NumberFormat("##0.00", "", "", "-", "", "", "")
                eshSheet.Columns(1).Editor = objNumber

            End Using

            Return True

        Catch exExcept As Exception
            Throw
        End Try

    End Function

    '===================================================================================
    '   機能：クリア処理
    '   引数：なし
    ' 戻り値：なし
    '   備考：
    '===================================================================================
    Private Function P_fncClear() As Boolean
        Try
            '共通クリア関数
            '-------------------------------------
            G_fncClearControl(Me)

            'クリ消ししてはいけない項目を再表示する場合の処理
            'シート

            If Me.eshList.MaxRows = 0 Then
                Me.eshList.MaxRows += 1
            End If
            '端数処理方法
            '------------------------------------
            Me.icoTaxRound.SelectedIndex = 0
            '決算日
            '------------------------------------
            Me.icoSettleD.SelectedIndex = 0

            ' For the Normal type the user name is refilled from the global user info, because the
            ' cleared field is not shown to that user type but is still validated on registration.
            If G_stcUserInfo.bytISJcalType = BraleVio.ISJCAL_TYPE.Normal Then
                Me.iedUserNm.Text = G_stcUserInfo.strUserNm
            End If

            '入力ﾁｪｯｸ
            '-------------------------------------
            G_fncSetInputManConfig(Me.iedCompanyNm, 1)
            G_fncSetInputManConfig(Me.iedAddress1, 1)
            G_fncSetInputManConfig(Me.iedUserNm, 1)
            G_fncSetInputManConfig(Me.icoTaxRound, 1)
            G_fncSetInputManConfig(Me.inuSettleM, 1)
            G_fncSetInputManConfig(Me.icoSettleD, 1)

            P_blnChangeFlg = False

            Return True

        Catch exExcept As Exception
            Throw
        End Try
    End Function

    '===================================================================================
    '   機能：ラベル＆データ表示処理
    '   引数：なし
    ' 戻り値：なし
    '   備考：
    '===================================================================================
    Private Function P_fncDisp() As Boolean
        Try
            'クリア関数
            '-----------------------------------------------
            P_fncClear()

            'データ表示
            '-----------------------------------------------
            Me.iedUserNm.Text = G_stcUserInfo.strUserNm


            Dim strSql As New System.Text.StringBuilder

            strSql.Append(vbNewLine).Append("SELECT")
            strSql.Append(vbNewLine).Append("     BMT011.COMPANY_NM")
            strSql.Append(vbNewLine).Append("    ,BMT011.PRESIDENT_NM")
            strSql.Append(vbNewLine).Append("    ,BMT011.ENTERPRISE")
            strSql.Append(vbNewLine).Append("    ,BMT011.ZIP_CD")
            strSql.Append(vbNewLine).Append("    ,BMT011.ADDRESS1")
            strSql.Append(vbNewLine).Append("    ,BMT011.ADDRESS2")
            strSql.Append(vbNewLine).Append("    ,BMT011.ADDRESS3")
            strSql.Append(vbNewLine).Append("    ,BMT011.TEL")
            strSql.Append(vbNewLine).Append("    ,BMT011.FAX")
            strSql.Append(vbNewLine).Append("    ,BMT011.TAX_ROUND")
            strSql.Append(vbNewLine).Append("    ,BMT011.SETTLE_M")
            strSql.Append(vbNewLine).Append("    ,BMT011.SETTLE_D")
            strSql.Append(vbNewLine).Append("    ,BMT011.LOGO_FILE_PATH")
            strSql.Append(vbNewLine).Append("    ,BMT011.MEMO")
            strSql.Append(vbNewLine).Append("FROM BMT011")
            ' The company record is the single BMT011 row whose COMPANY_CD is "*"; P_fncDelete and
            ' P_fncInsertUpdate use the same key. Only the first row read is shown, and if there
            ' is none the cleared fields remain.
            strSql.Append(vbNewLine).Append("WHERE COMPANY_CD = ").Append(UtilString.ToSql("*"))

            Using drReader As System.Data.Common.DbDataReader = G_objDbClient.ExecuteReader(strSql.ToString())
                If (drReader.Read()) Then

                    Me.iedCompanyNm.Text = drReader("COMPANY_NM").ToString()
                    Me.iedEnterprise.Text = drReader("ENTERPRISE").ToString()
                    Me.iedPresidentNm.Text = drReader("PRESIDENT_NM").ToString()
                    Me.imaZipCd.Text = drReader("ZIP_CD").ToString()
                    Me.iedAddress1.Text = drReader("ADDRESS1").ToString()
                    Me.iedAddress2.Text = drReader("ADDRESS2").ToString()
                    Me.iedAddress3.Text = drReader("ADDRESS3").ToString()
                    Me.iedTel.Text = drReader("TEL").ToString()
                    Me.iedFax.Text = drReader("FAX").ToString()

                    ' The combos are selected by stored value rather than by index. SETTLE_M goes
                    ' through UtilNumber.ToInt before it is put in the numeric field.
                    Me.icoTaxRound.SetSelectedIndex(drReader("TAX_ROUND").ToString, GrapeCity.Win.Input.TargetMember.Value)
                    Me.inuSettleM.Value = UtilNumber.ToInt(drReader("SETTLE_M").ToString)
                    Me.icoSettleD.SetSelectedIndex(drReader("SETTLE_D").ToString, GrapeCity.Win.Input.TargetMember.Value)
                    Me.iedMemo.Text = drReader("MEMO").ToString()


                    Me.iedLogoFilePath.Text = drReader("LOGO_FILE_PATH").ToString()
                End If
            End Using


            ' The sheet is emptied and unbound before G_fncSqlToSheet loads the rates in
            ' start-date order. If there are no rates, one empty row is added.
            Me.eshList.MaxRows = 0
            Me.eshList.DataSource = Nothing

            strSql = New System.Text.StringBuilder
            strSql.Append(vbNewLine).Append("SELECT")
            strSql.Append(vbNewLine).Append("     BMT014.START_DT")
            strSql.Append(vbNewLine).Append("    ,BMT014.TAX_RATE ")
            strSql.Append(vbNewLine).Append("FROM BMT014")
            strSql.Append(vbNewLine).Append("ORDER  BY BMT014.START_DT")
            G_fncSqlToSheet(strSql.ToString(), Me.eshList, False, -1, -1)
            If Me.eshList.MaxRows = 0 Then
                Me.eshList.MaxRows += 1
            End If
            '-----------------------------------------------


            P_blnChangeFlg = False

        Catch exExcept As Exception
            Throw

        End Try
    End Function

    '===================================================================================
    '   機能：削除処理
    '   引数：なし
    ' 戻り値：なし
    '   備考：
    '===================================================================================
    Private Function P_fncDelete() As Boolean
        Try
            'SQL文設定
            Dim strSQL As New System.Text.StringBuilder
            ' The company row with key "*" is removed, and the BMT014 statement has no WHERE
            ' clause, so every rate row is removed too. This is why the caller inserts the full
            ' list again afterwards.
            strSQL.Append(vbNewLine).Append("DELETE FROM BMT011 ")
            strSQL.Append(vbNewLine).Append("WHERE  COMPANY_CD = ").Append(UtilString.ToSql("*"))
            G_objDbClient.ExecuteNonQuery(strSQL.ToString())

            strSQL.Remove(0, strSQL.Length)
            strSQL.Append(vbNewLine).Append("DELETE FROM BMT014 ")
            G_objDbClient.ExecuteNonQuery(strSQL.ToString())

            Return True

        Catch exExcept As Exception
            Throw
        End Try
    End Function

    '===================================================================================
    '   機能：新規の登録と更新を同じ操作で行う場合の処理
    '   引数：なし
    ' 戻り値：なし
    '   備考：
    '===================================================================================
    Private Function P_fncInsertUpdate() As Boolean
        Try
            '削除処理
            '-----------------------------------------------
            P_fncDelete()

            'SQL文設定
            '-----------------------------------------------
            Dim strSQL As New System.Text.StringBuilder

            strSQL.Append(vbNewLine).Append("INSERT INTO BMT011")
            strSQL.Append(vbNewLine).Append("( ")
            strSQL.Append(vbNewLine).Append("     [COMPANY_CD]")
            strSQL.Append(vbNewLine).Append("    ,[DEL_FLG]")
            strSQL.Append(vbNewLine).Append("    ,[DEL_DT]")
            strSQL.Append(vbNewLine).Append("    ,[UPDT_DT]")
            strSQL.Append(vbNewLine).Append("    ,[UPDT_USER]")
            strSQL.Append(vbNewLine).Append("    ,[ISRT_DT]")
            strSQL.Append(vbNewLine).Append("    ,[ISRT_USER]")
            strSQL.Append(vbNewLine).Append("    ,[COMPANY_NM]")
            strSQL.Append(vbNewLine).Append("    ,[PRESIDENT_NM]")
            strSQL.Append(vbNewLine).Append("    ,[ENTERPRISE]")
            strSQL.Append(vbNewLine).Append("    ,[ZIP_CD]")
            strSQL.Append(vbNewLine).Append("    ,[ADDRESS1]")
            strSQL.Append(vbNewLine).Append("    ,[ADDRESS2]")
            strSQL.Append(vbNewLine).Append("    ,[ADDRESS3]")
            strSQL.Append(vbNewLine).Append("    ,[TEL]")
            strSQL.Append(vbNewLine).Append("    ,[FAX]")
            strSQL.Append(vbNewLine).Append("    ,[AM_FROM]")
            strSQL.Append(vbNewLine).Append("    ,[AM_TO]")
            strSQL.Append(vbNewLine).Append("    ,[PM_FROM]")
            strSQL.Append(vbNewLine).Append("    ,[PM_TO]")
            strSQL.Append(vbNewLine).Append("    ,[TRANS_ACCOUNT]")
            strSQL.Append(vbNewLine).Append("    ,[TAX_ROUND]")
            strSQL.Append(vbNewLine).Append("    ,[SETTLE_M]")
            strSQL.Append(vbNewLine).Append("    ,[SETTLE_D]")
            strSQL.Append(vbNewLine).Append("    ,[OUT_ORDER]")
            strSQL.Append(vbNewLine).Append("    ,[MEMO]")
            strSQL.Append(vbNewLine).Append("    ,[LOGO_FILE_PATH]")
            strSQL.Append(vbNewLine).Append(")")
            strSQL.Append(vbNewLine).Append("VALUES")
            strSQL.Append(vbNewLine).Append("( ")
            strSQL.Append(vbNewLine).Append("     ").Append(UtilString.ToSql("*"))
            ' The record is inserted as not deleted (0, NULL delete date), with NOW() for both the
            ' insert and update times and the current user code for both users. The AM/PM time
            ' fields and the transfer account are always written as NULL, and OUT_ORDER as 0.
            strSQL.Append(vbNewLine).Append("    ,0")
            strSQL.Append(vbNewLine).Append("    ,NULL")
            strSQL.Append(vbNewLine).Append("    ,NOW()")
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
            strSQL.Append(vbNewLine).Append("    ,NOW()")
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedCompanyNm.Text))
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedPresidentNm.Text))
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedEnterprise.Text))
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.imaZipCd.Text))
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedAddress1.Text))
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedAddress2.Text))
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedAddress3.Text))
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedTel.Text))
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedFax.Text))
            strSQL.Append(vbNewLine).Append("    ,NULL")
            strSQL.Append(vbNewLine).Append("    ,NULL")
            strSQL.Append(vbNewLine).Append("    ,NULL")
            strSQL.Append(vbNewLine).Append("    ,NULL")
            strSQL.Append(vbNewLine).Append("    ,NULL")
            ' The tax rounding value is written as an unquoted integer, while the settlement day
            ' below is quoted through UtilString.ToSql. Either is written as NULL when nothing is
            ' selected.
            If Me.icoTaxRound.SelectedIndex > -1 Then
                strSQL.Append(vbNewLine).Append("    ,").Append(UtilNumber.ToInt(Me.icoTaxRound.SelectedItem.Value))
            Else
                strSQL.Append(vbNewLine).Append("    ,NULL")
            End If

            strSQL.Append(vbNewLine).Append("    ,").Append(UtilNumber.ToInt(Me.inuSettleM.Value))
            If Me.icoSettleD.SelectedIndex > -1 Then
                strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.icoSettleD.SelectedItem.Value))
            Else
                strSQL.Append(vbNewLine).Append("    ,NULL")
            End If

            strSQL.Append(vbNewLine).Append("    ,0")
            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedMemo.Text))

            strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(Me.iedLogoFilePath.Text))

            strSQL.Append(vbNewLine).Append(")")

            G_objDbClient.ExecuteNonQuery(strSQL.ToString())



            strSQL = New System.Text.StringBuilder
            strSQL.Remove(0, strSQL.Length)
            ' USER_NM is updated only for the logged-in user's code. The update/insert user in all
            ' three tables is that same code.
            strSQL.Append(vbNewLine).Append("UPDATE  BMT001")
            strSQL.Append(vbNewLine).Append("SET")
            strSQL.Append(vbNewLine).Append("     [UPDT_DT]   = NOW() ")
            strSQL.Append(vbNewLine).Append("    ,[UPDT_USER] = ").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
            strSQL.Append(vbNewLine).Append("    ,[USER_NM]   = ").Append(UtilString.ToSql(Me.iedUserNm.Text))
            strSQL.Append(vbNewLine).Append("WHERE [USER_CD]  = ").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))

            G_objDbClient.ExecuteNonQuery(strSQL.ToString())



            strSQL = New System.Text.StringBuilder

            ' Only rows with a start date are inserted. The rate is appended unquoted as the cell
            ' value, which the number editor limits to 0–999.99 with two decimals; an empty rate
            ' is stored as NULL.
            For intRowsCnt As Integer = 0 To Me.eshList.MaxRows - 1
                If Me.eshList(LIST_COL_NO.START_DT, intRowsCnt).Value Is Nothing Then
                    Continue For
                End If
                strSQL.Remove(0, strSQL.Length)

                strSQL.Append(vbNewLine).Append("INSERT INTO BMT014")
                strSQL.Append(vbNewLine).Append("( ")
                strSQL.Append(vbNewLine).Append("     [START_DT]")
                strSQL.Append(vbNewLine).Append("    ,[TAX_RATE]")
                strSQL.Append(vbNewLine).Append("    ,[UPDT_DT]")
                strSQL.Append(vbNewLine).Append("    ,[UPDT_USER]")
                strSQL.Append(vbNewLine).Append("    ,[ISRT_DT]")
                strSQL.Append(vbNewLine).Append("    ,[ISRT_USER]")
                strSQL.Append(vbNewLine).Append(")")
                strSQL.Append(vbNewLine).Append("VALUES")
                strSQL.Append(vbNewLine).Append("( ")

                ' UtilDate.ToSql formats the start-date cell with the Date member, so only the
                ' date part is stored.
                strSQL.Append(vbNewLine).Append("     ").Append(UtilDate.ToSql(Me.eshList(LIST_COL_NO.START_DT, intRowsCnt).Value, SqlDateMember.Date))
                strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.NVL(Me.eshList(LIST_COL_NO.TAX_RATE, intRowsCnt).Value, "NULL"))

                strSQL.Append(vbNewLine).Append("    ,NOW()")
                strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
                strSQL.Append(vbNewLine).Append("    ,NOW()")
                strSQL.Append(vbNewLine).Append("    ,").Append(UtilString.ToSql(G_stcUserInfo.strUserCd))
                strSQL.Append(vbNewLine).Append(")")

                G_objDbClient.ExecuteNonQuery(strSQL.ToString())

            Next


        Catch exExcept As Exception
            Throw
        End Try
    End Function

#End Region


    ''' <summary>
    ''' This override runs for the input controls the form reports changes from, and sets the
    ''' unsaved flag that FormClosing checks. The Try block only rethrows.
    ''' </summary>
    Protected Overrides Sub TextChanged_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            P_blnChangeFlg = True
        Catch exExcept As Exception
            Throw
        End Try
    End Sub
End Class
