' Maintains a supplier master list in an editable ElTabelle sheet, where each sheet row is one
' BMT004 record and its row Tag holds the string array of industry codes saved to BMT071. Load
' builds the sheet layout, then P_fncDisp queries both tables and fills the rows with P_blnEdit
' held False, so those fills are not treated as user edits. The cell events keep the snapshot
' P_strNoTmp and the dirty flag F_UpdateFlg current while the user types. Registering first
' validates every non-blank row, then in one transaction empties both tables, reinserts all rows
' through P_fncInsertSql and reloads.
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors
Imports TORVAVIK.Common.Utility
Imports TORVAVIK.Common.Utility.UtilString
Imports System.Text
Imports BraleVio.modBaseConstant
Imports BraleVio.modBaseFunction
Imports BraleVio.modBaseVariable

Public Class frmMST004
    Inherits frmBaseMaster


#Region "定数"

    '-------------------------------------
    '　列挙定数
    '-------------------------------------
    Private Enum LIST_COL_NO As Integer
        ''' <summary>
        ''' Members are the zero-based sheet column indexes in display order; the 25 values match
        ''' MaxColumns in P_fncSheetFormat. The Excel export and the blank-row tests also address
        ''' columns 0, 1, 7, 8 and 14 to 21 by raw number, so inserting or reordering a member
        ''' shifts all of those as well.
        ''' </summary>
        TRADE_CD
        TRADE_NM
        TRADE_NM_KANA
        FORMAL_NM1
        FORMAL_NM2
        FORMAL_NM3
        TRADE_CHARGE
        ZIP_CD
        ZIP_CD_TEXT
        ADDRESS1
        ADDRESS2
        ADDRESS3
        TEL
        FAX
        TAX_FLG
        TAX_FLG_NM
        TAX_UNIT
        TAX_UNIT_NM
        TAX_ROUND
        TAX_ROUND_NM
        UNSETTLE_FLG
        UNSETTLE_FLG_NM
        MEMO
        INDUSTRY_CD
        INDUSTRY_NM
    End Enum

    '消費税計算
    Private Enum TAX_FLG As Integer
        ''' <summary>
        ''' Compared with the Value member of the tax flag combo: TAXATION is 0 and TAX_FREE is 1.
        ''' The lock-out of the unit and rounding cells and the branch in P_fncInsertSql both depend
        ''' on the combo storing those numbers.
        ''' </summary>
        TAXATION
        TAX_FREE
    End Enum

#End Region

#Region "フォームイベント"
    ''' <summary>
    ''' Redraw stays off while the layout and the first load run, and Finally turns it back on even
    ''' when either throws. The row header double-click handler is attached here by AddHandler
    ''' rather than by a Handles clause.
    ''' </summary>
    Private Sub frmMST004_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            eshList.Redraw = False

            '並び替えのイベント
            AddHandler eshList.RowHeaders.HeaderDoubleClick, AddressOf eshListRowHeaders_HeadersClick

            'シートフォーマット
            P_fncSheetFormat()

            '画面初期表示
            P_fncDisp()

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
        End Try
    End Sub


    Private Sub frmMST004_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The form disposes itself once it has closed; an error at this point is only
            ' reported.
            Me.Dispose()
        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    Private Sub frmMST004_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' F_UpdateFlg is True after any edit since the last load or save. The user must then
            ' confirm leaving, and DefaultButton2 makes No the default answer, which cancels the
            ' close and keeps the edits.
            If F_UpdateFlg Then

                If G_fncMsgBox("保存されていません。よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

#End Region

#Region "キーボードイベント"
    Private Sub frmMST004_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Ctrl+F moves focus to the search box of the MDI parent. DirectCast expects that
            ' parent to be a frmREG090; a parent of another type throws, and the Catch reports it.
            If e.Control AndAlso e.KeyCode = Keys.F AndAlso Not Me.MdiParent Is Nothing Then
                DirectCast(Me.MdiParent, frmREG090).txtSearch.Focus()
            End If
        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

#End Region

#Region "シートコントロールイベント"

    '*********************************************************************************
    '処理概要     ： 行ヘッダー ダブルクリックイベント
    '*********************************************************************************
    Private Sub eshListRowHeaders_HeadersClick(ByVal sender As Object, ByVal e As ClickEventArgs)
        ' The duplicate goes into the row just below the clicked one. A double-click on the header
        ' of the fourth row (index 3) inserts a row at index 4 and fills it from index 3. Negative
        ' row indexes are ignored.
        Dim intRow As Integer = e.Row + 1

        Try
            If e.Row < 0 Then Exit Sub

            '初期化
            eshList.Redraw = False

            'クリックされた行に行挿入
            eshList.InsertRow(intRow, False)
            ' The cell copy covers every column but not the row Tag, which holds the industry
            ' codes, so the Tag is assigned separately afterwards.
            eshList.Copy(New Range(0, e.Row, eshList.MaxColumns - 1, e.Row), New Position(0, intRow), CType(3, DataTransferMode))

            'TAGのコピー
            eshList.Rows(intRow).Tag = eshList.Rows(e.Row).Tag

            ' The new row has the same trade code as its source, so registering stops at the
            ' duplicate check until one of the two codes is changed.
            F_UpdateFlg = True

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
        End Try

    End Sub

    '*********************************************************************************
    '処理概要     ： シート ダブルクリックイベント
    '*********************************************************************************
    Private Sub eshList_CellDoubleClick(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs) Handles eshList.CellDoubleClick
        Try
            Dim intColumn As Integer = e.Column
            Dim intRow As Integer = e.Row

            Select Case intColumn
                ' Only the two industry columns respond; a double-click on any other column does
                ' nothing.
                Case LIST_COL_NO.INDUSTRY_CD, LIST_COL_NO.INDUSTRY_NM

                    Dim strData As String()
                    strData = DirectCast(eshList.Rows(intRow).Tag, String())

                    Using objMST044 As New frmMST044
                        ' The row's current Tag array is passed to the industry picker. When the
                        ' picker returns True, the first element becomes the visible code and its
                        ' name is looked up. The Tag is then reassigned from strData whether or
                        ' not strData is Nothing.
                        If objMST044.F_fncShow(strData) Then
                            ' When strData is Nothing, the visible code and name keep their old
                            ' text, but the Tag below becomes Nothing, so no BMT071 rows are
                            ' written for this supplier.
                            If strData IsNot Nothing Then
                                eshList(LIST_COL_NO.INDUSTRY_CD, intRow).Text = strData(0)
                                eshList(LIST_COL_NO.INDUSTRY_NM, intRow).Text = G_fncGetMasterName(MASTER_NO.INDUSTRY, strData(0))

                                '退避
                                P_strNoTmp = eshList(LIST_COL_NO.INDUSTRY_CD, intRow).Text & eshList(LIST_COL_NO.INDUSTRY_CD, intRow).Value
                            End If

                            '値の設定
                            eshList.Rows(intRow).Tag = strData

                            '更新フラグON
                            F_UpdateFlg = True
                        End If
                    End Using

            End Select

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    '*********************************************************************************
    '処理概要     ： シートキーダウンイベント
    '*********************************************************************************
    Private Sub eshList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles eshList.KeyDown
        ' A row is appended only when Down is pressed on the last row while no cell is being
        ' edited; the double negative in the row test means Row = MaxRows - 1. With 50 rows, Down
        ' on index 49 raises MaxRows to 51. That new row stays blank and is skipped when saving
        ' unless its first two cells are filled.
        Try
            '下矢印キーが押されたとき
            If e.KeyCode = Keys.Down AndAlso _
                eshList.EditType = EditType.NONE AndAlso _
                Not eshList.EditState AndAlso _
                Not eshList.ActivePosition.Row <> eshList.MaxRows - 1 Then

                eshList.Redraw = False
                '一番下の行の時は行を追加
                eshList.MaxRows += 1


                '更新フラグON
                F_UpdateFlg = True
            End If

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
        End Try

    End Sub

    '*********************************************************************************
    '処理概要     ： シートEnteredCellイベント
    '*********************************************************************************
    Private Sub eshList_EnteredCell(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eshList.EnteredCell
        Try
            ' Snapshot of the cell as it was entered, with Text and Value joined into one string.
            ' LeaveCell builds the same joined string to decide whether the cell changed, so both
            ' sides must build it the same way.
            P_strNoTmp = eshList.ActiveCell.Text & eshList.ActiveCell.Value

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub


    '*********************************************************************************
    '処理概要     ： シートLeaveCellイベント
    '*********************************************************************************
    Private Sub eshList_LeaveCell(ByVal sender As Object, ByVal e As LeaveCellEventArgs) Handles eshList.LeaveCell
        ' Nothing happens unless the cell differs from the EnteredCell snapshot. A change writes
        ' the active cell's Value back to the sheet and sets the dirty flag, and the wait cursor
        ' is reset in Finally.
        Try
            '変更した場合
            If P_strNoTmp <> eshList.ActiveCell.Text & eshList.ActiveCell.Value Then

                '変更時対応
                Dim intColumn As Integer = eshList.ActivePosition.Column
                Dim intRow As Integer = eshList.ActivePosition.Row

                Me.Cursor = Cursors.WaitCursor

                '最終的に使われる内容をセットする
                eshList(intColumn, intRow).Value = eshList.ActiveCell.Value

                ' Column 0 is the trade code. Non-empty text is left-padded with zeros to the
                ' MaxLength of the cell's TextEditor; P_fncSheetFormat passes 4 for this column,
                ' so typing 12 stores 0012. The DirectCast throws, and the Catch reports it, if
                ' this cell's editor is not a TextEditor.
                If intColumn = 0 Then
                    'ゼロ前ゼロ対応
                    If eshList.ActiveCell.Text <> "" Then

                        eshList.ActiveCell.Text = eshList.ActiveCell.Text.PadLeft(DirectCast(eshList.ActiveCell.Editor, TextEditor).MaxLength, "0"c)

                        '値の設定
                        eshList(intColumn, intRow).Text = eshList.ActiveCell.Text
                    End If
                End If

                '更新フラグON
                F_UpdateFlg = True

            End If

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    '*********************************************************************************
    '処理概要     ： ValueChangedイベント
    '*********************************************************************************
    Private Sub eshList_ValueChanged(ByVal sender As Object, ByVal e As ValueChangedEventArgs) Handles eshList.ValueChanged
        Dim strData() As String

        Try

            ' P_blnEdit is False while P_fncDisp fills the sheet. Values written by the load
            ' therefore neither set F_UpdateFlg nor run the per-column logic below.
            If Not P_blnEdit Then Exit Try

            '更新フラグON
            F_UpdateFlg = True

            Dim intRow As Integer = e.Position.Row
            Dim intColumn As Integer = e.Position.Column

            Dim strTmp As String = eshList(intColumn, intRow).Text

            Me.Cursor = Cursors.WaitCursor

            Select Case intColumn
                Case LIST_COL_NO.TAX_FLG
                    ' An empty tax flag changes nothing else. Exit Try still runs Finally, which
                    ' resets the cursor.
                    If strTmp = "" Then
                        Exit Try
                    End If

                    eshList.Redraw = False

                    '消費税フラグけした場合
                    If G_fncGetSupComboValue(eshList(LIST_COL_NO.TAX_FLG, intRow), TargetMember.Value) = TAX_FLG.TAX_FREE Then

                        ' For a tax-free row, both the unit and rounding cells get a label editor
                        ' and the disabled back color, and their text is cleared together with
                        ' their hidden name twins. With nothing left to read, P_fncInsertSql
                        ' writes NULL for both.
                        Using objSheetEditControl As New LabelEditor
                            objSheetEditControl.WordWrap = True
                            objSheetEditControl.UseAmpersand = False
                            eshList(LIST_COL_NO.TAX_UNIT, intRow).Editor = objSheetEditControl
                            eshList(LIST_COL_NO.TAX_ROUND, intRow).Editor = objSheetEditControl

                            eshList(LIST_COL_NO.TAX_UNIT, intRow).BackColor = G_stcUserInfo.objSheetDisabledBackColor
                            eshList(LIST_COL_NO.TAX_ROUND, intRow).BackColor = G_stcUserInfo.objSheetDisabledBackColor
                        End Using

                        eshList(LIST_COL_NO.TAX_UNIT, intRow).Text = ""
                        eshList(LIST_COL_NO.TAX_ROUND, intRow).Text = ""
                        eshList(LIST_COL_NO.TAX_UNIT_NM, intRow).Text = ""
                        eshList(LIST_COL_NO.TAX_ROUND_NM, intRow).Text = ""
                    Else

                        ' Any other flag value gives both cells non-editable combos again, filled
                        ' from the TAX_UNIT and TAX_ROUND kinds, and the required-field color.
                        ' Cells that an earlier tax-free switch cleared stay empty until a value
                        ' is picked again.
                        Using objTaxUnitEditor As New SuperiorComboEditor
                            With objTaxUnitEditor
                                .Editable = False
                                G_fncSetSupComboEditor(4, objTaxUnitEditor, "TAX_UNIT", 1, True)
                                eshList(LIST_COL_NO.TAX_UNIT, intRow).Editor = objTaxUnitEditor
                            End With
                        End Using

                        Using objTaxRoundEditor As New SuperiorComboEditor
                            With objTaxRoundEditor
                                .Editable = False
                                G_fncSetSupComboEditor(4, objTaxRoundEditor, "TAX_ROUND", 1, True)
                                eshList(LIST_COL_NO.TAX_ROUND, intRow).Editor = objTaxRoundEditor
                            End With
                        End Using

                        eshList(LIST_COL_NO.TAX_UNIT, intRow).BackColor = G_stcUserInfo.objSheetNeedColor
                        eshList(LIST_COL_NO.TAX_ROUND, intRow).BackColor = G_stcUserInfo.objSheetNeedColor
                    End If

                    eshList.Redraw = True

                Case LIST_COL_NO.INDUSTRY_CD
                    If strTmp <> "" Then

                        ' A non-empty industry code is zero-padded to 3 characters, so 7 becomes
                        ' 007, and its name is then looked up. An empty name means the code is not
                        ' in the industry master, and the code is cleared.
                        eshList(intColumn, intRow).Text = strTmp.PadLeft(3, "0"c)

                        eshList(LIST_COL_NO.INDUSTRY_NM, intRow).Text = G_fncGetMasterName(MASTER_NO.INDUSTRY, eshList(intColumn, intRow).Text)

                        If eshList(LIST_COL_NO.INDUSTRY_NM, intRow).Text = "" Then

                            'マスタチェック エラーだった場合クリアー
                            eshList(LIST_COL_NO.INDUSTRY_CD, intRow).Text = ""

                            eshList.Rows(intRow).Tag = Nothing
                        End If

                        ' In this branch the Tag always ends as a new one-element array holding
                        ' the current code. It replaces any longer array the picker may have set.
                        ' When the lookup cleared the code, the element is empty and
                        ' P_fncInsertSql skips it.
                        ReDim Preserve strData(0)
                        eshList.Rows(intRow).Tag = Nothing
                        strData(0) = eshList(LIST_COL_NO.INDUSTRY_CD, intRow).Text
                        eshList.Rows(intRow).Tag = strData

                    Else
                        ' Clearing the code also clears the name and the Tag, so this supplier
                        ' gets no BMT071 rows when saved.
                        eshList(LIST_COL_NO.INDUSTRY_NM, intRow).Text = ""

                        '行のクリア
                        eshList.Rows(intRow).Tag = Nothing

                    End If

            End Select

            '更新フラグON
            F_UpdateFlg = True

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "画面イベント"
    '*********************************************************************************
    '処理概要     ： 業種入力起動ボタン
    '*********************************************************************************
    Private Sub btnMst044_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMst044.Click
        Try
            ' The picker needs an active cell on an existing row. The trade code and the trade
            ' name must both pass the required check first; on failure the active cell moves to
            ' the failing column and the picker does not open.
            If eshList.MaxRows <= 0 OrElse eshList.ActiveCell Is Nothing Then
                Exit Try
            End If
            Dim intRowNo As Integer = eshList.ActivePosition.Row

            '必須チェック 仕入先コード
            If G_fncSheetNeedCheck(eshList, eshList(LIST_COL_NO.TRADE_CD, intRowNo), eshList.ColumnHeaders(LIST_COL_NO.TRADE_CD, 0).Value) = False Then
                eshList.ActivePosition = New Position(LIST_COL_NO.TRADE_CD, intRowNo)
                Exit Try
            End If

            '必須チェック 仕入先
            If G_fncSheetNeedCheck(eshList, eshList(LIST_COL_NO.TRADE_NM, intRowNo), eshList.ColumnHeaders(LIST_COL_NO.TRADE_NM, 0).Value) = False Then
                eshList.ActivePosition = New Position(LIST_COL_NO.TRADE_NM, intRowNo)
                Exit Try
            End If

            Dim strData As String() = DirectCast(eshList.Rows(intRowNo).Tag, String())

            Using objMST044 As New frmMST044
                ' On True the Tag becomes whatever strData holds after the call, Nothing included.
                ' The sheet shows only the first element, while every non-empty element becomes a
                ' BMT071 row at registration.
                If objMST044.F_fncShow(strData) Then
                    eshList.Rows(intRowNo).Tag = strData

                    If strData IsNot Nothing Then
                        eshList(LIST_COL_NO.INDUSTRY_CD, intRowNo).Text = strData(0)
                        eshList(LIST_COL_NO.INDUSTRY_NM, intRowNo).Text = G_fncGetMasterName(MASTER_NO.INDUSTRY, strData(0))
                    End If
                End If
            End Using

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '*********************************************************************************
    '処理概要     ： Excel出力ボタン押下
    '*********************************************************************************
    Private Sub btnExcelOutput_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcelOutput.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            eshList.Redraw = False

            Dim i As Integer
            ' Before export, each row's display twins are filled from the editor columns. The zip
            ' twin takes the masked text unless it is only the empty mask ___-____, in which case
            ' it gets an empty string. The four name twins take the combo cells' Text.
            For i = 0 To eshList.MaxRows - 1

                '郵便番号
                eshList(8, i).Text = IIf(eshList(7, i).Text = "___-____", "", eshList(7, i).Text)

                '消費税フラグ
                eshList(15, i).Text = eshList(14, i).Text
                '消費税計算単位
                eshList(17, i).Text = eshList(16, i).Text
                '消費税端数処理
                eshList(19, i).Text = eshList(18, i).Text
                '諸口フラグ
                eshList(21, i).Text = eshList(20, i).Text

            Next

            '非表示列を表示する
            eshList.Columns(8).Hidden = False
            ' Columns 8, 15, 17, 19 and 21 are the hidden twins (ZIP_CD_TEXT and the four _NM
            ' columns). Columns 7, 14, 16, 18 and 20 are the mask and combo columns they stand in
            ' for, so the export sees plain text in their place.
            eshList.Columns(15).Hidden = False
            eshList.Columns(17).Hidden = False
            eshList.Columns(19).Hidden = False
            eshList.Columns(21).Hidden = False

            '表示していた列を非表示
            eshList.Columns(7).Hidden = True
            eshList.Columns(14).Hidden = True
            eshList.Columns(16).Hidden = True
            eshList.Columns(18).Hidden = True
            eshList.Columns(20).Hidden = True

            ' The export runs with redraw on and the text columns visible in place of the editor
            ' columns. The swap is reversed in Finally, also when the export failed.
            eshList.Redraw = True
            G_fncExcelOutput(eshList, P_fncGetMasterExcelName)

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = False

            '非表示列を非表示にする
            eshList.Columns(8).Hidden = True
            eshList.Columns(15).Hidden = True
            eshList.Columns(17).Hidden = True
            eshList.Columns(19).Hidden = True
            eshList.Columns(21).Hidden = True

            '表示していた列を表示する
            eshList.Columns(7).Hidden = False
            eshList.Columns(14).Hidden = False
            eshList.Columns(16).Hidden = False
            eshList.Columns(18).Hidden = False
            eshList.Columns(20).Hidden = False

            eshList.Redraw = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '*********************************************************************************
    '処理概要     ； 再表示ボタン押下
    '*********************************************************************************
    Private Sub btnDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        Try
            ' Reloading discards unsaved edits, so while F_UpdateFlg is set the user must confirm.
            ' Answering No leaves the sheet untouched.
            If F_UpdateFlg Then

                If G_fncMsgBox("保存されていません。よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    Exit Try
                End If
            End If

            Me.Cursor = Cursors.WaitCursor
            eshList.Redraw = False
            P_fncDisp()

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    '*********************************************************************************
    '処理概要     ； 登録ボタン押下
    '*********************************************************************************
    Private Sub btnReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReg.Click

        Try
            Me.Cursor = Cursors.WaitCursor

            '並べ変えを行っている場合は解除する
            eshList.ClearSortString()
            G_fncSetStatusLabel("")
            eshList.Redraw = False

            Dim i As Integer
            ' Validation pass over every row. A row is blank when both its trade code and trade
            ' name are empty, the same test P_fncInsertSql uses, so a blank row is neither checked
            ' nor saved. Each failing check moves the active cell to the offending cell and leaves
            ' by Exit Sub. The outer Finally still runs and restores Redraw and the cursor.
            For i = 0 To eshList.MaxRows - 1

                '空行ならスキップ
                If eshList(0, i).Text = "" AndAlso eshList(1, i).Text = "" Then Continue For

                '必須チェック
                Dim j As Integer
                ' Only the display twins are hidden, so every visible column goes through the
                ' required check, left to right, and the check stops at the first failure.
                For j = 0 To eshList.MaxColumns - 1

                    '表示してない列
                    If eshList.Columns(j).Hidden Then Continue For


                    If G_fncSheetNeedCheck(eshList, eshList(j, i), eshList.ColumnHeaders(j, 0).Value) = False Then

                        eshList.ActivePosition = New Position(j, i)
                        Exit Sub
                    End If
                Next

                '業種コードのエラーチェック
                If eshList(LIST_COL_NO.INDUSTRY_CD, i).Text = "" Then
                    ' The industry code must be present and must resolve to a name in the industry
                    ' master. Only the visible first code is checked here, not the other elements
                    ' of the row Tag.
                    G_fncMsgBox(eshList.ColumnHeaders(LIST_COL_NO.INDUSTRY_CD, 0).Value & "を選択してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    eshList.ActivePosition = New Position(LIST_COL_NO.INDUSTRY_CD, i)
                    eshList.Focus()
                    Exit Sub

                Else
                    If G_fncGetMasterName(MASTER_NO.INDUSTRY, eshList(LIST_COL_NO.INDUSTRY_CD, i).Text) = "" Then

                        'マスタチェック
                        G_fncMsgBox(eshList.ColumnHeaders(LIST_COL_NO.INDUSTRY_CD, 0).Value & "が誤っています。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                        eshList.ActivePosition = New Position(LIST_COL_NO.INDUSTRY_CD, i)
                        eshList.Focus()
                        Exit Sub
                    End If
                End If

                '仕入先コード桁数
                If LenB(eshList(LIST_COL_NO.TRADE_CD, i).Text) <> 4 Then
                    ' A trade code whose LenB is not 4 is rejected. The zero padding in LeaveCell
                    ' brings a typed code of 1 to 4 characters up to that length.
                    eshList.Redraw = True
                    G_fncMsgBox(eshList.ColumnHeaders(LIST_COL_NO.TRADE_CD, 0).Value & "が誤っています。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    eshList.ActivePosition = New Position(LIST_COL_NO.TRADE_CD, i)
                    eshList.Focus()
                    Exit Sub

                End If

                '郵便番号桁数
                If eshList(LIST_COL_NO.ZIP_CD, i).Value IsNot Nothing AndAlso LenB(eshList(LIST_COL_NO.ZIP_CD, i).Value.ToString) <> 7 Then
                    ' The zip check uses the cell Value, not the masked Text, and runs only when
                    ' Value is not Nothing. A Value whose LenB is 7 passes; an empty string fails,
                    ' so an empty zip gets through only as Nothing.
                    eshList.Redraw = True
                    G_fncMsgBox(eshList.ColumnHeaders(LIST_COL_NO.ZIP_CD, 0).Value & "が誤っています。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    eshList.ActivePosition = New Position(LIST_COL_NO.ZIP_CD, i)
                    eshList.Focus()
                    Exit Sub

                End If


                ' Each code is compared with every later row. If rows at index 2 and index 9 share
                ' a code, the message names rows 3 and 10 (one-based) and the cursor goes to the
                ' later one. Later blank rows cannot match, because row i's code has already
                ' passed the length check.
                For ii As Integer = i + 1 To eshList.MaxRows - 1
                    '仕入先コードの重複チェック
                    If eshList(LIST_COL_NO.TRADE_CD, i).Text = eshList(LIST_COL_NO.TRADE_CD, ii).Text Then
                        eshList.Redraw = True
                        G_fncMsgBox(eshList.ColumnHeaders(LIST_COL_NO.TRADE_CD, 0).Value & "が重複している為、" & "登録できません。" & vbCrLf & "（" & (i + 1) & "行目と" & (ii + 1) & "行目）", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                        eshList.ActivePosition = New Position(LIST_COL_NO.TRADE_CD, ii)
                        eshList.Focus()
                        Exit Sub

                    End If
                Next
            Next

            eshList.Redraw = True
            Me.Cursor = Cursors.Default

            ' Nothing is written until the user confirms. At this point every non-blank row has
            ' passed all the checks above.
            If G_fncMsgBox("登録します。よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then


                Me.Cursor = Cursors.WaitCursor
                'トランザクションを開始
                G_objDbClient.BeginTransaction()

                ' The deletes, every insert and the commit share one transaction. An exception
                ' rolls back and is reported here, so the outer Catch never sees it. The sheet
                ' then keeps the unsaved edits with F_UpdateFlg still set.
                Try
                    eshList.Redraw = False
                    P_fncInsertSql()
                    eshList.Redraw = True
                    'トランザクションをコミット
                    G_objDbClient.Commit()

                    G_fncMsgBox("登録しました。", MsgBoxStyle.Information, My.Application.Info.Title)

                    ' Reloading after the commit rebuilds the sheet from the database and clears
                    ' F_UpdateFlg.
                    eshList.Redraw = False
                    '表示
                    P_fncDisp()

                Catch ex As Exception

                    G_objDbClient.Rollback() '例外発生時にはロールバックをする()
                    G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
                End Try

            End If

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        Finally
            eshList.Redraw = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    '*********************************************************************************
    '処理概要     ； 閉じるボタン押下
    '*********************************************************************************
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Close goes through FormClosing, so the unsaved-change prompt also applies to this
            ' button.
            Me.Close()

        Catch ex As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub
#End Region

#Region "処理"
    '--------------------------------------------------------------------------------
    '　機能：シートのフォーマット設定
    '　引数：
    '　戻値：True       -  正常終了
    '　　　：False      -  異常終了
    '--------------------------------------------------------------------------------
    Private Function P_fncSheetFormat() As Boolean

        ' Builds the fixed layout of 25 columns and 50 rows: captions, required-field colors,
        ' widths, hidden twins and one editor per column. Any error is rethrown so that Load
        ' reports it.
        Try
            'Enter キー押下時の移動の設定
            Dim alngShortCuts() As Integer = {KeyAction.NextCellWithWrap}
            ' Enter moves to the next cell and wraps to the next row at the end of a row.
            eshList.ShortCuts.Add(Keys.Enter, alngShortCuts)

            eshList.AllowClipboard = True

            'シートの項目を設定
            eshList.MaxColumns = 25
            eshList.MaxRows = 50
            eshList.Font = New Font("ＭＳ ゴシック", 9)
            eshList.ForeColor = Color.Black
            eshList.DisabledForeColor = Color.Black

            '並び替えを有効にする
            eshList.AutoSort = True

            '選択時文字反転
            eshList.HighlightEditText = True

            '行ヘッダーの表示
            eshList.RowHeaders.Visible = True

            'ヘッダーの文字化けを隠すために変更
            eshList.ColumnHeaders.AllowResize = True

            '行ヘッダーの背景色をデフォルトにする
            eshList.RowHeaders.HighLight = True

            '行ヘッダーのフォント
            eshList.RowHeaders.Font = New Font("ＭＳ ゴシック", 9)

            eshList.ColumnHeaders(LIST_COL_NO.TRADE_CD, 0).Value = "仕入先コード"
            eshList.ColumnHeaders(LIST_COL_NO.TRADE_NM, 0).Value = "仕入先名"
            eshList.ColumnHeaders(LIST_COL_NO.TRADE_NM_KANA, 0).Value = "仕入先名(カナ)"
            eshList.ColumnHeaders(LIST_COL_NO.FORMAL_NM1, 0).Value = "仕入先正式名１"
            eshList.ColumnHeaders(LIST_COL_NO.FORMAL_NM2, 0).Value = "仕入先正式名２"
            eshList.ColumnHeaders(LIST_COL_NO.FORMAL_NM3, 0).Value = "仕入先正式名３"
            eshList.ColumnHeaders(LIST_COL_NO.TRADE_CHARGE, 0).Value = "仕入先担当者"
            eshList.ColumnHeaders(LIST_COL_NO.ZIP_CD, 0).Value = "郵便番号"
            eshList.ColumnHeaders(LIST_COL_NO.ZIP_CD_TEXT, 0).Value = "郵便番号"
            eshList.ColumnHeaders(LIST_COL_NO.ADDRESS1, 0).Value = "住所１"
            eshList.ColumnHeaders(LIST_COL_NO.ADDRESS2, 0).Value = "住所２"
            eshList.ColumnHeaders(LIST_COL_NO.ADDRESS3, 0).Value = "住所３"
            eshList.ColumnHeaders(LIST_COL_NO.TEL, 0).Value = "電話番号"
            eshList.ColumnHeaders(LIST_COL_NO.FAX, 0).Value = "ファックス"
            eshList.ColumnHeaders(LIST_COL_NO.TAX_FLG, 0).Value = "消費税フラグ"
            eshList.ColumnHeaders(LIST_COL_NO.TAX_FLG_NM, 0).Value = "消費税フラグ"
            eshList.ColumnHeaders(LIST_COL_NO.TAX_UNIT, 0).Value = "消費税計算単位"
            eshList.ColumnHeaders(LIST_COL_NO.TAX_UNIT_NM, 0).Value = "消費税計算単位"
            eshList.ColumnHeaders(LIST_COL_NO.TAX_ROUND, 0).Value = "消費税端数処理"
            eshList.ColumnHeaders(LIST_COL_NO.TAX_ROUND_NM, 0).Value = "消費税端数処理"
            eshList.ColumnHeaders(LIST_COL_NO.UNSETTLE_FLG, 0).Value = "諸口フラグ"
            eshList.ColumnHeaders(LIST_COL_NO.UNSETTLE_FLG_NM, 0).Value = "諸口フラグ"
            eshList.ColumnHeaders(LIST_COL_NO.MEMO, 0).Value = "備考"
            eshList.ColumnHeaders(LIST_COL_NO.INDUSTRY_CD, 0).Value = "業種区分コード"
            eshList.ColumnHeaders(LIST_COL_NO.INDUSTRY_NM, 0).Value = "業種区分名"

            '背景色
            eshList.Columns(LIST_COL_NO.TRADE_CD).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.TRADE_NM).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.FORMAL_NM1).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.TAX_FLG).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.TAX_FLG_NM).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.TAX_ROUND).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.TAX_ROUND_NM).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.TAX_UNIT).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.TAX_UNIT_NM).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG_NM).BackColor = G_stcUserInfo.objSheetNeedColor
            eshList.Columns(LIST_COL_NO.INDUSTRY_CD).BackColor = G_stcUserInfo.objSheetNeedColor

            '幅
            eshList.Columns(LIST_COL_NO.TRADE_CD).Width = 100
            eshList.Columns(LIST_COL_NO.TRADE_NM).Width = 200
            eshList.Columns(LIST_COL_NO.TRADE_NM_KANA).Width = 200
            eshList.Columns(LIST_COL_NO.FORMAL_NM1).Width = 200
            eshList.Columns(LIST_COL_NO.FORMAL_NM2).Width = 200
            eshList.Columns(LIST_COL_NO.FORMAL_NM3).Width = 200
            eshList.Columns(LIST_COL_NO.TRADE_CHARGE).Width = 100
            eshList.Columns(LIST_COL_NO.ZIP_CD).Width = 70
            eshList.Columns(LIST_COL_NO.ZIP_CD_TEXT).Width = 70
            eshList.Columns(LIST_COL_NO.ADDRESS1).Width = 100
            eshList.Columns(LIST_COL_NO.ADDRESS2).Width = 100
            eshList.Columns(LIST_COL_NO.ADDRESS3).Width = 100
            eshList.Columns(LIST_COL_NO.TEL).Width = 100
            eshList.Columns(LIST_COL_NO.FAX).Width = 100
            eshList.Columns(LIST_COL_NO.TAX_FLG).Width = 100
            eshList.Columns(LIST_COL_NO.TAX_FLG_NM).Width = 100
            eshList.Columns(LIST_COL_NO.TAX_UNIT).Width = 100
            eshList.Columns(LIST_COL_NO.TAX_ROUND).Width = 100
            eshList.Columns(LIST_COL_NO.TAX_ROUND_NM).Width = 100
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG).Width = 100
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG_NM).Width = 100
            eshList.Columns(LIST_COL_NO.MEMO).Width = 100
            eshList.Columns(LIST_COL_NO.INDUSTRY_CD).Width = 100
            eshList.Columns(LIST_COL_NO.INDUSTRY_NM).Width = 150

            ' These five columns are the text twins of the mask and combo columns. The load query
            ' fills them, P_fncDisp uses them to set the combos, and they become visible only
            ' during Excel export.
            eshList.Columns(LIST_COL_NO.ZIP_CD_TEXT).Hidden = True
            eshList.Columns(LIST_COL_NO.TAX_FLG_NM).Hidden = True
            eshList.Columns(LIST_COL_NO.TAX_UNIT_NM).Hidden = True
            eshList.Columns(LIST_COL_NO.TAX_ROUND_NM).Hidden = True
            eshList.Columns(LIST_COL_NO.UNSETTLE_FLG_NM).Hidden = True


            '仕入先コード
            G_fncSetTextEditor(eshList, LIST_COL_NO.TRADE_CD, 4, System.Windows.Forms.ImeMode.Disable, True)

            '仕入先名
            G_fncSetTextEditor(eshList, LIST_COL_NO.TRADE_NM, 60, System.Windows.Forms.ImeMode.Hiragana, False)

            '仕入先名（かな）
            G_fncSetTextEditor(eshList, LIST_COL_NO.TRADE_NM_KANA, 120, System.Windows.Forms.ImeMode.Katakana, False)

            '仕入先正式名１
            G_fncSetTextEditor(eshList, LIST_COL_NO.FORMAL_NM1, 60, System.Windows.Forms.ImeMode.Hiragana, False)

            '仕入先正式名２
            G_fncSetTextEditor(eshList, LIST_COL_NO.FORMAL_NM2, 60, System.Windows.Forms.ImeMode.Hiragana, False)

            '仕入先正式名３
            G_fncSetTextEditor(eshList, LIST_COL_NO.FORMAL_NM3, 60, System.Windows.Forms.ImeMode.Hiragana, False)

            '仕入先担当者
            G_fncSetTextEditor(eshList, LIST_COL_NO.TRADE_CHARGE, 20, System.Windows.Forms.ImeMode.Hiragana, False)

            '郵便番号
            G_fncSetZipMaskEditor(eshList, LIST_COL_NO.ZIP_CD)

            '住所１
            G_fncSetTextEditor(eshList, LIST_COL_NO.ADDRESS1, 40, System.Windows.Forms.ImeMode.Hiragana, False)

            '住所２
            G_fncSetTextEditor(eshList, LIST_COL_NO.ADDRESS2, 40, System.Windows.Forms.ImeMode.Hiragana, False)

            '住所３
            G_fncSetTextEditor(eshList, LIST_COL_NO.ADDRESS3, 40, System.Windows.Forms.ImeMode.Hiragana, False)

            '電話番号
            G_fncSetTelTextEditor(eshList, LIST_COL_NO.TEL)

            'ファックス
            G_fncSetTelTextEditor(eshList, LIST_COL_NO.FAX)

            '消費税フラグ
            G_fncSetSuperiorComboEditor(eshList, LIST_COL_NO.TAX_FLG, 4, "TAX_FLG", False, System.Windows.Forms.ImeMode.Disable, True)

            '消費税計算単位
            G_fncSetSuperiorComboEditor(eshList, LIST_COL_NO.TAX_UNIT, 4, "TAX_UNIT", False, System.Windows.Forms.ImeMode.Disable, True)

            '消費税端数処理
            G_fncSetSuperiorComboEditor(eshList, LIST_COL_NO.TAX_ROUND, 4, "TAX_ROUND", False, System.Windows.Forms.ImeMode.Disable, True)

            '諸口フラグ
            G_fncSetSuperiorComboEditor(eshList, LIST_COL_NO.UNSETTLE_FLG, 4, "UNSETTLE_FLG", False, System.Windows.Forms.ImeMode.Disable, True)

            '備考
            G_fncSetTextEditor(eshList, LIST_COL_NO.MEMO, 100, System.Windows.Forms.ImeMode.Hiragana, False)

            '業種区分コード
            G_fncSetTextEditor(eshList, LIST_COL_NO.INDUSTRY_CD, 3, System.Windows.Forms.ImeMode.Disable, True)

            '業種区分名
            G_fncSetLabelEditor(eshList, LIST_COL_NO.INDUSTRY_NM)

            '罫線
            eshList.SetBorder(New Range("*:*"), New BorderLine(G_stcUserInfo.objSheetLineColor, BorderLineStyle.HairLine), Borders.All)

        Catch ex As Exception
            ' This function never sets its Boolean result, so callers learn of failure only
            ' through the rethrown exception.
            Throw

        End Try

    End Function


    '--------------------------------------------------------------------------------
    '　機能：画面の表示
    '　引数：
    '　戻値：True       -  正常終了
    '　　　：False      -  異常終了
    '--------------------------------------------------------------------------------
    Private Function P_fncDisp() As Boolean
        Try

            Dim StrSql As New StringBuilder

            ' Edit handling stays off for the whole load so that filled cells do not count as user
            ' edits. It is switched back on only at the end of a load that did not throw.
            P_blnEdit = False

            StrSql.Append("SELECT BMT004.TRADE_CD ")
            StrSql.Append("      ,BMT004.TRADE_NM ")
            StrSql.Append("      ,BMT004.TRADE_NM_KANA ")
            StrSql.Append("      ,BMT004.FORMAL_NM1 ")
            StrSql.Append("      ,BMT004.FORMAL_NM2 ")
            StrSql.Append("      ,BMT004.FORMAL_NM3 ")
            StrSql.Append("      ,BMT004.TRADE_CHARGE ")
            ' The zip column is selected empty and the stored zip is placed in ZIP_CD_TEXT; the
            ' loop below copies it into the masked cell.
            StrSql.Append("      ,''                AS ZIP_CD ")
            StrSql.Append("      ,BMT004.ZIP_CD     AS ZIP_CD_TEXT")
            StrSql.Append("      ,BMT004.ADDRESS1 ")
            StrSql.Append("      ,BMT004.ADDRESS2 ")
            StrSql.Append("      ,BMT004.ADDRESS3 ")
            StrSql.Append("      ,BMT004.TEL ")
            StrSql.Append("      ,BMT004.FAX ")
            ' The combo columns come back NULL. Each stored flag is joined to SAT004 by KIND_CD
            ' and FLG_ID to get its VALUE1 text, and the loop below selects each combo item by
            ' that text rather than by id.
            StrSql.Append("      ,NULL              AS TAX_FLG ")
            StrSql.Append("      ,TMP001.VALUE1     AS TAX_FLG_NM ")
            StrSql.Append("      ,NULL              AS TAX_UNIT ")
            StrSql.Append("      ,TMP002.VALUE1     AS TAX_UNIT_NM ")
            StrSql.Append("      ,NULL              AS TAX_ROUND ")
            StrSql.Append("      ,TMP003.VALUE1     AS TAX_ROUND_NM ")
            StrSql.Append("      ,NULL              AS UNSETTLE_FLG ")
            StrSql.Append("      ,TMP004.VALUE1     AS UNSETTLE_FLG_NM ")
            StrSql.Append("      ,BMT004.MEMO ")
            StrSql.Append("      ,TMP005.INDUSTRY_CD ")
            StrSql.Append("      ,BMT044.INDUSTRY_NM ")
            StrSql.Append("FROM ")
            ' The six opening parentheses pair with the six closing ones, one after each join, so
            ' the joins nest one pair at a time.
            StrSql.Append("     ((((((BMT004")

            StrSql.Append(vbCrLf & "     LEFT OUTER JOIN ")
            StrSql.Append(vbCrLf & "         (SELECT * ")
            StrSql.Append(vbCrLf & "          FROM   SAT004 ")
            StrSql.Append(vbCrLf & "          WHERE  KIND_CD = 'TAX_FLG' ")
            StrSql.Append(vbCrLf & "         ) TMP001 ")
            StrSql.Append(vbCrLf & "     ON  BMT004.TAX_FLG      = TMP001.FLG_ID ")
            StrSql.Append(vbCrLf & "     ) ")

            StrSql.Append(vbCrLf & "     LEFT OUTER JOIN ")
            StrSql.Append(vbCrLf & "         (SELECT * ")
            StrSql.Append(vbCrLf & "          FROM   SAT004 ")
            StrSql.Append(vbCrLf & "          WHERE  KIND_CD = 'TAX_UNIT' ")
            StrSql.Append(vbCrLf & "         ) TMP002 ")
            StrSql.Append(vbCrLf & "     ON  BMT004.TAX_UNIT     = TMP002.FLG_ID ")
            StrSql.Append(vbCrLf & "     ) ")

            StrSql.Append(vbCrLf & "     LEFT OUTER JOIN ")
            StrSql.Append(vbCrLf & "         (SELECT * ")
            StrSql.Append(vbCrLf & "          FROM   SAT004 ")
            StrSql.Append(vbCrLf & "          WHERE  KIND_CD = 'TAX_ROUND' ")
            StrSql.Append(vbCrLf & "         ) TMP003 ")
            StrSql.Append(vbCrLf & "     ON  BMT004.TAX_ROUND    = TMP003.FLG_ID ")
            StrSql.Append(vbCrLf & "     ) ")
            StrSql.Append(vbCrLf & "     LEFT OUTER JOIN ")
            StrSql.Append(vbCrLf & "         (SELECT * ")
            StrSql.Append(vbCrLf & "          FROM   SAT004 ")
            StrSql.Append(vbCrLf & "          WHERE  KIND_CD = 'UNSETTLE_FLG' ")
            StrSql.Append(vbCrLf & "         ) TMP004 ")
            StrSql.Append(vbCrLf & "     ON  BMT004.UNSETTLE_FLG = TMP004.FLG_ID ")
            StrSql.Append(vbCrLf & "     ) ")
            StrSql.Append(vbCrLf & "     LEFT OUTER JOIN  ")
            ' TMP005 keeps one industry code per trade code, the smallest, for the visible column.
            ' A supplier with codes 003 and 010 shows 003, while its Tag, read per row by
            ' P_fncGetIndustryCd, holds both codes.
            StrSql.Append(vbCrLf & "         (SELECT  MIN(INDUSTRY_CD)    AS INDUSTRY_CD ")
            StrSql.Append(vbCrLf & "                 ,MIN(TRADE_CD)       AS TRADE_CD ")
            StrSql.Append(vbCrLf & "          FROM   BMT071 ")
            StrSql.Append(vbCrLf & "          GROUP BY TRADE_CD ")
            StrSql.Append(vbCrLf & "         ) TMP005 ")
            StrSql.Append(vbCrLf & "     ON   BMT004.TRADE_CD    = TMP005.TRADE_CD ")
            StrSql.Append(vbCrLf & "     ) ")
            StrSql.Append(vbCrLf & "     LEFT OUTER JOIN    BMT044 ")
            StrSql.Append(vbCrLf & "     ON   TMP005.INDUSTRY_CD = BMT044.INDUSTRY_CD ")
            StrSql.Append(vbCrLf & "     ) ")
            StrSql.Append("ORDER BY BMT004.TRADE_CD ")

            ' Rows and the data source are cleared so that the query result replaces the previous
            ' contents completely.
            eshList.MaxRows = 0
            eshList.DataSource = Nothing
            Call G_fncSqlToSheet(StrSql.ToString, eshList, True, -1, -1)

            '消費税フラグに空白の値をセットしておく
            If eshList.MaxRows > 0 Then
                G_fncSetSupComboValue(eshList(LIST_COL_NO.TAX_FLG, 0), "", TargetMember.Value)
            End If

            ' Per row: the zip is copied into the mask, the four combos are set from their name
            ' twins, tax-free rows are locked, and the Tag gets the row's industry codes. That
            ' last step runs one query per supplier row.
            For i As Integer = 0 To eshList.MaxRows - 1

                '郵便番号
                eshList(LIST_COL_NO.ZIP_CD, i).Text = eshList(LIST_COL_NO.ZIP_CD_TEXT, i).Text

                'コンボデータセット
                G_fncSetSupComboValue(eshList(LIST_COL_NO.TAX_FLG, i), eshList(LIST_COL_NO.TAX_FLG_NM, i).Text, TargetMember.Text)
                G_fncSetSupComboValue(eshList(LIST_COL_NO.TAX_UNIT, i), eshList(LIST_COL_NO.TAX_UNIT_NM, i).Text, TargetMember.Text)
                G_fncSetSupComboValue(eshList(LIST_COL_NO.TAX_ROUND, i), eshList(LIST_COL_NO.TAX_ROUND_NM, i).Text, TargetMember.Text)
                G_fncSetSupComboValue(eshList(LIST_COL_NO.UNSETTLE_FLG, i), eshList(LIST_COL_NO.UNSETTLE_FLG_NM, i).Text, TargetMember.Text)

                '消費税計算単位、消費税端数処理編集不可に
                If G_fncGetSupComboValue(eshList(LIST_COL_NO.TAX_FLG, i), TargetMember.Value) = TAX_FLG.TAX_FREE Then

                    ' Tax-free rows get the same lock-out here as in ValueChanged, because
                    ' ValueChanged does nothing while P_blnEdit is False.
                    Using objSheetEditControl As New LabelEditor
                        objSheetEditControl.WordWrap = True
                        objSheetEditControl.UseAmpersand = False
                        eshList(LIST_COL_NO.TAX_UNIT, i).Editor = objSheetEditControl
                        eshList(LIST_COL_NO.TAX_ROUND, i).Editor = objSheetEditControl

                        eshList(LIST_COL_NO.TAX_UNIT, i).BackColor = G_stcUserInfo.objSheetDisabledBackColor
                        eshList(LIST_COL_NO.TAX_ROUND, i).BackColor = G_stcUserInfo.objSheetDisabledBackColor
                    End Using
                    eshList(LIST_COL_NO.TAX_UNIT, i).Text = ""
                    eshList(LIST_COL_NO.TAX_ROUND, i).Text = ""
                    eshList(LIST_COL_NO.TAX_UNIT_NM, i).Text = ""
                    eshList(LIST_COL_NO.TAX_ROUND_NM, i).Text = ""
                End If

                '行にTAG(業種)を設定
                eshList.Rows(i).Tag = P_fncGetIndustryCd(eshList(LIST_COL_NO.TRADE_CD, i).Text)

            Next

            ' The sheet always has at least 50 rows, with empty ones below the data; a longer
            ' result keeps its own length.
            If eshList.MaxRows < 50 Then
                eshList.MaxRows = 50
            End If

            ' The first trade code cell becomes active and its snapshot is taken, so the first
            ' LeaveCell compares against that cell's loaded content.
            If eshList.MaxRows > 0 AndAlso eshList.MaxColumns > 0 Then

                '先頭のセルをアクティブにする
                eshList.ActivePosition = New Position(LIST_COL_NO.TRADE_CD, 0)

                '退避
                P_strNoTmp = eshList.ActiveCell.Text & eshList.ActiveCell.Value

            End If

            ' The order matters: the dirty flag is cleared before edit handling is switched back
            ' on, so the loaded state starts clean.
            F_UpdateFlg = False
            P_blnEdit = True

        Catch ex As Exception
            Throw
        End Try

    End Function

    '--------------------------------------------------------------------------------
    '　機能：業種コードを設定
    '　引数：
    '　戻値：True       -  正常終了
    '　　　：False      -  異常終了
    '--------------------------------------------------------------------------------
    Private Function P_fncGetIndustryCd(ByRef strTradeCd As String) As String()
        ' Reads every BMT071 industry code for one trade code, in INDUSTRY_CD order, into a string
        ' array used as the row Tag.
        Try

            Dim i As Integer
            i = 0
            ' The array starts with one slot. A trade code with no BMT071 rows therefore returns a
            ' one-element array whose element is Nothing; VB string comparison treats Nothing as
            ' equal to an empty string, so the insert code skips it.
            ReDim Preserve P_fncGetIndustryCd(i)

            Dim strSql As New StringBuilder

            strSql.Append(" SELECT BMT071.INDUSTRY_CD ")
            strSql.Append(" FROM   BMT071 ")
            strSql.Append(" WHERE  TRADE_CD = " & ToSql(strTradeCd))
            strSql.Append(" ORDER BY INDUSTRY_CD ")

            Using DR As Data.Common.DbDataReader = G_objDbClient.ExecuteReader(strSql.ToString)

                While DR.Read()
                    ' The array grows by one slot per record, and the first record reuses slot 0,
                    ' so codes 001 and 005 give a two-element array holding 001 and 005. The
                    ' concatenation with an empty string turns a DBNull into an empty string.
                    ReDim Preserve P_fncGetIndustryCd(i)
                    P_fncGetIndustryCd.SetValue(DR("INDUSTRY_CD") & "", i)
                    i += 1
                End While

            End Using


        Catch ex As Exception
            Throw
        End Try
    End Function

    '--------------------------------------------------------------------------------
    '　機能：登録実行処理
    '　引数：
    '　戻値：True       -  正常終了
    '　　　：False      -  異常終了
    '--------------------------------------------------------------------------------
    Private Function P_fncInsertSql() As Boolean
        ' Runs inside the transaction opened by btnReg_Click. Both tables are emptied completely
        ' and every non-blank row is reinserted, so the sheet becomes the entire new content and
        ' any supplier not on the sheet is removed.
        Try
            G_objDbClient.ExecuteNonQuery(" DELETE FROM BMT004 ")
            G_objDbClient.ExecuteNonQuery(" DELETE FROM BMT071 ")

            Dim i As Integer
            For i = 0 To eshList.MaxRows - 1

                ' Same blank-row test as the validation pass, so the rows saved are exactly the
                ' rows that were checked.
                If eshList(0, i).Text = "" AndAlso eshList(1, i).Text = "" Then Continue For

                Dim StrSql As New StringBuilder

                StrSql.Append(" INSERT INTO BMT004 ")
                StrSql.Append(" ( ")
                StrSql.Append("      [TRADE_CD] ")
                StrSql.Append("     ,[DEL_FLG] ")
                StrSql.Append("     ,[DEL_DT] ")
                StrSql.Append("     ,[UPDT_DT] ")
                StrSql.Append("     ,[UPDT_USER] ")
                StrSql.Append("     ,[ISRT_DT] ")
                StrSql.Append("     ,[ISRT_USER] ")
                StrSql.Append("     ,[TRADE_NM] ")
                StrSql.Append(vbTab & "    ,[TRADE_NM_KANA]")
                StrSql.Append(vbTab & "    ,[FORMAL_NM1]")
                StrSql.Append(vbTab & "    ,[FORMAL_NM2]")
                StrSql.Append(vbTab & "    ,[FORMAL_NM3]")
                StrSql.Append("     ,[TRADE_CHARGE] ")
                StrSql.Append(vbTab & "    ,[ZIP_CD]")
                StrSql.Append(vbTab & "    ,[ADDRESS1]")
                StrSql.Append(vbTab & "    ,[ADDRESS2]")
                StrSql.Append(vbTab & "    ,[ADDRESS3]")
                StrSql.Append(vbTab & "    ,[TEL]")
                StrSql.Append(vbTab & "    ,[FAX]")
                StrSql.Append(vbTab & "    ,[TAX_FLG]")
                StrSql.Append(vbTab & "    ,[TAX_UNIT]")
                StrSql.Append(vbTab & "    ,[TAX_ROUND]")
                StrSql.Append(vbTab & "    ,[UNSETTLE_FLG]")
                StrSql.Append(vbTab & "    ,[OUT_ORDER]")
                StrSql.Append(vbTab & "    ,[MEMO]")
                StrSql.Append(" ) ")
                StrSql.Append(" VALUES ")
                StrSql.Append(" ( ")
                ' The VALUES list must match the column list item for item: the seven fixed
                ' fields, the text fields, exactly three tax values, one unsettle value, the
                ' OUT_ORDER zero and MEMO.
                StrSql.Append(vbTab & vbTab & ToSql(eshList(0, i).Text))
                StrSql.Append("    ,0 ")
                StrSql.Append("    ,NULL ")
                StrSql.Append("    ,NOW() ")
                StrSql.Append("    ," & ToSql(G_stcUserInfo.strUserCd))
                StrSql.Append("    ,NOW() ")
                StrSql.Append("    ," & ToSql(G_stcUserInfo.strUserCd))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.TRADE_NM, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.TRADE_NM_KANA, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.FORMAL_NM1, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.FORMAL_NM2, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.FORMAL_NM3, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.TRADE_CHARGE, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.ZIP_CD, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.ADDRESS1, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.ADDRESS2, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.ADDRESS3, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.TEL, i).Text))
                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.FAX, i).Text))

                ' A taxed row writes 0 followed by its unit and rounding values, a tax-free row
                ' writes 1, NULL, NULL, and a row with no flag writes three NULLs. Each branch
                ' therefore fills all three tax columns.
                If eshList(LIST_COL_NO.TAX_FLG, i).Text <> "" Then
                    StrSql.Append("," & UtilNumber.ToInt(G_fncGetSupComboValue(eshList(LIST_COL_NO.TAX_FLG, i), TargetMember.Value)))

                    '消費税ありの場合
                    If G_fncGetSupComboValue(eshList(LIST_COL_NO.TAX_FLG, i), TargetMember.Value) = TAX_FLG.TAXATION Then
                        StrSql.Append("," & UtilNumber.ToInt(G_fncGetSupComboValue(eshList(LIST_COL_NO.TAX_UNIT, i), TargetMember.Value)))
                        StrSql.Append("," & UtilNumber.ToInt(G_fncGetSupComboValue(eshList(LIST_COL_NO.TAX_ROUND, i), TargetMember.Value)))
                    Else
                        StrSql.Append(", NULL")
                        StrSql.Append(", NULL")

                    End If

                Else
                    StrSql.Append(", NULL")
                    StrSql.Append(", NULL")
                    StrSql.Append(", NULL")

                End If

                ' An empty unsettle combo is written as NULL.
                If eshList(LIST_COL_NO.UNSETTLE_FLG, i).Text <> "" Then
                    StrSql.Append("," & UtilNumber.ToInt(G_fncGetSupComboValue(eshList(LIST_COL_NO.UNSETTLE_FLG, i), TargetMember.Value)))
                Else
                    StrSql.Append(", NULL")

                End If

                ' OUT_ORDER is always written as zero for each supplier row.
                StrSql.Append(",0 ")

                StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.MEMO, i).Text))
                StrSql.Append(");")

                G_objDbClient.ExecuteNonQuery(StrSql.ToString)

                ' One BMT071 row is written for each non-empty element of the Tag array, each
                ' carrying the trade code and the supplier row's memo. A Nothing Tag writes no
                ' rows.
                If eshList.Rows(i).Tag IsNot Nothing Then

                    Dim strData() As String = DirectCast(eshList.Rows(i).Tag, String())
                    Dim ii As Integer
                    For ii = 0 To strData.Length - 1
                        If strData(ii) <> "" Then

                            StrSql = New StringBuilder

                            StrSql.Append(" INSERT INTO BMT071 ")
                            StrSql.Append(" ( ")
                            StrSql.Append("      [TRADE_CD] ")
                            StrSql.Append("     ,[INDUSTRY_CD] ")
                            StrSql.Append("     ,[UPDT_DT] ")
                            StrSql.Append("     ,[UPDT_USER] ")
                            StrSql.Append("     ,[ISRT_DT] ")
                            StrSql.Append("     ,[ISRT_USER] ")
                            StrSql.Append(vbTab & "    ,[OUT_ORDER]")
                            StrSql.Append(vbTab & "    ,[MEMO]")
                            StrSql.Append(" ) ")
                            StrSql.Append(" VALUES ")
                            StrSql.Append(" ( ")
                            StrSql.Append(vbTab & vbTab & ToSql(eshList(0, i).Text))
                            StrSql.Append(vbTab & "   ," & ToSql(strData(ii)))
                            StrSql.Append("    ,NOW() ")
                            StrSql.Append("    ," & ToSql(G_stcUserInfo.strUserCd))
                            StrSql.Append("    ,NOW() ")
                            StrSql.Append("    ," & ToSql(G_stcUserInfo.strUserCd))
                            StrSql.Append(",0 ")
                            StrSql.Append("    ," & ToSql(eshList(LIST_COL_NO.MEMO, i).Text))
                            StrSql.Append(");")

                            G_objDbClient.ExecuteNonQuery(StrSql.ToString)

                        End If

                    Next

                End If
            Next

        Catch ex As Exception
            ' The rethrown exception reaches the inner Catch in btnReg_Click, which rolls back
            ' both the deletes and the inserts.
            Throw
        End Try
    End Function

#End Region

End Class
