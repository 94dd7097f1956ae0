Imports TORVAVIK.Common.Utility.UtilString
Imports TORVAVIK.Common.Utility.UtilNumber
Imports System.Text
Partial Class frmREG091_01
    Inherits frmBase

    ''' <summary>
    ''' Form modes are numbered from 1, so the default value 1 of P_bytMode means INSERT; REFERENCE
    ''' makes P_fncControlEnabled lock every input and disable OK and Clear.
    ''' </summary>
    Friend Enum MODE
        INSERT = 1
        UPDATE
        REFERENCE
    End Enum

#Region "内部変数"

    ''' <summary>
    ''' Backing store for F_Mode. F_fncShowAdd and F_fncShowUpdate set it before ShowDialog, because
    ''' Load and P_fncControlEnabled read the mode.
    ''' </summary>
    Private P_bytMode As Byte = 1
    Private P_intRow As Integer = 0
    ''' <summary>
    ''' Delivery place name last set by the lookup dialog, by loaded data or by the previous
    ''' Validating; icoDeliveryPlace_Validating compares the combo text against it to tell whether
    ''' the user retyped the name.
    ''' </summary>
    Private P_strDeliveryPlace As String = ""
    ''' <summary>
    ''' Same role as P_strDeliveryPlace, for the receive place combo and its code label.
    ''' </summary>
    Private P_strReceiveNm As String = ""
    ''' <summary>
    ''' Set whenever quantity or unit price changes. While it is set, the next Validating of either
    ''' field recalculates the amount, and P_fncGetPrice clears it.
    ''' </summary>
    Private P_blnPriceCalcFlg As Boolean = False
    ''' <summary>
    ''' Detail line being edited. The Show functions fill it, the load step and the material search
    ''' filter read it, and P_fncDetailDataSet rewrites it from the controls on OK.
    ''' </summary>
    Private P_stcOutOrdDetail As frmREG091.OutOrdDetail
    ''' <summary>
    ''' Owner passed to F_fncShowAdd. In insert mode OK casts it to frmREG091 to hand over each
    ''' line, so that owner must be that form.
    ''' </summary>
    Private P_objParent As System.Windows.Forms.IWin32Window
#End Region

#Region "プロパティ"
    ''' <summary>フォームの処理モードをセット</summary>
    ''' <value>INSERT:追加モード、UPDATE:更新モード、REFERENCE：照会モード</value> 
    Friend Property F_Mode() As MODE
        Get
            Return CType(P_bytMode, MODE)
        End Get
        Set(ByVal Value As MODE)
            P_bytMode = Value
        End Set
    End Property
#End Region

#Region "フォーム処理"
    '******************************************************************************
    '・機能：OKボタンをクリック
    '・備考：
    '******************************************************************************
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Checks run in a fixed order and stop at the first failure, so the user sees one message
        ' at a time. Required fields come first (class, material code, material name, quantity,
        ' delivery date), then a class selection, then the rule that receive date and time are
        ' both given or both empty. For example, a receive date with no time stops at the time
        ' check and focuses the time field.
        Try
            '必須チェック

            If G_fncNeedCheck(icoClassCd, lblClassCd.Text) = False Then
                Exit Sub
            End If
            If G_fncNeedCheck(iedMaterialCd, lblMaterialCd.Text) = False Then
                Exit Sub
            End If
            If G_fncNeedCheck(iedMaterialNm, lblMaterialCd.Text) = False Then
                Exit Sub
            End If
            If G_fncNeedCheck(inuQuantity, lblQuantity.Text) = False Then
                Exit Sub
            End If
            If G_fncNeedCheck(idaDeliveryDt, lblDeliveryDt.Text) = False Then
                Exit Sub
            End If


            '分類未選択チェック
            If icoClassCd.SelectedIndex = -1 Then
                ' P_fncDetailDataSet reads icoClassCd.SelectedItem.Value, so OK must stop here
                ' while no item is selected (index -1). A disabled class combo cannot take focus,
                ' so the material code gets it instead.
                G_fncMsgBox(lblClassCd.Text & "を選択してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                If icoClassCd.Enabled Then
                    icoClassCd.Focus()
                Else
                    iedMaterialCd.Focus()
                End If
                Exit Sub
            End If

            '納入場所　日付入力＆時間未入力チェック
            If IsNothing(idaReceiveDt.Value) = False Then
                If IsNothing(idaReceiveTime.Value) = True Then
                    G_fncMsgBox(lblReceiveDt.Text & "を入力してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    idaReceiveTime.Focus()
                    Exit Sub
                End If
            End If

            '納入場所　時間入力＆日付未入力チェック
            If IsNothing(idaReceiveTime.Value) = False Then
                If IsNothing(idaReceiveDt.Value) = True Then
                    G_fncMsgBox(lblReceiveDt.Text & "を入力してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    idaReceiveDt.Focus()
                    Exit Sub
                End If
            End If

            ' Copies every control into P_stcOutOrdDetail and sets its blnReturn to True, which is
            ' what the Show functions report back to the caller.
            Me.P_fncDetailDataSet()
            If Me.F_Mode = MODE.INSERT Then
                ' Insert mode hands the finished line to the owning frmREG091 and keeps this
                ' dialog open, so several lines can be entered in a row.
                CType(Me.P_objParent, frmREG091).F_fncSetOutOrdDetail(P_stcOutOrdDetail, 0, True, True)
            Else
                ' Update mode leaves the edits in P_stcOutOrdDetail, which F_fncShowUpdate copies
                ' back to the caller once ShowDialog returns.
                Me.Close()
            End If

            ' Runs after either branch. With blnOk True it clears the detail fields but keeps
            ' delivery date, delivery memo, delivery place and the address and receive-kind ids
            ' for the next line, then re-locks the class to the detail's class when one is set.
            Me.P_fncClear(1, True)
        Catch Exc As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try


    End Sub

    '******************************************************************************
    '・機能：フォームのテキストボックス、チェックボックス、コンボボックスが、変更された場合、CHANGE_FLGを真にする
    '       （但し、テキストボックスについてはフォーカスアウト時に内容が変更された場合に限る）
    '・備考：
    '******************************************************************************
    Protected Overrides Sub TextChanged_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' Only the two code boxes raise the change flag. SearchCd_Validating looks up a name
            ' only while the flag is set, so other edits never trigger a master lookup.
            If sender.Equals(iedMaterialCd) OrElse sender.Equals(iedConSectionCd) Then
                Me.P_blnChangeFlg = True
            End If
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    '******************************************************************************
    '・機能：クリアボタンをクリックし画面をクリアされる前の初期使用状態に戻す
    '・備考：
    '******************************************************************************
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Try
            ' Full clear through G_fncClearControl. P_fncClear then restores the class from the
            ' detail structure and reapplies the mode's enabled states.
            Me.P_fncClear(2)
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    '******************************************************************************
    '・機能：戻るボタンをクリック
    '・備考：
    '******************************************************************************
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        Try
            Me.Close()
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    '******************************************************************************
    '・機能：フォームアンロード時処理
    '・備考：
    '******************************************************************************
    Private Sub frmREG091_01_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    '******************************************************************************
    '・機能：フォームロード時処理
    '・備考：
    '******************************************************************************
    Private Sub frmREG091_01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Order matters here. The combos must be filled before P_fncClear and P_fncUpdateDataSet
        ' select items in them, and F_Mode must already be set by the Show function that opened
        ' the dialog.
        Try
            '変更通知のURを追加する
            Me.P_fncSetChangedHandle(Me)

            'コンボボックスにデータセット
            G_fncSetCombo(15, icoClassCd, "CLASS", 1, True, icoUnit, "M_UNIT", 1, True, icoDeliveryPlace, "BDT092.DELIVERY", 1, True, icoReceiveNm, "BDT092.RECEIVE", 1, True, Nothing, "", 1, True, Nothing, "", 1, True)
            '画面クリア
            P_fncClear(2)

            ' Insert mode starts from the cleared screen; update and reference modes show the
            ' passed detail line.
            If F_Mode <> MODE.INSERT Then
                P_fncUpdateDataSet(False)
            End If

        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    '******************************************************************************
    '・機能：分類を変更する（フォーカスをぬけた時点)
    '・備考：
    '******************************************************************************
    Private Sub icoClassCd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles icoClassCd.Validating

        Try
            '未選択は除く
            If icoClassCd.SelectedIndex >= 0 Then
                ' Any selected class, even the same one again, clears the detail fields through
                ' P_fncClasscdChange. So material, quantity and price must be entered after the
                ' class.
                P_fncClasscdChange()
            End If
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try


    End Sub

    '******************************************************************************
    '・機能：納入場所ボタンをクリック
    '・備考：
    '******************************************************************************
    Private Sub DeliveryPlace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeliveryPlace.Click

        Try
            ' In insert mode an address id of 0 is seeded from the detail structure, so the lookup
            ' dialog opens on that address.
            If F_Mode = MODE.INSERT AndAlso inuAddressId.Value = 0 Then inuAddressId.Value = P_stcOutOrdDetail.intAddressId
            '画面遷移
            Using frmObj As New frmINP009
                Dim stcReturn As frmINP009.Inp009_Return = frmObj.F_fncShow(inuAddressId.Value)
                If stcReturn.blnReturn Then
                    inuAddressId.Text = stcReturn.intId
                    lblAddressCd.Text = stcReturn.strCode
                    icoDeliveryPlace.Text = stcReturn.strName
                    ' Remembering the new name keeps icoDeliveryPlace_Validating from blanking the
                    ' code label that was just filled.
                    P_strDeliveryPlace = icoDeliveryPlace.Text
                End If
            End Using
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub


    '******************************************************************************
    '・機能：引取場所ボタンをクリック
    '・備考：
    '******************************************************************************
    Private Sub Receive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceiveCd.Click

        Try
            ' Same seeding as for the delivery place, using the receive kind id.
            If F_Mode = MODE.INSERT AndAlso inuReceiveKindId.Value = 0 Then inuReceiveKindId.Value = P_stcOutOrdDetail.intReceiveKindId
            '画面遷移
            Using frmObj As New frmINP009
                Dim stcReturn As frmINP009.Inp009_Return = frmObj.F_fncShow(inuReceiveKindId.Value)
                If stcReturn.blnReturn Then
                    inuReceiveKindId.Text = stcReturn.intId
                    lblReceiveCd.Text = stcReturn.strCode
                    icoReceiveNm.Text = stcReturn.strName
                    ' Remembered so that icoReceiveNm_Validating keeps the lblReceiveCd value just
                    ' set.
                    P_strReceiveNm = icoReceiveNm.Text
                End If
            End Using
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try


    End Sub
    Private Sub btnCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceive.Click, btnDelivery.Click

        Try
            ' Opens the list maintenance dialog for the delivery or receive combo, then refills
            ' that combo so that edited entries appear.
            Dim icoTarget As ISJ.Win.Controls.ComboEx = Nothing
            Dim lblTarget As ISJ.Win.Controls.LabelEx = Nothing

            If True = sender.Equals(btnDelivery) Then
                icoTarget = icoDeliveryPlace
                lblTarget = lblDeliveryPlace
            ElseIf True = sender.Equals(btnReceive) Then
                icoTarget = icoReceiveNm
                lblTarget = lblReceive
            End If
            ' A sender other than the two buttons leaves icoTarget as Nothing, and nothing
            ' happens.
            If icoTarget Is Nothing = False Then
                Using frmObj As New frmMST015
                    ' The current text is saved because refilling the combo through G_fncSetCombo
                    ' can replace it; it is put back afterwards.
                    Dim strTarget As String = icoTarget.Text
                    frmObj.F_fncShow(icoTarget.Tag, lblTarget.Text, icoTarget.MaxLength)
                    ' The combo's Tag is used as the list key both for the maintenance dialog and
                    ' for the refill, so the reloaded list matches what was edited.
                    G_fncSetCombo(15, icoTarget, icoTarget.Tag, 1, False, Nothing, "", 1, True, Nothing, "", 1, True, Nothing, "", 1, True, Nothing, "", 1, True, Nothing, "", 1, True)
                    icoTarget.Text = strTarget
                End Using
            End If
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    Private Sub SearchCd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialCd.Click, btnConSectionCd.Click

        Try
            ' Opens the master search list for either the material or the consumption section. A
            ' material search is narrowed by the selected class and by the detail's trade code; a
            ' section search has no filter.
            Dim intMasterNo As Integer
            Dim strWhere As String = ""
            If True = sender.Equals(btnMaterialCd) Then
                '商品マスタ
                If icoClassCd.SelectedIndex > 0 Then
                    ' Index 0 is treated as no class here, so it adds no class condition.
                    strWhere = "BMT041.CLASS_CD = " & icoClassCd.SelectedItem.Value.ToString.ToSql & ""
                End If
                If P_stcOutOrdDetail.strTradeCd <> "" Then
                    If strWhere <> "" Then strWhere &= " AND "
                    ' Materials without a trade code stay listed alongside those of the detail's
                    ' trade. With both filters the text reads CLASS_CD = class AND (TRADE_CD =
                    ' trade OR TRADE_CD IS NULL), with the values formatted through ToSql.
                    strWhere &= "(BMT041.TRADE_CD = " & P_stcOutOrdDetail.strTradeCd.ToSql & ""
                    strWhere &= " OR BMT041.TRADE_CD IS NULL )"
                End If
                intMasterNo = MASTER_NO.MATERIAL
            ElseIf True = sender.Equals(btnConSectionCd) Then
                '消費部門

                intMasterNo = MASTER_NO.SECTION
            End If
            ' Filling the code boxes below can raise the change flag. It is cleared after the
            ' dialog, so the Validating of the code box that follows does not repeat the lookup.
            Using frmObj As New frmLST000
                Dim stcReturn As frmLST000.Lst000_Return = frmObj.F_fncShow(intMasterNo, "", "", strWhere, False)
                If stcReturn.blnReturn Then
                    ' Only a confirmed selection changes the screen; cancelling leaves the code
                    ' and name as they were.
                    If True = sender.Equals(btnMaterialCd) Then
                        '商品検索画面を表示する
                        iedMaterialCd.Text = stcReturn.strCode
                        ' Picking a material also pulls lot size, quantity, unit and unit price
                        ' from BMT041 through P_fncGetMaterialData, which then recomputes the
                        ' amount.
                        iedMaterialNm.Text = stcReturn.strName

                        '商品マスタから単価、デフォルト単位を求める
                        Call P_fncGetMaterialData(False)
                    ElseIf True = sender.Equals(btnConSectionCd) Then
                        '消費部門検索画面を表示する
                        iedConSectionCd.Text = stcReturn.strCode
                        lblConSectionNm.Text = stcReturn.strName
                    End If
                End If
            End Using

            '変更フラグをfalse
            Me.P_blnChangeFlg = False

        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    '******************************************************************************
    '・機能：コード入力時に名称を取得する
    '******************************************************************************
    Private Sub SearchCd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles iedMaterialCd.Validating, iedConSectionCd.Validating

        ' Resolves a typed code to its name when focus leaves the code box, but only if
        ' TextChanged_ValueChanged flagged an edit since the last lookup. The flag is cleared
        ' either way.
        Dim strName As String = ""
        Try
            If Me.P_blnChangeFlg = True Then

                ' For a material, the name lookup is followed by a BMT041 reload, which resets
                ' unit price and unit and, outside load, replaces quantity with the lot size.
                If True = sender.Equals(iedMaterialCd) Then
                    '材料コードを名称にする
                    iedMaterialNm.Text = G_fncCodeToName(MASTER_NO.MATERIAL, iedMaterialCd, btnMaterialCd.Text, strName)
                    '商品マスタから単価、デフォルト単位を求める
                    P_fncGetMaterialData(False)

                ElseIf True = sender.Equals(iedConSectionCd) Then
                    '消費部門
                    lblConSectionNm.Text = G_fncCodeToName(MASTER_NO.SECTION, iedConSectionCd, btnConSectionCd.Text, "")

                End If
            End If

            '変更フラグをfalse
            Me.P_blnChangeFlg = False
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    '******************************************************************************
    '・機能：納入場所を選択
    '・備考：
    '******************************************************************************
    Private Sub icoDeliveryPlace_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles icoDeliveryPlace.Validating

        Try
            ' A code label stays only while the combo text equals the name that produced it. After
            ' a lookup sets name and code, typing a different name blanks the code, while leaving
            ' the name unchanged keeps it.
            If lblAddressCd.Text <> "" Then
                If P_strDeliveryPlace <> icoDeliveryPlace.Text Then
                    lblAddressCd.Text = ""
                End If
            End If
            ' Stored every time, so the next comparison is made against the current text.
            P_strDeliveryPlace = icoDeliveryPlace.Text
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    '******************************************************************************
    '・機能：引取場所を選択
    '・備考：
    '******************************************************************************
    Private Sub icoReceiveNm_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles icoReceiveNm.Validating

        Try
            ' Same rule as for the delivery place: a changed receive name blanks lblReceiveCd.
            If lblReceiveCd.Text <> "" Then
                If P_strReceiveNm <> icoReceiveNm.Text Then
                    lblReceiveCd.Text = ""
                End If
            End If
            P_strReceiveNm = icoReceiveNm.Text
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    '******************************************************************************
    '・機能：数量or単価　値が変更された場合
    '・備考：
    '******************************************************************************
    Private Sub inuQuantity_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles inuQuantity.ValueChanged, inuUnitPrice.ValueChanged

        ' Only marks the amount as stale. The calculation waits for Validating, so it runs once
        ' when focus leaves rather than on each value change.
        Try
            '計算フラグを立てる
            P_blnPriceCalcFlg = True
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    '******************************************************************************
    '・機能：数量or単価でバリデート
    '・備考：
    '******************************************************************************
    Private Sub inuQuantity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles inuQuantity.Validating, inuUnitPrice.Validating


        Try
            ' Nothing is recalculated unless quantity or unit price changed since the last
            ' calculation.
            If P_blnPriceCalcFlg Then
                If sender.Equals(inuQuantity) Then

                    ' Lot rounding applies only to quantity, and only when the lot size label
                    ' holds a number above 1. A lot size of 0 or 1 leaves the quantity as typed.
                    If Trim(lblLotOrderCnt.Text) <> "" AndAlso IsNumeric(Trim(lblLotOrderCnt.Text)) AndAlso Val(Trim(lblLotOrderCnt.Text)) > 1 Then
                        '(数量[quantity]/lot_order_cnt)の小数点以下を切り上げ
                        '　　　［floor(quantity/lot_order_cnt + 0)］lot_order_cnt
                        If Val(inuQuantity.Value) Mod Val(Trim(lblLotOrderCnt.Text)) <> 0 Then

                            '数量が0以上の場合 0より大きい数
                            Dim intAdjust As Integer
                            If inuQuantity.Value < 0 Then
                                intAdjust = -1
                            Else
                                intAdjust = 1
                            End If
                            ' Moves the quantity to the next multiple of the lot size. With
                            ' quantity 25 and lot 10, 25 Mod 10 is 5, so the value becomes
                            ' (DecFloor(2.5, 0) + 1) * 10, which is 30 when DecFloor drops the
                            ' fraction. An exact multiple such as 30 skips this block.
                            Dim decQuantity As Long = (DecFloor(Val(inuQuantity.Value) / Val(Trim(lblLotOrderCnt.Text)), 0) + intAdjust) * Val(Trim(lblLotOrderCnt.Text))

                            ' A rounded quantity longer than 9 by LenB is refused. The quantity is
                            ' reset to one lot and the sub exits before P_fncGetPrice, leaving
                            ' P_blnPriceCalcFlg set for the next Validating.
                            If LenB(Math.Abs(decQuantity)) > 9 Then
                                G_fncMsgBox(lblQuantity.Text & "が上限を超えています。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                                inuQuantity.Value = Val(Trim(lblLotOrderCnt.Text))
                                inuQuantity.Focus()
                                Exit Sub
                            End If

                            ' This assignment can raise ValueChanged and set the flag again;
                            ' P_fncGetPrice below clears it.
                            inuQuantity.Value = decQuantity

                        End If
                    End If

                End If
                ' Runs for both fields after any lot rounding, so the amount uses the final
                ' quantity.
                Call P_fncGetPrice()
            End If
        Catch Exc As Exception
            G_fncMsgBox(Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

#End Region
#Region "内部メソッド"
    '******************************************************************************
    '機能：金額を計算します
    '戻値：True - 成功、False - 失敗
    '******************************************************************************
    Private Function P_fncGetPrice() As Boolean

        ' The amount is quantity times unit price. It is rounded by the rounding rule of the
        ' detail's trade when that trade has bytTaxFlg 0, and by the user's setting otherwise,
        ' which also covers a detail with no trade code.
        Try
            '丸め区分
            Dim bytTaxRound As Byte             '形式区分マスタの設定値(TAX_ROUND)
            Dim decTranAmount As Decimal = 0  '取引金額
            Dim strBuffer As String

            If P_stcOutOrdDetail.strTradeCd <> "" Then
                Dim stcTrade As New modBaseStructure.TradeMaster(P_stcOutOrdDetail.strTradeCd)
                If stcTrade.bytTaxFlg = 0 Then
                    bytTaxRound = stcTrade.bytTaxRound
                Else
                    bytTaxRound = G_stcUserInfo.bytTaxRound
                End If
            Else
                bytTaxRound = G_stcUserInfo.bytTaxRound
            End If

            '形式区分マスタの設定値に応じて丸め処理を行う
            Select Case bytTaxRound
                ' For quantity 3 and unit price 12.34 the product is 37.02: ROUND and FLOOR give
                ' 37, and CEIL gives 38.
                Case TAX_ROUND.ROUND  '四捨五入

                    decTranAmount = DecRound(inuQuantity.Value * inuUnitPrice.Value)

                Case TAX_ROUND.CEIL  '切り上げ

                    decTranAmount = DecCeil(inuQuantity.Value * inuUnitPrice.Value)

                Case Else '(TAX_ROUND.FLOOR:切捨て)

                    decTranAmount = DecFloor(inuQuantity.Value * inuUnitPrice.Value)

            End Select

            ' An amount longer than 12 by LenB is refused: the amount field is set to 0 and
            ' receives focus.
            If LenB(decTranAmount) > 12 Then
                strBuffer = (lblPrice.Text & "が上限を超えています。")
                G_fncMsgBox(strBuffer, MsgBoxStyle.Exclamation, My.Application.Info.Title)
                inuPrice.Value = 0
                inuPrice.Focus()
            Else
                inuPrice.Value = CLng(decTranAmount) 'タイプがLongのため。失敗するかもしれない
            End If
            ' Cleared on both outcomes, so a refused amount is not recalculated until quantity or
            ' unit price changes again.
            P_blnPriceCalcFlg = False
        Catch Exc As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Function

    '******************************************************************************
    '機能：分類変更時の処理
    '引数：
    '戻値：True - 成功、False - 失敗
    '******************************************************************************
    Private Function P_fncClasscdChange() As Boolean
        Try
            ' Uses the detail clear with blnOk left False, so delivery data is cleared too. The
            ' class is then re-locked when the detail structure carries one.
            Call P_fncClear(1)
        Catch Exc As Exception
            G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & "内容：" & Exc.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Function

    '******************************************************************************
    '機能：商品マスタから単価、デフォルト単位を求める
    '戻値：True - 成功、False - 失敗
    '******************************************************************************
    Private Function P_fncGetMaterialData(Optional ByVal blnUnsettleCk As Boolean = False) As Boolean

        ' Unit price and unit are reset before the lookup, so an empty or unknown material code
        ' leaves them cleared.
        Try
            'クリア
            inuUnitPrice.Value = 0
            icoUnit.Text = ""

            If iedMaterialCd.Text <> "" Then

                Dim stbSql As New System.Text.StringBuilder
                stbSql.Append("SELECT    BMT041.CLASS_CD")
                stbSql.Append("         ,BMT041.TRD_PRICE ")
                stbSql.Append("         ,BMT041.UNIT ")
                stbSql.Append("         ,BMT041.LOT_ORDER_CNT ")
                stbSql.Append("         ,BMT041.UNSETTLE_FLG ")
                stbSql.Append(" FROM   BMT041 ")
                ' Reads one BMT041 row by material code, with ToSql formatting the code into the
                ' SQL text.
                stbSql.Append(" WHERE   MATERIAL_CD = ").Append(iedMaterialCd.Text.ToSql)

                Using dbDataReader As System.Data.Common.DbDataReader = G_objDbClient.ExecuteReader(stbSql.ToString)
                    ' When no row matches, only the reset above applies, and the lot size label
                    ' keeps its previous value.
                    If dbDataReader.Read Then
                        'ロット発注数
                        lblLotOrderCnt.SetNumber(NVL(dbDataReader.Item("LOT_ORDER_CNT"), "0"))
                        ' blnUnsettleCk True, used when loading a stored line, updates only the
                        ' lot size and the name's editability. Quantity, unit price and unit are
                        ' left for the caller to restore.
                        If blnUnsettleCk = False Then
                            '分類が変わってたら
                            If icoClassCd.SelectedIndex < 1 Then
                                ' When no class is chosen (index below 1), the material's class is
                                ' selected. P_fncClear(0) then skips both clear branches and the
                                ' class lock, only reapplying enabled states and resetting the
                                ' change flag, so the material code and name just set survive.
                                icoClassCd.SetSelectedIndex(dbDataReader.Item("CLASS_CD") & "")

                                'icoClassCdChangeだと変更時にフォーカスを移しているので
                                P_fncClear(0)
                            End If

                            '数量に商品マスタのロット発注数を表示する
                            '数量
                            inuQuantity.Value = NVL(dbDataReader.Item("LOT_ORDER_CNT"), "0")
                            '単価
                            inuUnitPrice.Value = NVL(dbDataReader.Item("TRD_PRICE"), "")
                            '単位
                            icoUnit.Text = NVL(dbDataReader.Item("UNIT"), "")
                        End If
                        '品目名が変わってたら
                        If F_Mode <> MODE.REFERENCE Then
                            ' UNSETTLE_FLG 1 makes the material name editable (setting 1); any
                            ' other value locks it (setting 2). Reference mode skips this, so the
                            ' name stays locked.
                            If dbDataReader.Item("UNSETTLE_FLG") = 1 Then
                                G_fncSetInputManConfig(iedMaterialNm, 1)
                            Else
                                G_fncSetInputManConfig(iedMaterialNm, 2)
                            End If
                        End If
                    End If
                End Using

                ' The resets and the new quantity and unit price above set P_blnPriceCalcFlg when
                ' they raise ValueChanged, so the amount follows the material's default quantity
                ' and price.
                If P_blnPriceCalcFlg Then
                    '数量に商品マスタのロット発注数を表示する、かつバリデートがOKの場合
                    '金額を表示する
                    Call P_fncGetPrice()

                End If
            End If

        Catch Exc As Exception
            Throw
        End Try

    End Function

    '******************************************************************************
    '機能：追加モード時に画面遷移を行う
    '戻値：True - 成功、False - 失敗
    '******************************************************************************
    Friend Function F_fncShowAdd(ByVal Owner As System.Windows.Forms.IWin32Window, ByRef stcOutOrdDetail As frmREG091.OutOrdDetail) As Boolean

        ' Insert mode must be set before ShowDialog because Load reads it. blnReturn starts False
        ' and becomes True only when OK has run P_fncDetailDataSet at least once.
        Try
            P_bytMode = MODE.INSERT
            P_stcOutOrdDetail = stcOutOrdDetail
            P_stcOutOrdDetail.blnReturn = False
            P_objParent = Owner
            ' Modal: returns only when the dialog is closed, because OK in insert mode keeps it
            ' open.
            Me.ShowDialog(Owner)

        Catch Exc As Exception
            Throw

        Finally
            ' Taken from blnReturn, so True means at least one line was handed to the owner.
            F_fncShowAdd = P_stcOutOrdDetail.blnReturn

        End Try

    End Function

    '******************************************************************************
    '機能：更新モード時に画面遷移を行う
    '戻値：True - 成功、False - 失敗
    '******************************************************************************
    Friend Function F_fncShowUpdate(ByRef stcOutOrdDetail As frmREG091.OutOrdDetail, Optional ByVal blnReadOnly As Boolean = False) As Boolean

        ' Chooses reference or update mode from blnReadOnly before ShowDialog, since Load and
        ' P_fncControlEnabled depend on it.
        Try
            F_fncShowUpdate = False

            If blnReadOnly Then
                P_bytMode = MODE.REFERENCE
            Else
                P_bytMode = MODE.UPDATE
            End If
            P_stcOutOrdDetail = stcOutOrdDetail
            P_stcOutOrdDetail.blnReturn = False
            Me.ShowDialog()
            ' True once the dialog closes normally, whether or not OK was pressed. Callers tell an
            ' accepted edit from blnReturn in the returned structure.
            F_fncShowUpdate = True

        Catch Exc As Exception
            Throw

        Finally

            ' The ByRef argument always receives the working copy, even after an exception. Its
            ' blnReturn is True only if OK copied the controls into it.
            stcOutOrdDetail = P_stcOutOrdDetail

        End Try

    End Function

    '******************************************************************************
    '機能：DataGridViewの選択されている行内容を画面に表示する
    '戻値：True - 成功、False - 失敗
    '******************************************************************************
    Private Function P_fncUpdateDataSet(Optional ByRef blnAllClear As Boolean = False) As Boolean
        '******************************************************************************
        Try
            ' Order matters: the class is selected first and P_fncClasscdChange clears the detail
            ' fields, so every other field is filled afterwards.
            icoClassCd.SetSelectedIndex(P_stcOutOrdDetail.strClassCd)
            P_fncClasscdChange()
            iedMaterialCd.Text = P_stcOutOrdDetail.strMaterialCd
            iedMaterialNm.Text = P_stcOutOrdDetail.strMaterialNm
            'クリアをしてる
            Me.P_fncGetMaterialData(True)
            icoDeliveryPlace.Text = P_stcOutOrdDetail.strDeliveryPlace
            P_strDeliveryPlace = icoDeliveryPlace.Text


            ' A stored delivery date that IsDate rejects leaves the date control empty instead of
            ' raising a conversion error.
            If IsDate(P_stcOutOrdDetail.strDeliveryDt) Then
                idaDeliveryDt.Value = CDate(P_stcOutOrdDetail.strDeliveryDt)
            Else
                idaDeliveryDt.Value = Nothing
            End If


            iedDeliveryMemo.Text = P_stcOutOrdDetail.strDeliveryMemo

            iedCatalog.Text = P_stcOutOrdDetail.strCatalog
            iedConSectionCd.Text = P_stcOutOrdDetail.strConSectionCd
            inuAddressId.SetValue(P_stcOutOrdDetail.intAddressId)
            lblAddressCd.Text = P_stcOutOrdDetail.strAddressCd
            ' One stored value feeds both the receive date and the receive time controls;
            ' P_fncDetailDataSet joins them again with G_fncSetReserveDt.
            If IsDate(P_stcOutOrdDetail.strReceiveDt) Then
                idaReceiveDt.Value = CDate(P_stcOutOrdDetail.strReceiveDt)
                idaReceiveTime.Value = CDate(P_stcOutOrdDetail.strReceiveDt)
            Else
                idaReceiveDt.Value = Nothing
                idaReceiveTime.Value = Nothing
            End If

            inuReceiveKindId.SetValue(P_stcOutOrdDetail.intReceiveKindId)
            lblReceiveCd.Text = P_stcOutOrdDetail.strReceiveCd
            icoReceiveNm.Text = P_stcOutOrdDetail.strReceiveNm
            P_strReceiveNm = icoReceiveNm.Text
            lblConSectionNm.Text = P_stcOutOrdDetail.strConSectionNm


            '2006.8.7 数量、単位、単価、単価の順番を逆にした
            '数量
            inuQuantity.Value = P_stcOutOrdDetail.intQuantity
            '単位
            icoUnit.Text = P_stcOutOrdDetail.strUnit
            '単価
            inuUnitPrice.Value = P_stcOutOrdDetail.dblUnitPrice
            '金額
            inuPrice.Value = P_stcOutOrdDetail.lngPrice

            '明細備考
            iedDetailMemo.Text = P_stcOutOrdDetail.strDetailMemo


            ' Both flags are cleared last because the assignments above can raise change events.
            ' Otherwise, leaving quantity would recompute the stored amount, and leaving a code
            ' box would look the code up again.
            P_blnPriceCalcFlg = False
            P_blnChangeFlg = False
        Catch Exc As Exception
            Throw
        End Try

    End Function

    '******************************************************************************
    '機能：DataGridViewの選択されている行内容を更新する
    '戻値：True - 成功、False - 失敗
    '******************************************************************************
    Private Function P_fncDetailDataSet() As Boolean
        '******************************************************************************
        Try
            ' Mirror of P_fncUpdateDataSet: writes every control back into P_stcOutOrdDetail.
            P_stcOutOrdDetail.strMaterialCd = iedMaterialCd.Text
            P_stcOutOrdDetail.strMaterialNm = iedMaterialNm.Text
            P_stcOutOrdDetail.strDeliveryPlace = icoDeliveryPlace.Text
            ' The delivery date is stored as the control's text, which P_fncUpdateDataSet parses
            ' again with IsDate.
            P_stcOutOrdDetail.strDeliveryDt = idaDeliveryDt.Text
            P_stcOutOrdDetail.strDeliveryMemo = iedDeliveryMemo.Text
            P_stcOutOrdDetail.strCatalog = iedCatalog.Text
            ' Needs a selected class item; btnOk_Click checks SelectedIndex before calling this.
            P_stcOutOrdDetail.strClassCd = icoClassCd.SelectedItem.Value
            P_stcOutOrdDetail.strConSectionCd = iedConSectionCd.Text
            P_stcOutOrdDetail.intAddressId = inuAddressId.Value
            P_stcOutOrdDetail.strAddressCd = lblAddressCd.Text

            If IsNothing(idaReceiveDt.Value) = False Then
                ' The combined date and time is written both to the date control and, as a string,
                ' to the structure. Without a receive date the stored value is empty; btnOk_Click
                ' already rejects a time given alone.
                idaReceiveDt.Value = G_fncSetReserveDt(idaReceiveDt, idaReceiveTime)
                P_stcOutOrdDetail.strReceiveDt = G_fncSetReserveDt(idaReceiveDt, idaReceiveTime)
            Else
                P_stcOutOrdDetail.strReceiveDt = ""
            End If

            P_stcOutOrdDetail.intReceiveKindId = inuReceiveKindId.Value
            P_stcOutOrdDetail.strReceiveCd = lblReceiveCd.Text
            P_stcOutOrdDetail.strReceiveNm = icoReceiveNm.Text
            P_stcOutOrdDetail.strConSectionNm = lblConSectionNm.Text
            '2006.8.7 数量、単位、単価、単価の順番を逆にした
            '数量
            P_stcOutOrdDetail.intQuantity = inuQuantity.Value
            '単位
            P_stcOutOrdDetail.strUnit = icoUnit.Text
            '単価
            P_stcOutOrdDetail.dblUnitPrice = inuUnitPrice.Value
            '金額
            P_stcOutOrdDetail.lngPrice = inuPrice.Value
            '明細備考
            P_stcOutOrdDetail.strDetailMemo = iedDetailMemo.Text
            ' Set last, so an exception in an earlier assignment leaves blnReturn False for the
            ' Show functions.
            P_stcOutOrdDetail.blnReturn = True
        Catch Exc As Exception
            Throw
        End Try

    End Function

    '******************************************************************************
    '機能：データの領域のクリア処理を行う
    '引数：bytAllClear - 1:（明細クリア）、2:（全クリア）
    '　　　blnOk - True:（納期・納入場所を保持）
    '戻値：True - 成功、False - 失敗
    '******************************************************************************
    Private Function P_fncClear(Optional ByRef bytAllClear As Byte = 1, Optional ByVal blnOk As Boolean = False) As Boolean
        '******************************************************************************
        Try
            ' bytAllClear 0 clears nothing and leaves the class lock untouched, but still
            ' reapplies enabled states and resets the change flag; P_fncGetMaterialData relies on
            ' that.
            P_fncClear = False
            Select Case bytAllClear
                Case 1
                    iedMaterialCd.Text = ""
                    iedMaterialNm.Text = ""
                    iedDetailMemo.Text = ""
                    inuQuantity.Value = 0
                    icoUnit.SelectedIndex = -1
                    icoUnit.Text = ""
                    inuUnitPrice.Value = 0
                    inuPrice.Value = 0
                    ' blnOk True keeps delivery date, delivery memo, delivery place, address id
                    ' and code, and receive kind id, so lines entered one after another with OK
                    ' share them. Receive date, time, name and code are cleared in both cases.
                    If blnOk = False Then
                        idaDeliveryDt.Text = ""
                        iedDeliveryMemo.Text = ""
                        icoDeliveryPlace.Text = ""
                        inuAddressId.Value = 0
                        lblAddressCd.Text = ""
                        inuReceiveKindId.Value = 0
                    End If
                    idaReceiveDt.Text = ""
                    idaReceiveTime.Text = ""
                    icoReceiveNm.Text = ""
                    lblReceiveCd.Text = ""
                    iedConSectionCd.Text = ""
                    lblConSectionNm.Text = ""
                    ' Resetting the lot size to 0 turns off lot rounding in inuQuantity_Validating
                    ' until a material is chosen again.
                    lblLotOrderCnt.Text = 0
                    iedCatalog.Text = ""


                    '全クリア
                Case 2
                    G_fncClearControl(Me)

            End Select
            ' After any real clear, the class is set back to the detail's class and locked
            ' (setting 2). With no class in the detail, the combo gets setting 1, the value used
            ' here for inputs that OK requires.
            If bytAllClear <> 0 Then
                If P_stcOutOrdDetail.strClassCd <> "" Then
                    icoClassCd.SetSelectedIndex(P_stcOutOrdDetail.strClassCd)
                    G_fncSetInputManConfig(icoClassCd, 2)
                Else
                    G_fncSetInputManConfig(icoClassCd, 1)
                End If
            End If
            P_fncControlEnabled()
            P_blnChangeFlg = False
            P_fncClear = True
        Catch Exc As Exception
            Throw
        End Try
    End Function

    '******************************************************************************
    '機能：各モードに応じてコントロールの入力可・不可設定を行う
    '戻値：True - 成功、False - 失敗
    '******************************************************************************
    Private Function P_fncControlEnabled() As Boolean

        Try
            ' Settings passed to G_fncSetInputManConfig follow one pattern here: 2 for locked
            ' fields, 1 for quantity, delivery date and material code, which btnOk_Click requires,
            ' and 0 for optional inputs.
            If Me.F_Mode = MODE.REFERENCE Then
                G_fncSetInputManConfig(inuQuantity, 2)
                G_fncSetInputManConfig(icoUnit, 2)
                G_fncSetInputManConfig(inuUnitPrice, 2)
                G_fncSetInputManConfig(inuPrice, 2)
                G_fncSetInputManConfig(idaDeliveryDt, 2)
                G_fncSetInputManConfig(iedDeliveryMemo, 2)
                G_fncSetInputManConfig(icoDeliveryPlace, 2)
                G_fncSetInputManConfig(idaReceiveDt, 2)
                G_fncSetInputManConfig(idaReceiveTime, 2)
                G_fncSetInputManConfig(icoReceiveNm, 2)
                G_fncSetInputManConfig(iedCatalog, 2)
                G_fncSetInputManConfig(iedDetailMemo, 2)
                btnDeliveryPlace.Visible = False
                btnReceiveCd.Visible = False
                btnDelivery.Enabled = False
                btnReceive.Enabled = False
                G_fncSetInputManConfig(iedMaterialCd, 2)
                G_fncSetInputManConfig(iedMaterialNm, 2)
                G_fncSetInputManConfig(iedConSectionCd, 2)
                btnMaterialCd.Visible = False
                btnConSectionCd.Visible = False
                btnClear.Enabled = False
                btnOk.Enabled = False
            Else
                G_fncSetInputManConfig(inuQuantity, 1)
                G_fncSetInputManConfig(icoUnit, 0)
                G_fncSetInputManConfig(inuUnitPrice, 0)
                G_fncSetInputManConfig(inuPrice, 0)
                G_fncSetInputManConfig(idaDeliveryDt, 1)
                G_fncSetInputManConfig(iedDeliveryMemo, 0)
                G_fncSetInputManConfig(icoDeliveryPlace, 0)
                G_fncSetInputManConfig(idaReceiveDt, 0)
                G_fncSetInputManConfig(idaReceiveTime, 0)
                G_fncSetInputManConfig(icoReceiveNm, 0)
                G_fncSetInputManConfig(iedDetailMemo, 0)
                btnDeliveryPlace.Visible = True
                btnDelivery.Enabled = True
                btnReceive.Enabled = True
                G_fncSetInputManConfig(iedMaterialCd, 1)
                ' The material name starts locked; P_fncGetMaterialData unlocks it when the
                ' material's UNSETTLE_FLG is 1.
                G_fncSetInputManConfig(iedMaterialNm, 2)

                btnMaterialCd.Visible = True
                btnConSectionCd.Visible = True

                ' When G_stcUserInfo.bytISJcalType is ISJCAL_TYPE.Trial, the consumption section
                ' is locked and its search button hidden, overriding the visibility just set
                ' above.
                If G_stcUserInfo.bytISJcalType = ISJCAL_TYPE.Trial Then
                    '体験版の場合は固定 かつ検索ボタンは非表示
                    G_fncSetInputManConfig(iedConSectionCd, 2)
                    btnConSectionCd.Visible = False
                Else
                    G_fncSetInputManConfig(iedConSectionCd, 0)
                    btnConSectionCd.Visible = True
                End If

            End If

        Catch Exc As Exception
            Throw
        End Try

    End Function

#End Region
End Class
