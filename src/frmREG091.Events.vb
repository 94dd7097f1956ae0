' Event handlers for an outbound-order entry form: loading and refreshing its combos, looking up
' staff, industry and customer codes, choosing an order number, and opening sub-dialogs to add or
' edit detail rows and enter names and addresses. Lookup results and typed codes are written
' straight into the form's controls and its P_ fields. P_blnChangeFlg decides whether a code
' field's Validating resolves the code again. F_UpdateFlg makes the form ask before unsaved edits
' are discarded. After any detail dialog closes, P_fncSetSumPrice recalculates the totals.
Imports TORVAVIK.Common.Utility

Partial Public Class frmREG091
    Inherits BraleVio.frmBase


    ''' <summary>
    ''' Opens the detail dialog for the grid block that was double-clicked, writes the result back
    ''' to the same block, and then recalculates the totals.
    ''' </summary>
    Private Sub eshDetail_DoubleClick(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs) Handles eshDetail.CellDoubleClick
        Try

            Dim udtWork As New OutOrdDetail
            Dim intRowNo As Integer = 0
            Dim blnUseRowNo As Boolean = False

            ' Nothing happens while the grid is in display view or when no active row is present.
            If eshDetail.ViewMode = GrapeCity.Win.ElTabelle.ViewMode.Display OrElse IsNothing(eshDetail.ActivePosition.Row) Then
                Return
            End If

            ' In reference and delete modes the dialog is told to use the row number; other modes
            ' pass False.
            If F_Mode = BraleVio.frmBase.MODE.REFERENCE OrElse F_Mode = BraleVio.frmBase.MODE.DELETE Then
                blnUseRowNo = True
            End If

            ' Each detail takes DETAIL_ROW_CNT grid rows, so the active row is rounded down to the
            ' first row of its block. For example, with a block height of 3 and active row 7: 7/3
            ' = 2.33, Fix gives 2, and 2*3 = 6.
            intRowNo = Fix(eshDetail.ActivePosition.Row / LIST_COL_NO.DETAIL_ROW_CNT) * LIST_COL_NO.DETAIL_ROW_CNT
            udtWork = P_fncGetOutOrdDetail(intRowNo)
            udtWork.strTradeCd = iedTradeCd.Text
            ' The dialog receives the current customer code and the sheet's row count together
            ' with the detail.
            udtWork.lngSheetMaxRow = eshDetail.MaxRows '[2009.02.17] SeedGrid対応 ADD START

            Dim frmREG091_01 As New frmREG091_01
            Dim blnRes As Boolean
            Try
                blnRes = frmREG091_01.F_fncShowUpdate(udtWork, blnUseRowNo)
                ' The write-back depends on udtWork.blnReturn, not on the Boolean the call
                ' returns.
                If udtWork.blnReturn = True Then
                    F_fncSetOutOrdDetail(udtWork, intRowNo, False, True)
                End If
            Finally
                ' The Finally block disposes the dialog even when showing it or writing back
                ' throws.
                If frmREG091_01 IsNot Nothing Then
                    frmREG091_01.Dispose()
                End If
            End Try

            '金額再集計
            P_fncSetSumPrice()
        Catch ex As Exception
            ' Like every handler here, this one catches any exception, shows the form caption and
            ' the message in a critical box, and does not rethrow. The form stays open.
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the entered order number, but only after the user confirms discarding unsaved edits.
    ''' An empty number stops the reload and puts focus back in the field.
    ''' </summary>
    Private Sub btnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisp.Click
        Try
            '初期表示ボタンチェック
            If F_UpdateFlg = True Then
                Dim strMsg As String = "保存されていません。よろしいですか？"
                ' The default button is No, so pressing Enter keeps the unsaved edits.
                If G_fncMsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    Return
                End If
            End If
            'チェック処理　出荷伝票番号が入力されているかどうか
            If Me.iedOutOrdNo.Text = "" Then
                G_fncMsgBox(Me.lblOutOrdNo.Text & "を入力してください。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.Title)
                Me.iedOutOrdNo.Focus()
                Exit Sub
            End If
            P_fncDisp()
        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves the staff, industry and customer search buttons. The sender selects the
    ''' search target, and the chosen code and name go into the matching field pair.
    ''' </summary>
    Private Sub SearchCd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTradeCd.Click, btnStaffCd.Click, btnIndustryCd.Click
        Dim intTarget As Integer
        Dim udtResult As frmLST000.Lst000_Return
        Dim strWhere As String = ""
        ' Holds the industry name from before the search, so a change of industry can be detected
        ' afterwards.
        Dim strWork As String

        '変更前（業種名）
        strWork = lblIndustryNm.Text

        Try
            ' Sender checks run in order, and each branch sets the target number for the search
            ' dialog. Any other sender leaves intTarget at 0.
            If sender.Equals(btnStaffCd) Then
                '担当者
                intTarget = 1
            ElseIf sender.Equals(btnIndustryCd) Then
                '業種
                intTarget = 44
            ElseIf sender.Equals(btnTradeCd) Then
                '得意先
                intTarget = 4

                ' When an industry code is entered, the customer search is limited to customers
                ' listed in BMT071 under that industry. With an empty industry code there is no
                ' filter.
                If iedIndustryCd.Text <> "" Then
                    strWhere = " BMT004.TRADE_CD IN (SELECT BMT071.TRADE_CD FROM BMT071 WHERE BMT071.INDUSTRY_CD = " & TORVAVIK.Common.Utility.UtilString.ToSql(iedIndustryCd.Text) & " ) "
                End If
            End If

            '検索画面表示
            Using frmLST000 As New frmLST000
                ' Only blnReturn True counts as a selection. Otherwise no field changes.
                udtResult = frmLST000.F_fncShow(intTarget, "", "", strWhere, False)

                If udtResult.blnReturn = True Then
                    If sender.Equals(btnStaffCd) Then
                        '担当者コード
                        iedStaffCd.Text = udtResult.strCode
                        lblStaffNm.Text = udtResult.strName
                    ElseIf sender.Equals(btnIndustryCd) Then
                        '業種コード
                        iedIndustryCd.Text = udtResult.strCode
                        ' A change is detected by comparing industry names, not codes. If the
                        ' label changes from "A" to "B", the customer code, customer name and
                        ' formal name 1 are cleared. Picking an industry with the same name keeps
                        ' them.
                        lblIndustryNm.Text = udtResult.strName

                        '業種が変更されていたら得意先データ、商品選択等データを削除
                        If strWork <> lblIndustryNm.Text Then
                            '得意先、正式名称1
                            iedTradeCd.Text = ""
                            lblTradeNm.Text = ""
                            iedFormalNm1.Text = ""
                        End If
                    ElseIf sender.Equals(btnTradeCd) Then
                        '得意先コード
                        iedTradeCd.Text = udtResult.strCode
                        lblTradeNm.Text = udtResult.strName
                        ' After a customer is chosen from the list, P_fncSetTradeInfo runs, just
                        ' as it does for a typed customer code.
                        P_fncSetTradeInfo() '[2011.05.18]

                    End If
                End If
            End Using
            ' The flag is cleared so the next Validating does not look up again the code this
            ' search just filled in.
            P_blnChangeFlg = False
        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a typed staff, industry or customer code to its name when leaving the field. This
    ''' happens only when P_blnChangeFlg is True, and the flag is cleared afterwards in every case.
    ''' </summary>
    Private Sub SearchCd_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles iedTradeCd.Validating, iedStaffCd.Validating, iedIndustryCd.Validating
        Dim strWork As String

        Try
            '変更前（業種名）
            strWork = lblIndustryNm.Text

            ' When the flag is False, leaving the field changes nothing, so values set by the
            ' search buttons are not looked up twice.
            If P_blnChangeFlg = True Then
                If sender.Equals(iedStaffCd) Then
                    '担当者
                    lblStaffNm.Text = G_fncCodeToName(BraleVio.modBaseConstant.MASTER_NO.USER, Me.iedStaffCd, Me.btnStaffCd.Text, "")
                ElseIf sender.Equals(iedIndustryCd) Then
                    '業種
                    lblIndustryNm.Text = G_fncCodeToName(MASTER_NO.INDUSTRY, Me.iedIndustryCd, Me.btnIndustryCd.Text, "")

                    '業種が変更されていたら得意先データ、商品選択等データを削除
                    If strWork <> lblIndustryNm.Text Then
                        '得意先、正式名称1
                        iedTradeCd.Text = ""
                        lblTradeNm.Text = ""
                        ' The same name-based check as the search button: a different industry
                        ' name clears the customer fields.
                        iedFormalNm1.Text = ""
                    End If
                ElseIf sender.Equals(iedTradeCd) Then
                    '得意先
                    lblTradeNm.Text = G_fncCodeToName(MASTER_NO.TRADE, Me.iedTradeCd, Me.btnTradeCd.Text, "")

                    ' A typed customer code gets its name from G_fncCodeToName and then triggers
                    ' P_fncSetTradeInfo.
                    P_fncSetTradeInfo() '[2011.05.18]
                End If

            End If
            P_blnChangeFlg = False
        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the order number as it is on entering the field. iedOutOrdNo_Validating compares
    ''' against it to tell whether the user actually changed the number.
    ''' </summary>
    Private Sub iedOutOrdNo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles iedOutOrdNo.Enter
        Try
            'キーリピート時にValidatingイベントが発生し、他のコードが設定されるため処理をしない
            P_strNoTmp = sender.text
        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick an order number from a search dialog. An empty return means nothing was
    ''' picked. Otherwise the screen is cleared and reloaded for that number without asking about
    ''' unsaved edits. Load also calls this handler with Nothing arguments.
    ''' </summary>
    Private Sub btnOutOrdNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutOrdNo.Click
        Try

            Using frmSRC091 As New frmSRC091
                Dim strNo As String

                strNo = frmSRC091.F_fncShow("")
                If strNo <> "" Then
                    iedOutOrdNo.Text = strNo
                    F_UpdateFlg = False
                    ' The clear runs before P_fncDisp, so the display starts from an emptied
                    ' screen.
                    P_fncClear(False)
                    P_fncDisp()
                End If
            End Using
        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when the number differs from the value stored on Enter. With unsaved edits and a
    ''' No answer, the old number is put back. Otherwise the update flags are reset and the screen
    ''' is cleared. Loading waits for the display or search button.
    ''' </summary>
    Private Sub iedOutOrdNo_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles iedOutOrdNo.Validating
        Try
            If P_strNoTmp <> sender.text Then
                If F_UpdateFlg = True AndAlso G_fncMsgBox("保存されていません。よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    '初期状態に戻す
                    sender.text = P_strNoTmp
                Else
                    F_UpdateFlg = False
                    P_blnChangeFlg = False 'フォーカスOUT時の再読込を防止

                    P_fncClear(False)
                End If
            End If
        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the master dialog for the combo tied to the pressed button, then reloads that combo's
    ''' items and restores its text. Only btnCustHonorific is mapped. Any other sender leaves
    ''' icoTarget as Nothing, and the block is skipped.
    ''' </summary>
    Private Sub btnCombo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustHonorific.Click
        Try
            Dim icoTarget As TORVAVIK.Win.Controls.ComboEx = Nothing
            Dim lblTarget As TORVAVIK.Win.Controls.LabelEx = Nothing

            If sender.Equals(btnCustHonorific) = True Then
                icoTarget = icoTradeHonorific
                lblTarget = lblTradeHonorific
            End If

            ' Reads as (icoTarget Is Nothing) = False, so the dialog and reload run only when a
            ' combo was mapped.
            If icoTarget Is Nothing = False Then '[2011.09.17]メッセージが２回でてしまう処理に対応
            Using frmMST015 As New frmMST015

                'コンボの値を保存
                Dim strOldValue As String = icoTarget.Text
                '敬称マスター参照（選択）画面表示
                frmMST015.F_fncShow(icoTarget.Tag _
                                , lblTarget.Text _
                                , icoTarget.MaxLength)

                ' Reloading after the dialog closes rebuilds the item list from source 15, keyed
                ' by the combo's Tag. The fifth argument is False here but True in Load.
                G_fncSetCombo(15 _
                            , icoTarget _
                            , icoTarget.Tag _
                            , 1 _
                            , False _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True)

                'コンボを元に戻す
                icoTarget.Text = strOldValue
            End Using
            End If '[2011.09.17]メッセージが２回でてしまう処理に対応
        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub
    '読込処理
    Private Sub frmREG091_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setup order matters. Properties, handlers and combos come first, then the tax rounding,
        ' the initial clear and the grid format. Only after that does the form show itself. In
        ' every mode except insert, the order-number search then opens at once.
        Try
            'システムプロパティ設定
            G_fncSystemProperty(Me)
            'ご注文No入力アシスト設定
            btnOutOrdNo.Text = lblOutOrdNo.Text
            ' The search buttons take their captions from the matching labels. These captions are
            ' passed on to the dialogs as titles or field names.
            btnStaffCd.Text = lblStaffCd.Text

            'イベントハンドラの設定
            P_fncSetChangedHandle(Me)

            '敬称
            G_fncSetCombo(15, icoTradeHonorific, "HONORIFIC", 1, True, _
                          Nothing, "", 1, True, _
                          Nothing, "", 1, True, _
                          Nothing, "", 1, True, _
                          Nothing, "", 1, True, _
                          Nothing, "", 1, True)

            '商品分類
            G_fncSetCombo(15, icoClassCd, "CLASS", 1, True, _
                          Nothing, "", 1, True, _
                          Nothing, "", 1, True, _
                          Nothing, "", 1, True, _
                          Nothing, "", 1, True, _
                          Nothing, "", 1, True)

            '自社の消費税端数処理設定を取得
            Dim cmp As New CompanyMaster("")
            ' The company's tax rounding setting is copied into the shared G_stcUserInfo, so it is
            ' available there for later use.
            G_stcUserInfo.bytTaxRound = cmp.bytTaxRound '消費税端数処理

            '初期表示
            P_fncClear(True)

            'デザイン系に共通
            Call P_fncDetailSheetFormat(Me.eshDetail, True)

            ' The form is made visible before the order-number search dialog can open on top of
            ' it.
            Me.Show()

            If F_Mode <> MODE.INSERT Then
                '読込処理
                Call btnOutOrdNo_Click(Nothing, Nothing)
            End If

        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub
    '氏名入力処理
    Private Sub btnFormalNm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFormalNm.Click
        ' Edits the three formal name parts in a dialog. Part 1 lives in iedFormalNm1, and parts 2
        ' and 3 are kept only in P_ fields.
        Try
            '得意先未入力の場合
            If iedTradeCd.Text = "" Then
                ' With no customer code, all three name parts are blanked, so the dialog opens
                ' empty.
                iedFormalNm1.Text = ""
                P_strFormalNm2 = ""
                P_strFormalNm3 = ""
            End If

            Using frmINP002 As New frmINP002
                ' The last argument is True when the name field is disabled.
                Dim udtResult As BraleVio.frmINP002.Inp002_Return = frmINP002.F_fncShow(lblTradeNm.Text, iedFormalNm1.Text, P_strFormalNm2, P_strFormalNm3, Not iedFormalNm1.Enabled)
                If udtResult.blnReturn = True Then
                    iedFormalNm1.Text = udtResult.strFormalNm1
                    P_strFormalNm2 = udtResult.strFormalNm2
                    P_strFormalNm3 = udtResult.strFormalNm3
                End If
            End Using

        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub
    '住所入力処理    
    Private Sub btnAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddress.Click
        ' Edits zip code, address lines, phone and fax through a dialog and keeps them in P_
        ' fields. When no customer code is entered, these fields are emptied first.
        Try
            '得意先未入力の場合
            If iedTradeCd.Text = "" Then
                P_strZipCd = ""
                P_strAddress1 = ""
                P_strAddress2 = ""
                P_strAddress3 = ""
                P_strTel = ""
                P_strFax = ""
            End If

            Using frmINP006 As New frmINP006
                Dim udtResult As AddressList = frmINP006.F_fncShow(P_strZipCd, P_strAddress1, _
                                                                   P_strAddress2, P_strAddress3, _
                                                                   P_strTel, P_strFax, Not iedFormalNm1.Enabled, "住所録入力")
                If udtResult.blnReturn = True Then
                    ' If the zip code equals P_ZIP_CD_DEFAULT, an empty string is stored instead.
                    P_strZipCd = IIf(udtResult.strZipCd = P_ZIP_CD_DEFAULT, "", udtResult.strZipCd) '[2010.04.05]
                    P_strAddress1 = udtResult.strAddress1
                    P_strAddress2 = udtResult.strAddress2
                    P_strAddress3 = udtResult.strAddress3
                    P_strTel = udtResult.strTel
                    P_strFax = udtResult.strFax
                End If
            End Using

        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the detail dialog to add a new line and recalculates the totals afterwards. A new line
    ''' starts from the selected product class and the current customer code.
    ''' </summary>
    Private Sub btnDetailAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetailAdd.Click
        Try
            Dim udtWork As New OutOrdDetail
            Dim intRowNo As Integer = 0

            '新規登録時
            '商品分類を選択した場合
            If icoClassCd.SelectedIndex > 0 Then
                udtWork.strClassCd = icoClassCd.SelectedItem.Value
            End If

            '得意先コード
            udtWork.strTradeCd = iedTradeCd.Text

            '既にデータが存在する場合
            If eshDetail.MaxRows > 0 Then
                ' When rows exist, the new line takes the address and receive-kind IDs from the
                ' first grid row, so every line shares them.
                udtWork.intAddressId = eshDetail.Item(LIST_COL_NO.ADDRESS_ID, 0).Value
                udtWork.intReceiveKindId = eshDetail.Item(LIST_COL_NO.RECEIVE_KIND_ID, 0).Value
            End If

            udtWork.lngSheetMaxRow = eshDetail.MaxRows '[2009.02.17] SeedGrid対応 ADD START
            ' The dialog gets this form as well as the detail. The Finally block disposes it
            ' whether or not showing it throws.
            Dim frmREG091_01 As New frmREG091_01

            '4.25 ADD START
            Dim blnRes As Boolean
            '4.25 ADD E N D

            Try
                '4.25 MD START
                '戻り値をセットするように変更
                blnRes = frmREG091_01.F_fncShowAdd(Me, udtWork)
                '4.25 MD E N D
            Finally
                If frmREG091_01 IsNot Nothing Then
                    frmREG091_01.Dispose()
                End If
            End Try

            '合計金額の設定
            P_fncSetSumPrice()
        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' On every activation in insert, reference-insert or update mode, the class combo's items are
    ''' rebuilt and the previous selection is restored by value. This picks up any change made while
    ''' another window was active.
    ''' </summary>
    Private Sub frmREG091_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Dim strOrderCode As String = ""
            If F_Mode = frmBase.MODE.INSERT OrElse F_Mode = frmBase.MODE.REF_INSERT OrElse F_Mode = frmBase.MODE.UPDATE Then
                ' The selected value is saved before the reload, because rebuilding the items
                ' loses the selection.
                If icoClassCd.SelectedIndex > -1 Then
                    strOrderCode = icoClassCd.SelectedItem.Value
                End If
                G_fncSetCombo(15 _
                            , icoClassCd _
                            , "CLASS" _
                            , 1 _
                            , True _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True _
                            , Nothing _
                            , "" _
                            , 1 _
                            , True)
                ' The selection is restored by item value, not by position. If that value no
                ' longer exists, no item is selected.
                icoClassCd.SetSelectedIndex(strOrderCode, GrapeCity.Win.Input.TargetMember.Value)
                ' A disabled combo that ends up with no selection is enabled again, so a class can
                ' still be chosen.
                If icoClassCd.Enabled = False Then
                    If icoClassCd.SelectedIndex < 0 Then
                        icoClassCd.Enabled = True
                    End If
                End If
            End If

        Catch ex As Exception
            Dim strMsg As String = Me.Text & "でエラーが発生しました。" & vbCrLf & _
                "内容：" & ex.Message
            G_fncMsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

End Class
