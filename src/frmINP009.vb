' A modal picker that lets the user choose one of three masters, optionally filter it by name, and
' return the code and name of the row they pick. A caller runs F_fncShow, which resets
' P_stcReturn, stores the starting master id and blocks in ShowDialog. While it is open, the
' master buttons change P_stcReturn.intId, the display button queries that master into eshList,
' and a double-click or OK copies the row into P_stcReturn and closes the form. F_fncShow then
' hands P_stcReturn back, so the shared structure carries both the master id and the result.
Imports TORVAVIK.Common.Utility.UtilString

Public Class frmINP009

#Region "宣言"

    ''' <summary>
    ''' Row cap passed to G_fncSqlToSheet when the search grid is filled.
    ''' </summary>
    Friend Const P_SEARCH_MAX_CNT As Integer = 5000

#Region "列挙体"
    ''' <summary>
    ''' Grid column indexes; they match the CODE and NAME aliases that btnDisp_Click puts first and
    ''' second in its SELECT.
    ''' </summary>
    Private Enum LIST_COL_NO
        CODE = 0
        NAME = 1
    End Enum
#End Region

#Region "構造体"
    ''' <summary>
    ''' 戻り値
    ''' </summary>
    Friend Structure Inp009_Return
        ''' <summary>
        ''' Becomes True only in P_fncSelectRow, so closing with the back button leaves it False.
        ''' </summary>
        Friend blnReturn As Boolean
        Friend intId As Integer
        Friend strCode As String
        Friend strName As String

        ''' <summary>
        ''' Called at the start of F_fncShow so a reused form does not return an earlier pick.
        ''' </summary>
        Friend Sub Clear()
            blnReturn = False
            intId = 0
            strCode = ""
            strName = ""
        End Sub
    End Structure
#End Region

    ''' <summary>
    ''' State shared by every handler; intId picks which master is queried, highlighted and
    ''' editable.
    ''' </summary>
    Private P_stcReturn As Inp009_Return

#End Region

#Region "フォームロード"


    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub frmINP009_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '体験ユーザーは下記が使用禁止
            If G_stcUserInfo.bytISJcalType = ISJCAL_TYPE.Trial Then
                Me.btnProcMst043.Enabled = False
            End If

            '画面クリア
            P_fncClear()
            ' The form is made visible before focusing the name box, since WinForms ignores Focus
            ' on a control that cannot yet take focus.
            Me.Visible = True

            '名称にフォーカス
            Me.iedName.Focus()

        Catch oExcept As Exception

            Call G_fncMsgBox("E0001", Text, oExcept.Message)

        End Try
    End Sub

#End Region

#Region "フォームクローズ"
    Private Sub frmINP009_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

        Catch oExcept As Exception

            Call G_fncMsgBox("E0001", Text, oExcept.Message)

        End Try
    End Sub
#End Region

#Region "各マスタ選択ボタン押下"

    ''' <summary>
    ''' 各マスタ選択ボタン押下
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnProc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcMst004.Click, btnProcMst011.Click, btnProcMst043.Click
        Try
            '処理
            Dim blnFlg As Boolean = True
            ' blnFlg is always True, so each test reduces to sender.Equals(button) and the clicked
            ' button selects the master id.
            If blnFlg = sender.Equals(btnProcMst004) Then
                P_stcReturn.intId = CInt(MASTER_NO.TRADE)
            ElseIf blnFlg = sender.Equals(btnProcMst011) Then
                P_stcReturn.intId = CInt(MASTER_NO.COMPANY)
            ElseIf blnFlg = sender.Equals(btnProcMst043) Then
                P_stcReturn.intId = CInt(MASTER_NO.ID_CD)
            End If

            '画面クリア
            P_fncClear()
        Catch oExcept As Exception
            Call G_fncMsgBox("E0001", Text, oExcept.Message)
        End Try
    End Sub
#End Region

#Region "表示ボタンクリック時処理"

    ''' <summary>
    ''' 表示ボタンクリック時処理

    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub btnDisp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisp.Click
        Try
            Dim oSql As New System.Text.StringBuilder

            Dim oMasterInfo As MasterInfo
            Dim strWhere As String
            '名称検索

            Me.Cursor = Cursors.WaitCursor
            ' Redraw is turned off and the old rows are dropped before querying; the Finally block
            ' turns redraw back on even if the query fails.
            Me.eshList.Redraw = False
            eshList.MaxRows = 0
            eshList.DataSource = Nothing
            ' Each filter appends strWhere and then switches it to AND, so any mix of filters
            ' forms a valid clause, e.g. a master with a delete flag and the name "abc" gives
            ' WHERE DEL_FLG = 0 AND name LIKE ...
            strWhere = " WHERE "
            oMasterInfo = G_fncGetMasterInfo(P_stcReturn.intId)

            With oMasterInfo
                '********************
                'SQL文の作成
                '********************
                '取り出し項目
                oSql.Append(" SELECT ")
                ' Aliasing to CODE and NAME keeps columns 0 and 1 fixed whatever the master's real
                ' column names are.
                oSql.Append(.strCodeColNm).Append(" AS CODE ")
                oSql.Append(", ").Append(.strNameColNm).Append(" AS NAME ")
                oSql.Append(", ZIP_CD ")
                oSql.Append(", ADDRESS1 ")
                oSql.Append(", ADDRESS2 ")
                oSql.Append(", ADDRESS3 ")
                oSql.Append(", TEL ")
                oSql.Append(", FAX ")

                '取り出し元
                oSql.Append(" FROM ").Append(.strTableNm)


                '住所録時はシステム管理者の住所録とする
                If P_stcReturn.intId = MASTER_NO.ID_CD Then
                    ' For the address book, rows are limited to those whose CODE equals the
                    ' signed-in user's code, with the value passed through ToSql.
                    oSql.Append(strWhere).Append(" CODE = ").Append(ToSql(G_stcUserInfo.strUserCd))
                    strWhere = " AND "
                End If

                ' The delete filter is added only when the master info says the table has a delete
                ' flag.
                If .blnDelFlg Then
                    oSql.Append(strWhere).Append(" DEL_FLG = 0 ")
                    strWhere = " AND "
                End If
                '名称検索入力時
                If Me.iedName.Text <> "" Then
                    oSql.Append(strWhere).Append(.strNameColNm)
                    ' The entered text is passed through ToSql with its mode argument rather than
                    ' joined into the SQL as typed.
                    oSql.Append(" LIKE ").Append(ToSql(Me.iedName.Text, 3))
                    strWhere = " AND "
                End If

                ' Rows are ordered by OUT_ORDER first, with the code column breaking ties.
                oSql.Append(" ORDER BY ")
                oSql.Append(" OUT_ORDER ")
                oSql.Append(", ").Append(.strCodeColNm)

            End With

            ' Runs the finished SQL into eshList, returning at most P_SEARCH_MAX_CNT rows.
            G_fncSqlToSheet(oSql.ToString, Me.eshList, True, 32, P_SEARCH_MAX_CNT)

        Catch oExcept As Exception

            Call G_fncMsgBox("E0001", Text, oExcept.Message)

        Finally
            eshList.Redraw = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "eshListダブルクリック"
    Private Sub eshList_CellDoubleClick(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs) Handles eshList.CellDoubleClick
        Try
            ' The clicked row index is used directly as the selection.
            Call Me.P_fncSelectRow(e.Row)


        Catch oExcept As Exception

            Call G_fncMsgBox("E0001", Text, oExcept.Message)

        End Try
    End Sub

#End Region

#Region "マスタ編集PopUp"

    ''' <summary>
    ''' マスタ編集押下時処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>住所録のみ選択可能なためID４３のみ
    ''' </remarks>
    Private Sub btnMST_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMST.Click
        Try
            Dim intId As Integer
            Dim oForm As frmMST043
            intId = P_stcReturn.intId

            ' Only the address book master opens an edit form; other ids do nothing, which matches
            ' P_fncClear enabling btnMST only for ID_CD.
            Select Case intId
                Case MASTER_NO.ID_CD
                    oForm = New frmMST043()

                    ' The Using block disposes the edit form once its modal dialog closes; the
                    ' list is not re-queried afterwards.
                    Using oForm

                        oForm.ShowDialog(Me)
                    End Using
            End Select

        Catch oExcept As Exception

            Call G_fncMsgBox("E0001", Text, oExcept.Message)

        End Try

    End Sub

#End Region

#Region "クリアボタン押下時処理"
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            '画面クリア
            P_fncClear()

        Catch oExcept As Exception

            Call G_fncMsgBox("E0001", Text, oExcept.Message)

        End Try
    End Sub
#End Region

#Region "OKボタン押下時処理"
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            ' Uses the active cell's row; a negative row returns nothing and the form stays open.
            Me.P_fncSelectRow(eshList.ActivePosition.Row)
        Catch oExcept As Exception

            Call G_fncMsgBox("E0001", Text, oExcept.Message)

        End Try
    End Sub
#End Region

#Region "戻るボタン押下時処理"
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            ' Closing here leaves blnReturn False, which tells the caller that nothing was chosen.
            Close()
        Catch oExcept As Exception

            Call G_fncMsgBox("E0001", Text, oExcept.Message)

        End Try
    End Sub
#End Region

#Region "表示メソッド"

    ''' <summary>
    ''' 値を返す表示
    ''' </summary>
    ''' <returns>選択した値</returns>
    ''' <remarks>
    ''' </remarks>
    Friend Overloads Function F_fncShow(Optional ByRef intId As Integer = 0) As Inp009_Return
        Try
            Call P_stcReturn.Clear()
            ' An id of 0 means the caller gave no master, so TRADE is used; e.g. F_fncShow() opens
            ' on TRADE and F_fncShow(MASTER_NO.ID_CD) opens on the address book.
            If intId = 0 Then
                '初期値は仕入先
                P_stcReturn.intId = CInt(MASTER_NO.TRADE)
            Else
                '処理
                P_stcReturn.intId = intId
            End If

            ' Blocks until the form closes through the back button or P_fncSelectRow.
            Call Me.ShowDialog()
        Catch oExcept As Exception
            Throw
        Finally
            ' Set in Finally so the value returned after a normal close is P_stcReturn as the
            ' dialog left it; a rethrown exception still reaches the caller.
            F_fncShow = P_stcReturn
        End Try
    End Function


#End Region

#Region "リストクリック処理"
    ''' <summary>
    ''' リストクリック処理
    ''' </summary>
    ''' <param name="intRow">行数</param>
    ''' <returns>結果 True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function P_fncSelectRow(ByRef intRow As Integer) As Boolean

        P_fncSelectRow = False
        Try

            ' With no valid row nothing is stored and the form stays open, yet the function still
            ' returns True.
            If intRow >= 0 Then
                With Me.eshList
                    ' The result is stored before Close so it is in place when ShowDialog returns
                    ' in F_fncShow.
                    P_stcReturn.blnReturn = True
                    P_stcReturn.strCode = .Item(LIST_COL_NO.CODE, intRow).Text
                    P_stcReturn.strName = .Item(LIST_COL_NO.NAME, intRow).Text
                    Me.Close()
                End With
            End If

            P_fncSelectRow = True

        Catch oExcept As Exception
            Throw
        End Try
    End Function

#End Region

#Region "画面クリア"
    ''' <summary>
    ''' 画面クリア
    ''' </summary>
    ''' <returns>クリア結果（True：成功 False：失敗）</returns>
    ''' <remarks></remarks>
    Private Function P_fncClear() As Boolean
        Try
            P_fncClear = False

            ' The form's controls are reset, then the edit button is disabled until the Select
            ' below re-enables it for the address book.
            Call G_fncClearControl(Me)

            Me.btnMST.Enabled = False

            ' Highlights the button of the current master so the user can see which one will be
            ' queried.
            Select Case P_stcReturn.intId
                Case MASTER_NO.TRADE
                    Call G_fncButtonFocus(Me, btnProcMst004)
                Case MASTER_NO.COMPANY
                    Call G_fncButtonFocus(Me, btnProcMst011)
                Case MASTER_NO.ID_CD
                    Call G_fncButtonFocus(Me, btnProcMst043)
                    Me.btnMST.Enabled = True
            End Select
            Me.iedName.Focus()

            P_fncClear = True

        Catch oExcept As Exception
            Throw
        End Try
    End Function

#End Region

End Class
