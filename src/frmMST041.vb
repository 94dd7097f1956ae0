' Edits the whole BMT041 order-item table in one ElTabelle sheet. Loading reads every row, joined
' with BMT004 for the supplier name. Registering validates all rows and then, inside one
' transaction, deletes the table and inserts every non-blank sheet row back. Class, unit and the
' unsettle flag are loaded through hidden partner columns placed right after their visible
' columns, and the same partners are swapped in for Excel export and used as scratch space when a
' list is re-edited. F_UpdateFlg is set by the editing paths and cleared by P_fncDisp, and
' P_strNoTmp carries the entered cell's content from EnteredCell to LeaveCell.
Imports TORVAVIK.Win.Controls
Imports GrapeCity.Win.ElTabelle.Editors
Imports System.Text
Imports TORVAVIK.Common
Imports TORVAVIK.Common.Utility.UtilString
Imports TORVAVIK.Common.Utility.UtilNumber

Public Class frmMST041
    Inherits frmBaseMaster

#Region "定数"
    ''' <summary>
    ''' シートの列番号
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum LIST_COL_NO As Integer
        ''' <summary>
        ''' Each name column sits directly after its code column (CLASS_NM = CLASS_CD + 1, UNIT_NM =
        ''' UNIT + 1, TRADE_NM = TRADE_CD + 1, UNSETTLE_FLG_NM = UNSETTLE_FLG + 1). The handlers
        ''' reach the partner as intColNo + 1, and P_fncDisp's select list follows this same order,
        ''' so reordering these values breaks both.
        ''' </summary>
        MATERIAL_CD = 0
        MATERIAL_NM = 1
        CLASS_CD = 2
        CLASS_NM = 3
        UNIT = 4
        UNIT_NM = 5
        TRD_PRICE = 6
        LOT_ORDER_CNT = 7
        TRADE_CD = 8
        TRADE_NM = 9
        UNSETTLE_FLG = 10
        UNSETTLE_FLG_NM = 11
        MEMO = 12
    End Enum

#End Region

#Region "変数"
    ''' <summary>
    ''' Holds Text &amp; Value of the cell just entered, captured by eshList_EnteredCell and
    ''' P_fncDisp; eshList_LeaveCell rebuilds the same concatenation and acts only when the two
    ''' differ.
    ''' </summary>
    Dim P_strNoTmp As String  ''エラーチェック用のコード値一時保管
#End Region

#Region "イベント処理"

    ''' <summary>
    ''' ロード時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub frmMST041_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Formatting must come before P_fncDisp, because the editors and hidden partner
            ' columns it creates are what P_fncDisp writes into. The double-click handler is
            ' attached by AddHandler because the method has no Handles clause.
            eshList.Redraw = False
            ''行ヘッダークリック時のイベント設定
            AddHandler eshList.RowHeaders.HeaderDoubleClick, AddressOf eshListRowHeaders_HeadersClick

            ''シートの初期設定
            P_fncSheetFormat()

            ''明細表示
            P_fncDisp()

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        Finally
            ' Drawing is restored even when formatting or loading throws, so the form never stays
            ' frozen after a load error.
            eshList.Redraw = True

        End Try

    End Sub

    ''' <summary>
    ''' フォームクローズ時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub frmMST041_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form once it has closed; an error here is reported in a message box, not
        ' rethrown.
        Try
            ''フォームクローズ時の処理（解放）
            Me.Dispose()

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        End Try

    End Sub

    ''' <summary>
    ''' フォームクロージング時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub frmMST041_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Unsaved edits raise a Yes/No prompt with No as the default button; answering No sets
            ' e.Cancel, so the form stays open with the edits intact.
            If F_UpdateFlg = True Then
                '保存されていません。よろしいですか？
                If modBaseFunction.G_fncMsgBox( _
                     "保存されていません。よろしいですか？", _
                     MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                     My.Application.Info.Title) = MsgBoxResult.No _
                     Then e.Cancel = True
            End If

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        End Try

    End Sub

    ''' <summary>
    ''' フォームのキー処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub frmMST041_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Ctrl+F moves focus to the search box of the MDI parent, and the cast requires that
            ' parent to be a frmREG090. A form shown without an MDI parent ignores the key.
            If e.Control = True AndAlso e.KeyCode = Keys.F AndAlso Me.MdiParent IsNot Nothing Then
                '検索欄にフォーカス
                CType(Me.MdiParent, frmREG090).txtSearch.Focus()
            End If

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        End Try

    End Sub

    ''' <summary>
    ''' シート行ヘッダークリック時の処理（行挿入）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub eshListRowHeaders_HeadersClick(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs)
        ' The new row goes directly below the double-clicked header. Double-clicking the header of
        ' the third row (index 2) inserts at index 3 and copies index 2 into it.
        Dim curRow As Integer = e.Row + 1

        Try
            ' A negative row means the double-click did not land on a data row, so nothing is
            ' inserted.
            If e.Row < 0 Then
                Exit Sub
            End If

            ' Drawing is suspended for the insert and copy, and the Finally block restores it on
            ' every path, including this early exit.
            eshList.Redraw = False

            ''行挿入
            eshList.InsertRow(curRow, False)

            ' Copies every column of the clicked row, values and formatting alike
            ' (DataTransferMode.All), into the new row. The resulting duplicate material code is
            ' left for the user to change; btnReg_Click rejects it if it is kept.
            eshList.Copy(New GrapeCity.Win.ElTabelle.Range(0, e.Row, eshList.MaxColumns - 1, e.Row), New GrapeCity.Win.ElTabelle.Position(0, curRow), GrapeCity.Win.ElTabelle.DataTransferMode.All)

            F_UpdateFlg = True

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        Finally
            eshList.Redraw = True

        End Try

    End Sub

    ''' <summary>
    ''' シートのダブルクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub eshList_CellDoubleClick(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs) Handles eshList.CellDoubleClick
        ' Only the clicked position matters here; other event data is ignored.
        Dim intColNo As Integer   '列番号
        Dim intRowNo As Integer   '行番号

        Dim objLst000 As frmLST000.Lst000_Return

        Try
            intColNo = e.Column
            intRowNo = e.Row

            Select Case intColNo
                ' Only the supplier code and name columns open the search dialog, and it is opened
                ' the same way from either column.
                Case LIST_COL_NO.TRADE_CD, LIST_COL_NO.TRADE_NM
                    ''仕入先検索
                    Using frmSearch As New frmLST000
                        With frmSearch
                            objLst000 = .F_fncShow(4, "", "", "", False)

                            ' On cancel (blnReturn False) the row is left untouched. A confirmed
                            ' pick writes the returned code and name straight into the row, with
                            ' no master lookup and no zero padding.
                            If objLst000.blnReturn = True Then
                                eshList(LIST_COL_NO.TRADE_CD, intRowNo).Text = objLst000.strCode
                                eshList(LIST_COL_NO.TRADE_NM, intRowNo).Text = objLst000.strName
                                F_UpdateFlg = True
                            End If
                        End With
                    End Using

                ' Double-clicks on any other column do nothing.
                Case Else

            End Select

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        End Try

    End Sub

    ''' <summary>
    ''' キー押下時の処理（行追加時）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub eshList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eshList.KeyDown
        Try

            ' Pressing Down on the last row while in overwrite mode and not editing grows the
            ' sheet by one blank row, so entry can continue past the preset rows. The blank row
            ' alone already marks the form as modified.
            If e.KeyCode = Keys.Down AndAlso _
                eshList.EditType = GrapeCity.Win.ElTabelle.EditType.Overwrite AndAlso _
                eshList.EditState = False AndAlso _
                eshList.ActivePosition.Row = eshList.MaxRows - 1 Then

                eshList.Redraw = False

                ''行を１行追加する
                eshList.MaxRows += 1

                ' The added row is blank, so registration and P_fncInsertSql skip it unless the
                ' user fills in a material code or name.
                F_UpdateFlg = True
            End If

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        Finally
            eshList.Redraw = True

        End Try
    End Sub

    ''' <summary>
    ''' セル遷移時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub eshList_EnteredCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles eshList.EnteredCell
        Try
            ' Snapshot of the entered cell as its Text concatenated with its Value; LeaveCell
            ' compares the same expression to detect a change.
            P_strNoTmp = eshList.ActiveCell.Text & eshList.ActiveCell.Value

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        End Try

    End Sub

    ''' <summary>
    ''' セルが前のセルから変わった時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub eshList_LeaveCell(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.LeaveCellEventArgs) Handles eshList.LeaveCell
        Try
            ' The code treats ActiveCell as the cell being left and e.NewPosition as the
            ' destination. Unchanged content skips padding and the name lookup, so moving through
            ' cells without typing does not set F_UpdateFlg.
            If P_strNoTmp <> eshList.ActiveCell.Text & eshList.ActiveCell.Value Then
                ''現在選択しているセル座標を設定
                Dim intColNo As Integer = eshList.ActivePosition.Column  '列番号
                Dim intRowNo As Integer = eshList.ActivePosition.Row     '行番号

                Me.Cursor = Cursors.WaitCursor

                eshList(intColNo, intRowNo).Value = eshList.ActiveCell.Value

                Select Case intColNo
                    Case LIST_COL_NO.MATERIAL_CD, LIST_COL_NO.TRADE_CD
                        ''桁数が足りない場合に０を先頭に付与
                        If eshList.ActiveCell.Text <> "" Then
                            ' Left-pads a non-empty code with zeros to the editor's MaxLength.
                            ' With a MaxLength of 4, typing 7 gives 0007 and 123 gives 0123, which
                            ' lets these codes pass the exact-length checks in btnReg_Click.
                            eshList.ActiveCell.Text = eshList.ActiveCell.Text.PadLeft(CType(eshList.ActiveCell.Editor, TextEditor).MaxLength, "0"c)
                            eshList(intColNo, intRowNo).Text = eshList.ActiveCell.Text
                        End If

                End Select

                ' The name column (TRADE_CD + 1) is cleared first, and a non-empty code is then
                ' looked up in the supplier master. If no name comes back, the code itself is
                ' wiped, so an unknown supplier code leaves both cells blank.
                If intColNo = LIST_COL_NO.TRADE_CD Then
                    eshList(intColNo + 1, intRowNo).Text = ""
                    If eshList(intColNo, intRowNo).Text <> "" Then
                        eshList(intColNo + 1, intRowNo).Text = G_fncGetMasterName(MASTER_NO.TRADE, eshList(intColNo, intRowNo).Text)
                        If eshList(intColNo + 1, intRowNo).Text = "" Then eshList(intColNo, intRowNo).Text = ""
                    End If
                End If

                ' Set only when the cell content actually changed, per the snapshot comparison
                ' above.
                F_UpdateFlg = True

            End If

            ' The list-edit button is enabled only when the destination is the class or unit
            ' column, the two columns btnMst000_Click handles. This check runs on every cell move,
            ' changed or not.
            If e.NewPosition.Column = LIST_COL_NO.CLASS_CD OrElse e.NewPosition.Column = LIST_COL_NO.UNIT Then
                btnMst000.Enabled = True
            Else
                btnMst000.Enabled = False
            End If

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        Finally
            ' Resets the cursor even when no change was found and the wait cursor was never set.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Any value change raised by the sheet marks the form as modified, and the close and redisplay
    ''' prompts check that flag.
    ''' </summary>
    Private Sub eshList_ValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles eshList.ValueChanged

        Try
            F_UpdateFlg = True

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        End Try
    End Sub

    ''' <summary>
    ''' リスト編集ボタンの押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnMst000_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMst000.Click
        Try
            Dim intColNo As Integer   '列番号

            ' Does nothing when the sheet has no rows or no active cell. The column used is the
            ' active one, which LeaveCell only enables this button for when it is class or unit.
            If eshList.MaxRows > 0 AndAlso (Not eshList.ActiveCell Is Nothing) Then
                ''列番号の取得
                intColNo = eshList.ActivePosition.Column

                ' For the unit column, the list editor runs first and the combo editor is then
                ' rebuilt from the edited list. Each row's text is parked in UNIT_NM (UNIT + 1)
                ' before the rebuild and written back after it, so the entries are restored.
                If intColNo = LIST_COL_NO.UNIT Then
                    ''リスト編集
                    Using frmListEdit As New frmMST015
                        With frmListEdit
                            ' Passes the column's Tag and header caption to the list editor. The
                            ' same Tag is handed to G_fncSetSuperiorComboEditor below, so the
                            ' rebuilt combo reads the list that was just edited.
                            .F_fncShow(eshList.Columns(intColNo).Tag, eshList.ColumnHeaders(intColNo, 0).Value, 4)
                        End With
                    End Using

                    ' The wait cursor and frozen drawing cover only the copy-and-rebuild work, not
                    ' the modal editor above.
                    Me.Cursor = Cursors.WaitCursor
                    eshList.Redraw = False

                    ''一括設定列にコピー
                    For intRow As Integer = 0 To eshList.MaxRows - 1
                        eshList(intColNo + 1, intRow).Text = eshList(intColNo, intRow).Text
                    Next

                    ''コード種類サーチ処理（スーパーコンボエディタの設定）
                    G_fncSetSuperiorComboEditor( _
                    eshList, intColNo, 15, eshList.Columns(intColNo).Tag, True, System.Windows.Forms.ImeMode.Hiragana, True)

                    ''一括設定列から元の列にコピー
                    For intRow As Integer = 0 To eshList.MaxRows - 1
                        ' Restores by text, matching how the unit column is stored as plain text
                        ' by P_fncInsertSql.
                        eshList(intColNo, intRow).Text = eshList(intColNo + 1, intRow).Text
                    Next

                End If

                ' The class column follows the same park, rebuild and restore pattern. Here each
                ' row's combo value selected by TargetMember.Text is saved and later restored with
                ' G_fncSetSupComboValue, the same member P_fncDisp loads it by and P_fncInsertSql
                ' saves it by.
                If intColNo = LIST_COL_NO.CLASS_CD Then
                    Using frmListEdit01 As New frmMST015_01
                        With frmListEdit01
                            .F_fncShow( _
            eshList.Columns(intColNo).Tag, eshList.ColumnHeaders(intColNo, 0).Value, 3, 40)
                        End With
                    End Using

                    ' Both branches can set the wait cursor and freeze drawing; the Finally block
                    ' resets both whichever branch ran.
                    Me.Cursor = Cursors.WaitCursor
                    eshList.Redraw = False

                    ''一括設定列にコピー
                    For intRow As Integer = 0 To eshList.MaxRows - 1
                        eshList(intColNo + 1, intRow).Text = G_fncGetSupComboValue(eshList(intColNo, intRow), TargetMember.Text)
                    Next

                    ''コード種類サーチ処理（スーパーコンボエディタの設定）
                    G_fncSetSuperiorComboEditor( _
                    eshList, intColNo, 15, eshList.Columns(intColNo).Tag, False, System.Windows.Forms.ImeMode.Disable, True)

                    ''一括設定列から元の列にコピー
                    For intRow As Integer = 0 To eshList.MaxRows - 1
                        G_fncSetSupComboValue(eshList(intColNo, intRow), eshList(intColNo + 1, intRow).Text, TargetMember.Text)
                    Next

                End If

            End If

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        Finally
            ' Restores drawing and cursor for either branch and for an error raised partway
            ' through.
            eshList.Redraw = True
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Excel出力ボタンの押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnExcelOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcelOutput.Click
        Try
            ' Export runs on a temporary layout. Each combo column's text is copied into its
            ' hidden partner, which takes the same width and colour. The combo columns are then
            ' hidden and the partners shown, the sheet is exported, and Finally swaps the layout
            ' back.
            Me.Cursor = Cursors.WaitCursor
            eshList.Redraw = False

            ''一時的に表示していない列をセットする
            For intRow As Integer = 0 To eshList.MaxRows - 1
                ' Copies the shown text, not the stored value, so the exported class and flag
                ' cells contain the same words the user sees in the combos.
                eshList(LIST_COL_NO.CLASS_NM, intRow).Text = eshList(LIST_COL_NO.CLASS_CD, intRow).Text
                eshList(LIST_COL_NO.UNIT_NM, intRow).Text = eshList(LIST_COL_NO.UNIT, intRow).Text
                eshList(LIST_COL_NO.UNSETTLE_FLG_NM, intRow).Text = eshList(LIST_COL_NO.UNSETTLE_FLG, intRow).Text
                eshList.Columns(LIST_COL_NO.CLASS_NM).Width = eshList.Columns(LIST_COL_NO.CLASS_CD).Width
                eshList.Columns(LIST_COL_NO.UNIT_NM).Width = eshList.Columns(LIST_COL_NO.UNIT).Width
                eshList.Columns(LIST_COL_NO.UNSETTLE_FLG_NM).Width = eshList.Columns(LIST_COL_NO.UNSETTLE_FLG).Width
                eshList.Columns(LIST_COL_NO.CLASS_NM).BackColor = eshList.Columns(LIST_COL_NO.CLASS_CD).BackColor
                eshList.Columns(LIST_COL_NO.UNIT_NM).BackColor = eshList.Columns(LIST_COL_NO.UNIT).BackColor
                eshList.Columns(LIST_COL_NO.UNSETTLE_FLG_NM).BackColor = eshList.Columns(LIST_COL_NO.UNSETTLE_FLG).BackColor
            Next

            eshList.Columns(LIST_COL_NO.CLASS_CD).Hidden = True
            eshList.Columns(LIST_COL_NO.CLASS_NM).Hidden = False
            eshList.Columns(LIST_COL_NO.UNIT).Hidden = True
            eshList.Columns(LIST_COL_NO.UNIT_NM).Hidden = False
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG).Hidden = True
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG_NM).Hidden = False
            ' Drawing is turned back on before export, so the sheet is exported in the swapped
            ' layout.
            eshList.Redraw = True

            ''エクセル出力
            modBaseFunction.G_fncExcelOutput( _
            eshList, P_fncGetMasterExcelName)

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        Finally
            ''一時的に設定した列を隠す
            eshList.Redraw = False
            ' Restore the normal layout: code columns visible, name columns hidden, also when the
            ' export failed.
            eshList.Columns(LIST_COL_NO.CLASS_CD).Hidden = False
            eshList.Columns(LIST_COL_NO.CLASS_NM).Hidden = True
            eshList.Columns(LIST_COL_NO.UNIT).Hidden = False
            eshList.Columns(LIST_COL_NO.UNIT_NM).Hidden = True
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG).Hidden = False
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG_NM).Hidden = True
            eshList.Redraw = True
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' 再表示ボタンの押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        ' Redisplay discards unsaved edits only after confirmation, and answering No returns
        ' before anything is reloaded. P_fncDisp then clears F_UpdateFlg.
        Try
            ''編集されていた場合は、保存確認ダイアログを表示
            If F_UpdateFlg = True Then
                ''保存されていません。よろしいですか？
                If modBaseFunction.G_fncMsgBox( _
                     "保存されていません。よろしいですか？", _
                     MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                     My.Application.Info.Title) = MsgBoxResult.No _
                         Then Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            eshList.Redraw = False

            ''表示処理
            P_fncDisp()

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        Finally
            eshList.Redraw = True
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' 登録ボタンの押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReg.Click
        Try
            Dim intRowNo As Integer                        '行番号
            Dim intColNo As Integer                        '列番号
            Dim intIndexNo As Integer                      '添え字
            Dim strHeaderData As String                    'ヘッダーデータ

            ' Validation stops at the first failing row and column. It selects that cell and
            ' returns before any database work, so a failed check never touches BMT041.
            Me.Cursor = Cursors.WaitCursor

            ''ソートを解除
            eshList.ClearSortString()

            ''メッセージクリア
            strHeaderData = ""
            G_fncSetStatusLabel(strHeaderData)

            eshList.Redraw = False

            ''コード・名称とも未入力の行は空行とみなし、チェックしない
            For intRowNo = 0 To eshList.MaxRows - 1

                ' A row with both material code and name empty counts as blank. It is skipped here
                ' and in P_fncInsertSql, so validation and saving agree on which rows count. A row
                ' with only a name is still validated and fails the code checks.
                If eshList(LIST_COL_NO.MATERIAL_CD, intRowNo).Text = "" AndAlso _
                   eshList(LIST_COL_NO.MATERIAL_NM, intRowNo).Text = "" Then
                    Continue For
                End If

                ''チェック処理
                ''↓項目が１つでも必須かのチェックする場合は、ループの外にチェック処理を記述してください。

                ''必須入力チェック
                For intColNo = 0 To eshList.MaxColumns - 1
                    ''隠し列ではなく、必須の場合
                    If eshList.Columns(intColNo).Hidden = False AndAlso _
                           G_fncSheetNeedCheck(eshList, eshList(intColNo, intRowNo), eshList.ColumnHeaders(intColNo, 0).Value) = False Then
                        ' Only visible columns are checked for required input, so the hidden
                        ' partner columns never block registration. On a failure the offending
                        ' cell is selected and registration stops.
                        eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(intColNo, intRowNo)
                        Exit Sub
                    End If
                Next

                '発注品目コードの長さチェック
                If LenB(eshList(LIST_COL_NO.MATERIAL_CD, intRowNo).Text) <> 4 Then
                    ' The material code must have a LenB of exactly 4. 0012 passes, while an
                    ' unpadded 12 fails and the cell is selected.
                    eshList.Redraw = True
                    modBaseFunction.G_fncMsgBox( _
                    eshList.ColumnHeaders(LIST_COL_NO.MATERIAL_CD, 0).Value & "が誤っています。", _
                    MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                    My.Application.Info.Title)
                    eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(LIST_COL_NO.MATERIAL_CD, intRowNo)
                    eshList.Focus()
                    Exit Sub
                End If

                ''単位の長さチェック（全角２文字以内）
                If LenB(eshList(LIST_COL_NO.UNIT, intRowNo).Text) > 4 Then
                    ' Unit allows a LenB of up to 4, which the message calls two full-width
                    ' characters. An empty unit passes this test and is left to the required
                    ' check.
                    eshList.Redraw = True
                    modBaseFunction.G_fncMsgBox( _
                    eshList.ColumnHeaders(LIST_COL_NO.UNIT, 0).Value & "は全角２文字以内で" & _
                    "入力してください。", _
                    MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                    My.Application.Info.Title)
                    eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(LIST_COL_NO.UNIT, intRowNo)
                    eshList.Focus()
                    Exit Sub
                End If

                ''仕入先コードの長さチェック
                ''※仕入先コードは未入力の場合も有
                If eshList(LIST_COL_NO.TRADE_CD, intRowNo).Text <> "" Then
                    ' The supplier code is optional, but when present it must have a LenB of 4 and
                    ' resolve to a name in the supplier master. The looked-up name is written into
                    ' TRADE_NM, so validation also refreshes the shown name.
                    If LenB(eshList(LIST_COL_NO.TRADE_CD, intRowNo).Text) <> 4 Then
                        eshList.Redraw = True
                        modBaseFunction.G_fncMsgBox( _
                        eshList.ColumnHeaders(LIST_COL_NO.TRADE_CD, 0).Value & "が誤っています。", _
                        MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                        My.Application.Info.Title)
                        eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(LIST_COL_NO.TRADE_CD, intRowNo)
                        eshList.Focus()
                        Exit Sub
                    Else
                        eshList(LIST_COL_NO.TRADE_NM, intRowNo).Text = G_fncGetMasterName(MASTER_NO.TRADE, eshList(LIST_COL_NO.TRADE_CD, intRowNo).Text)
                        If eshList(LIST_COL_NO.TRADE_NM, intRowNo).Text = "" Then
                            eshList.Redraw = True
                            modBaseFunction.G_fncMsgBox( _
                            eshList.ColumnHeaders(LIST_COL_NO.TRADE_CD, 0).Value & "が誤っています。" & _
                            vbCrLf & "存在しない仕入先コードです。", _
                            MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                            My.Application.Info.Title)
                            eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(LIST_COL_NO.TRADE_CD, intRowNo)
                            eshList.Focus()
                            Exit Sub
                        End If

                    End If
                End If

                ''重複チェック
                For intIndexNo = intRowNo + 1 To eshList.MaxRows - 1
                    ''発注品目コードのチェックを行い、同じ物が有った場合にエラーとする
                    If eshList(LIST_COL_NO.MATERIAL_CD, intRowNo).Text = eshList(LIST_COL_NO.MATERIAL_CD, intIndexNo).Text Then
                        ' Each row is compared only with later rows, so every pair is checked
                        ' once. Blank rows cannot match, because the current row has already
                        ' passed the four-length check. The message shows 1-based numbers (indexes
                        ' 1 and 4 appear as rows 2 and 5), and the later row is selected.
                        eshList.Redraw = True
                        modBaseFunction.G_fncMsgBox( _
                        eshList.ColumnHeaders(LIST_COL_NO.MATERIAL_CD, 0).Value & "が重複している為、" & _
                        "登録できません。" & vbCrLf & _
                        "（" & intRowNo + 1 & "行目と" & intIndexNo + 1 & "行目）", _
                        MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                        My.Application.Info.Title)
                        eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(LIST_COL_NO.MATERIAL_CD, intIndexNo)
                        eshList.Focus()
                        Exit Sub
                    End If

                Next
            Next


            ''■データベース更新■
            eshList.Redraw = True
            ' Drawing and cursor are restored before the confirmation prompt; answering No leaves
            ' both the sheet and the database unchanged.
            Me.Cursor = Cursors.Default

            ''登録してもよろしいですか？
            If modBaseFunction.G_fncMsgBox( _
                "登録します。よろしいですか？", _
                MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                My.Application.Info.Title) = MsgBoxResult.Yes Then

                ' BeginTransaction comes before the delete-and-reinsert in P_fncInsertSql, so any
                ' failure while inserting is rolled back and the table keeps its previous rows.
                Me.Cursor = Cursors.WaitCursor

                ''トランザクション開始
                G_objDbClient.BeginTransaction()

                Try
                    eshList.Redraw = False

                    ''インサートSQL文実行
                    P_fncInsertSql()

                    eshList.Redraw = True

                    ''コミット
                    G_objDbClient.Commit()

                    '登録しました。
                    modBaseFunction.G_fncMsgBox( _
                        "登録しました。", _
                        MsgBoxStyle.OkOnly + MsgBoxStyle.Information, _
                        My.Application.Info.Title)

                    eshList.Redraw = False

                    ' After commit the sheet is reloaded from the database, which orders rows by
                    ' material code and clears F_UpdateFlg.
                    P_fncDisp()

                Catch ex As Exception
                    ''ロールバック
                    G_objDbClient.Rollback()

                    ''エラー処理
                    modBaseFunction.G_fncMsgBox( _
                        Me.Text & "でエラーが発生しました。" & vbCrLf & _
                        "内容：" & ex.Message, _
                        MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                        My.Application.Info.Title)
                End Try

            End If

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        Finally
            eshList.Redraw = True
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' 閉じるボタンの押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Close raises FormClosing, where unsaved edits are confirmed.
            Me.Close()

        Catch ex As Exception
            ''エラー処理
            modBaseFunction.G_fncMsgBox( _
                Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message, _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                My.Application.Info.Title)

        End Try

    End Sub

#End Region

#Region " Privateメソッド"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     シートの初期設定を行う
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Private Function P_fncSheetFormat() As Boolean
        ' Builds the fixed 13-column layout that LIST_COL_NO indexes, starting with 50 rows. It
        ' sets the editors that the rest of the form reads through, so it must run before
        ' P_fncDisp.
        Try
            ''***** シート初期設定 *****
            ''シートにショートカットキーを設定する
            Dim IntArrEnter() As Integer = {GrapeCity.Win.ElTabelle.KeyAction.NextCellWithWrap}
            ' Enter is mapped to NextCellWithWrap, moving to the next cell and wrapping at the end
            ' of a row.
            eshList.ShortCuts.Add(Keys.Enter, IntArrEnter)

            ''コピー／貼り付けの有効化
            eshList.AllowClipboard = True

            ''列数設定
            eshList.MaxColumns = 13

            ''行数設定
            eshList.MaxRows = 50

            ''フォント設定
            eshList.Font = New Font("ＭＳ ゴシック", 9)
            ''文字色設定
            eshList.ForeColor = Color.Black
            ''使用不可時文字色設定
            eshList.DisabledForeColor = Color.Black

            ''自動ソート有効化
            eshList.AutoSort = True
            ''編集のハイライト
            eshList.HighlightEditText = True

            ''行ヘッダーを表示する
            eshList.RowHeaders.Visible = True
            ''ユーザーによる列幅を変更可とする
            eshList.ColumnHeaders.AllowResize = True
            ''行の色分け
            eshList.RowHeaders.HighLight = True

            ''行ヘッダーのフォント設定
            eshList.RowHeaders.Font = New Font("ＭＳ ゴシック", 9)

            ''列ヘッダー設定
            eshList.ColumnHeaders(LIST_COL_NO.MATERIAL_CD, 0).Value = "発注品目コード"          ''発注品目コード
            eshList.ColumnHeaders(LIST_COL_NO.MATERIAL_NM, 0).Value = "品目名称"                ''品目名称
            eshList.ColumnHeaders(LIST_COL_NO.CLASS_CD, 0).Value = "分類"                       ''分類
            eshList.ColumnHeaders(LIST_COL_NO.CLASS_NM, 0).Value = "分類"                       ''分類名
            eshList.ColumnHeaders(LIST_COL_NO.UNIT, 0).Value = "単位"                           ''単位コード
            eshList.ColumnHeaders(LIST_COL_NO.UNIT_NM, 0).Value = "単位"                        ''単位名
            eshList.ColumnHeaders(LIST_COL_NO.TRD_PRICE, 0).Value = "仕入単価"                  ''仕入単価
            eshList.ColumnHeaders(LIST_COL_NO.LOT_ORDER_CNT, 0).Value = "ロット発注数"          ''ロット発注数
            eshList.ColumnHeaders(LIST_COL_NO.TRADE_CD, 0).Value = "仕入先コード"               ''仕入先コード
            eshList.ColumnHeaders(LIST_COL_NO.TRADE_NM, 0).Value = "仕入先名"                   ''仕入先名
            eshList.ColumnHeaders(LIST_COL_NO.UNSETTLE_FLG, 0).Value = "諸口フラグ"             ''諸口フラグ
            eshList.ColumnHeaders(LIST_COL_NO.UNSETTLE_FLG_NM, 0).Value = "諸口フラグ"          ''諸口フラグ名
            eshList.ColumnHeaders(LIST_COL_NO.MEMO, 0).Value = "備考"                           ''備考

            ''背景色設定（必須、読込専用項目などの色分け用）
            ''必須にする場合は、「"項目数".BackColor = G_stcUserInfo.objSheetNeedColor」のように設定してください。
            ''※項目数は０から数えるため、１番目の項目ならば「ColumnHeaders(0, 0).BackColor」と設定
            ''未入力チェックや読込専用チェックなどの入力チェック時に未入力不可、更新不可を判断しています。
            eshList.Columns(LIST_COL_NO.MATERIAL_CD).BackColor = G_stcUserInfo.objSheetNeedColor        ''発注品目コード
            eshList.Columns(LIST_COL_NO.MATERIAL_NM).BackColor = G_stcUserInfo.objSheetNeedColor        ''品目名称
            eshList.Columns(LIST_COL_NO.CLASS_CD).BackColor = G_stcUserInfo.objSheetNeedColor           ''分類
            eshList.Columns(LIST_COL_NO.UNIT).BackColor = G_stcUserInfo.objSheetNeedColor               ''単位
            eshList.Columns(LIST_COL_NO.TRD_PRICE).BackColor = G_stcUserInfo.objSheetNeedColor          ''仕入単価
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG).BackColor = G_stcUserInfo.objSheetNeedColor   ''諸口フラグ

            ''列幅
            eshList.Columns(LIST_COL_NO.MATERIAL_CD).Width = 88      ''発注品目コード
            eshList.Columns(LIST_COL_NO.MATERIAL_NM).Width = 240     ''品目名称
            eshList.Columns(LIST_COL_NO.CLASS_CD).Width = 160        ''分類
            eshList.Columns(LIST_COL_NO.UNIT).Width = 60             ''単位
            eshList.Columns(LIST_COL_NO.TRD_PRICE).Width = 96        ''仕入単価
            eshList.Columns(LIST_COL_NO.LOT_ORDER_CNT).Width = 80    ''ロット発注数
            eshList.Columns(LIST_COL_NO.TRADE_CD).Width = 80         ''仕入先コード
            eshList.Columns(LIST_COL_NO.TRADE_NM).Width = 200        ''仕入先名
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG).Width = 72     ''諸口フラグ
            eshList.Columns(LIST_COL_NO.MEMO).Width = 200            ''備考

            ' The three hidden partners stay hidden in normal use, and only btnExcelOutput_Click
            ' shows them, temporarily. TRADE_NM is not among them and stays visible.
            eshList.Columns(LIST_COL_NO.CLASS_NM).Hidden = True                             ''分類名
            eshList.Columns(LIST_COL_NO.UNIT_NM).Hidden = True                              ''単位名
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG_NM).Hidden = True                      ''諸口フラグ名

            ''データタイプ・入力規則設定
            G_fncSetTextEditor(eshList, LIST_COL_NO.MATERIAL_CD, 4, _
                               ImeMode.Disable, True)
            G_fncSetTextEditor(eshList, LIST_COL_NO.MATERIAL_NM, 60, _
                               ImeMode.Hiragana, False)
            ' Class and the unsettle flag use combos built from the lists keyed CLASS and
            ' UNSETTLE_FLG, with IME disabled, and are read and written elsewhere through
            ' TargetMember.Text. The unit combo, keyed M_UNIT, takes Hiragana input and is stored
            ' as its text.
            G_fncSetSuperiorComboEditor(eshList, LIST_COL_NO.CLASS_CD, 15, _
                                         "CLASS", False, System.Windows.Forms.ImeMode.Disable, True)
            G_fncSetSuperiorComboEditor(eshList, LIST_COL_NO.UNIT, 15, _
                                         "M_UNIT", True, System.Windows.Forms.ImeMode.Hiragana, True)
            G_fncSetNumberEditor(eshList, LIST_COL_NO.TRD_PRICE, 12, 2, -999999999.99D, 999999999.99D)
            G_fncSetNumberEditor(eshList, LIST_COL_NO.LOT_ORDER_CNT, 7, 0, -9999999, 9999999)
            G_fncSetTextEditor(eshList, LIST_COL_NO.TRADE_CD, 4, _
                               ImeMode.Disable, True)
            ' The supplier name is a label, filled by the LeaveCell lookup, the search dialog or
            ' the registration check.
            G_fncSetLabelEditor(eshList, LIST_COL_NO.TRADE_NM)
            G_fncSetSuperiorComboEditor(eshList, LIST_COL_NO.UNSETTLE_FLG, 4, _
                                         "UNSETTLE_FLG", False, System.Windows.Forms.ImeMode.Disable, True)
            G_fncSetTextEditor(eshList, LIST_COL_NO.MEMO, 100, _
                               ImeMode.Hiragana, False)

            ' Draws dotted bold borders on every cell ("*:*") in the user's sheet line colour.
            eshList.SetBorder( _
            New GrapeCity.Win.ElTabelle.Range("*:*"), New GrapeCity.Win.ElTabelle.BorderLine(G_stcUserInfo.objSheetLineColor, GrapeCity.Win.ElTabelle.BorderLineStyle.DotBold), _
            GrapeCity.Win.ElTabelle.Borders.All)

        Catch

            ''エラーをそのまま返す
            Throw
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     データの表示を行う
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Private Function P_fncDisp() As Boolean
        Dim strSb As StringBuilder

        Try
            ''■詳細情報を取得
            ''（SQL文の作成）
            strSb = New StringBuilder

            ' Each combo column is selected as NULL while its stored value is aliased into the
            ' hidden partner: CLASS_CD arrives in CLASS_NM, UNIT in UNIT_NM and UNSETTLE_FLG in
            ' UNSETTLE_FLG_NM. The loop below moves them into the visible columns. The select list
            ' follows LIST_COL_NO order column for column.
            strSb.Append(" SELECT BMT041.MATERIAL_CD ")
            strSb.Append("       ,BMT041.MATERIAL_NM ")
            strSb.Append("       ,NULL                 AS CLASS_CD ")   ''分類
            strSb.Append("       ,BMT041.CLASS_CD      AS CLASS_NM ")   ''分類
            strSb.Append("       ,NULL                 AS UNIT ")       ''単位
            strSb.Append("       ,BMT041.UNIT          AS UNIT_NM ")      ''単位名
            strSb.Append("       ,BMT041.TRD_PRICE ")                    ''仕入単価
            strSb.Append("       ,BMT041.LOT_ORDER_CNT ")                ''ロット発注数
            strSb.Append("       ,BMT041.TRADE_CD ")                     ''仕入先コード
            strSb.Append("       ,BMT004.TRADE_NM ")                     ''仕入先名
            strSb.Append("       ,NULL                 AS UNSETTLE_FLG ")    ''諸口フラグ
            strSb.Append("       ,BMT041.UNSETTLE_FLG  AS UNSETTLE_FLG_NM ")    ''諸口フラグ名
            strSb.Append("       ,BMT041.MEMO ")                         ''備考
            ' The left join keeps items with no matching supplier in BMT004; for those rows
            ' TRADE_NM is NULL.
            strSb.Append(" FROM   BMT041 LEFT OUTER JOIN BMT004 ON BMT004.TRADE_CD = BMT041.TRADE_CD ")
            strSb.Append(" ORDER BY BMT041.MATERIAL_CD ")

            ' The sheet is emptied and unbound before loading, so rows from the previous display
            ' do not remain.
            eshList.MaxRows = 0

            ''データセット→シート移送
            eshList.DataSource = Nothing

            G_fncSqlToSheet(strSb.ToString, eshList, True, -1, -1)

            If eshList.MaxRows > 0 Then
                ''分類の初期化
                G_fncSetSupComboValue(eshList(LIST_COL_NO.CLASS_CD, 0), "", TargetMember.Text)
            End If

            ''詳細情報表示処理
            For intRow As Integer = 0 To eshList.MaxRows - 1

                ' For each row, the stored class is set into the class combo by TargetMember.Text,
                ' the unit text is copied across, and the flag is set into its combo. The class
                ' and flag partners are then overwritten with the combos' shown text.
                G_fncSetSupComboValue(eshList(LIST_COL_NO.CLASS_CD, intRow), eshList(LIST_COL_NO.CLASS_NM, intRow).Text, TargetMember.Text)

                eshList(LIST_COL_NO.UNIT, intRow).Text = eshList(LIST_COL_NO.UNIT_NM, intRow).Text

                G_fncSetSupComboValue(eshList(LIST_COL_NO.UNSETTLE_FLG, intRow), eshList(LIST_COL_NO.UNSETTLE_FLG_NM, intRow).Text, TargetMember.Text)

                eshList(LIST_COL_NO.CLASS_NM, intRow).Text = eshList(LIST_COL_NO.CLASS_CD, intRow).Text

                eshList(LIST_COL_NO.UNSETTLE_FLG_NM, intRow).Text = eshList(LIST_COL_NO.UNSETTLE_FLG, intRow).Text

            Next

            ' At least 50 rows are kept for entry: a table with 80 rows shows 80, and one with 10
            ' shows those 10 plus 40 blank rows.
            If eshList.MaxRows < 50 Then eshList.MaxRows = 50

            ''初期行でフォーカス
            If eshList.MaxRows > 0 AndAlso eshList.MaxColumns > 0 Then
                ' Focuses the top-left cell; the snapshot below then matches it, so the first
                ' LeaveCell compares against the right content.
                eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(0, 0)
            End If

            ''フォーカスされているコードを保持
            ''エラーチェック用
            P_strNoTmp = eshList.ActiveCell.Text & eshList.ActiveCell.Value

            btnMst000.Enabled = False

            ' F_UpdateFlg is cleared last, after all the cell writes above, so a fresh load counts
            ' as unmodified.
            F_UpdateFlg = False

        Catch
            ''エラーをそのまま返す
            Throw
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     Insert文の実行
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Private Function P_fncInsertSql() As Boolean
        Dim strSql As StringBuilder  ''SQL文

        ' Replaces the whole table: every BMT041 row is deleted and each non-blank sheet row is
        ' inserted, so rows cleared from the sheet disappear from the table. It opens no
        ' transaction itself, and all-or-nothing behaviour comes from the one btnReg_Click opens.
        Try
            ''発注品目マスタのデータを削除
            G_objDbClient.ExecuteNonQuery(" DELETE FROM BMT041 ")

            ''マスタ用SQL文作成
            For intRow As Integer = 0 To eshList.MaxRows - 1

                ''空行の場合は処理を行わない
                If eshList(LIST_COL_NO.MATERIAL_CD, intRow).Text = "" AndAlso _
                   eshList(LIST_COL_NO.MATERIAL_NM, intRow).Text = "" Then
                    ' Uses the same blank-row test as the validation loop in btnReg_Click, so only
                    ' validated rows are inserted.
                    Continue For
                End If

                ''発注品目マスタに行データを追加
                strSql = New StringBuilder
                strSql.Append(" INSERT INTO BMT041 ")
                strSql.Append(" ( ")
                strSql.Append("     [MATERIAL_CD] ")          ''発注品目コード
                strSql.Append("    ,[DEL_FLG] ")              ''削除フラグ
                strSql.Append("    ,[DEL_DT] ")               ''削除日時
                strSql.Append("    ,[UPDT_DT] ")              ''更新日時
                strSql.Append("    ,[UPDT_USER] ")            ''更新者
                strSql.Append("    ,[ISRT_DT] ")              ''作成日時
                strSql.Append("    ,[ISRT_USER] ")            ''作成者
                strSql.Append("    ,[MATERIAL_NM] ")          ''品目名称
                strSql.Append("    ,[CLASS_CD] ")             ''分類
                strSql.Append("    ,[UNIT] ")                 ''単位
                strSql.Append("    ,[TRD_PRICE] ")            ''仕入単価
                strSql.Append("    ,[LOT_ORDER_CNT] ")        ''ロット発注数
                strSql.Append("    ,[TRADE_CD] ")             ''仕入先コード
                strSql.Append("    ,[UNSETTLE_FLG] ")         ''諸口フラグ
                strSql.Append("    ,[OUT_ORDER] ")            ''出力順
                strSql.Append("    ,[MEMO] ")                 ''備考
                strSql.Append(" ) ")
                strSql.Append(" VALUES ")
                strSql.Append(" ( ")
                strSql.Append("		").Append(ToSql(eshList(LIST_COL_NO.MATERIAL_CD, intRow).Text))    ''発注品目コード
                strSql.Append("    ,0 ")     ''削除フラグ
                strSql.Append("    ,NULL ")      ''削除日時
                strSql.Append("    ,NOW() ")         ''更新日時
                strSql.Append("    ,").Append(ToSql(G_stcUserInfo.strUserCd))   ''更新者
                strSql.Append("    ,NOW() ")         ''作成日時
                strSql.Append("    ,").Append(ToSql(G_stcUserInfo.strUserCd))   ''作成者
                strSql.Append("    ,").Append(ToSql(eshList(LIST_COL_NO.MATERIAL_NM, intRow).Text))    ''品目名称
                ' Class is stored as the combo value selected by TargetMember.Text, the member
                ' P_fncDisp used to load it; an empty class cell becomes NULL.
                If eshList(LIST_COL_NO.CLASS_CD, intRow).Text <> "" Then
                    strSql.Append(",").Append(ToSql(CType(G_fncGetSupComboValue(eshList(LIST_COL_NO.CLASS_CD, intRow), TargetMember.Text), String)))   ''分類
                Else
                    strSql.Append(",NULL")
                End If
                ' Unit is saved as its text, matching how P_fncDisp copied UNIT_NM into the unit
                ' column.
                strSql.Append("    ,").Append(ToSql(eshList(LIST_COL_NO.UNIT, intRow).Text))     ''単位
                ' Price and lot count are taken from each cell's Value rather than its Text.
                strSql.Append("    ,").Append(ToDouble(eshList(LIST_COL_NO.TRD_PRICE, intRow).Value))   ''仕入単価
                strSql.Append("    ,").Append(ToInt(eshList(LIST_COL_NO.LOT_ORDER_CNT, intRow).Value))  ''ロット発注数
                strSql.Append("    ,").Append(ToSql(eshList(LIST_COL_NO.TRADE_CD, intRow).Text))     ''仕入先コード
                ' The unsettle flag is stored as an integer from the combo value, or NULL when the
                ' cell is empty.
                If eshList(LIST_COL_NO.UNSETTLE_FLG, intRow).Text <> "" Then
                    strSql.Append(",").Append(ToInt(G_fncGetSupComboValue(eshList(LIST_COL_NO.UNSETTLE_FLG, intRow), TargetMember.Text)))   ''諸口フラグ
                Else
                    strSql.Append(",NULL")
                End If
                ' OUT_ORDER is written as 0 for every row.
                strSql.Append("    ,0 ")
                strSql.Append("    ,").Append(ToSql(eshList(LIST_COL_NO.MEMO, intRow).Text))       ''備考
                strSql.Append(" ) ")

                ''SQL文の実行
                G_objDbClient.ExecuteNonQuery(strSql.ToString)

            Next

        Catch

            ''エラーをそのまま返す
            Throw
        End Try

    End Function

#End Region

End Class
