' Shows a modal dialog for entering or viewing a postal code, three address lines, a telephone
' number and a fax number, and hands the entries back as an AddressList. A caller uses F_fncShow,
' which sets the title, switches the six inputs between a read-only and an editable setup, fills
' them, calls Clear on the P_stcReturn result and opens the form with ShowDialog. OK checks the
' required fields, copies all six texts into P_stcReturn with blnReturn set to True, and closes
' the form. Back closes it without writing anything. F_fncShow then returns P_stcReturn, so the
' caller reads the outcome only after the dialog has closed, while Load and the postal code
' handlers toggle the inherited P_blnChangeFlg.
Imports GrapeCity.Win

''' <summary>
''' The dialog's result lives in P_stcReturn, which only btnOk_Click fills and which F_fncShow
''' clears before showing and returns afterwards.
''' </summary>
Public Class frmINP006
    Inherits frmBase

    '************************************************************************************************
    '* クラス名      : INP006 住所録設定
    '*
    '* 更新履歴      : 2006.12.12  (新規作成)
    '************************************************************************************************

    '========================================================================================
    '   変数定義
    '========================================================================================

    Private P_stcReturn As AddressList

    '========================================================================================
    '   共通処理
    '========================================================================================

    '****************************************************************************************
    '*  関数名        : frmINP006_FormClosed
    '*                : Handles MyBase.FormClosed
    '*                : フォームクロース処理
    '*
    '*  機能説明      : フォームクロース処理
    '****************************************************************************************
    Private Sub frmINP006_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try

        Catch ex As Exception
            ' Errors in the event handlers are reported through G_fncMsgBox with code E0001, the
            ' form title and the exception text, instead of being passed on.
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    '****************************************************************************************
    '*  関数名        : frmINP006_Load
    '*                : Handles MyBase.Load
    '*                : ロード処理
    '*
    '*  機能説明      : ロード処理
    '****************************************************************************************
    Private Sub frmINP006_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Load runs inside ShowDialog, after F_fncShow has already filled the fields, so clearing
        ' the flag here drops any change raised by that filling and leaves only the user's own
        ' edits to count.
        Try

            '変更フラグをクリア
            P_blnChangeFlg = False

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    '****************************************************************************************
    '*  関数名        : imaZipCd_TextChanged
    '*                : Handles imaZipCd.TextChanged
    '*                : テキスト変更イベントプロセス
    '*
    '*  機能説明      : テキスト変更イベントプロセス
    '****************************************************************************************
    Private Sub imaZipCd_TextChanged(sender As Object, e As System.EventArgs) Handles imaZipCd.TextChanged
        ' Any edit to the postal code marks the form as changed, and imaZipCd_Validating clears
        ' the mark when focus leaves the control, so the flag is True only between an edit and the
        ' next validation.
        Try

            'テキスト変更イベントプロセス

            P_blnChangeFlg = True

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    '****************************************************************************************
    '*  関数名        : imaZipCd_Validating
    '*                : Handles imaZipCd.Validating
    '*                : バリデートイベント処理
    '*
    '*  機能説明      : バリデートイベント処理
    '****************************************************************************************
    Private Sub imaZipCd_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles imaZipCd.Validating
        ' e.Cancel is never set, so focus can always leave the postal code field, and the only
        ' effect is resetting the change flag.
        Try

            '変更フラグをクリア
            P_blnChangeFlg = False

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    '****************************************************************************************
    '*  関数名        : btnOk_Click
    '*                : Handles btnOk.Click
    '*                : OKボタンクリック処理
    '*
    '*  機能説明      : OKボタンクリック処理
    '****************************************************************************************
    Private Sub btnOk_Click(sender As Object, e As System.EventArgs) Handles btnOk.Click
        Try
            'フラグの初期化
            Dim blnSetFlg As New Boolean

            ' blnSetFlg stays True, so each test below simply reads as If condition Then. Fields
            ' are checked in the order postal code, address 1 to 3, telephone, fax, and only the
            ' first failure is reported.
            blnSetFlg = True

            '入力チェック
            If blnSetFlg = (imaZipCd.Value Is Nothing And imaZipCd.BackColor = G_stcUserInfo.objNeedColor) Then
                ' A field is required only when its BackColor equals G_stcUserInfo.objNeedColor.
                ' The postal code counts as empty when its Value is Nothing, and the other fields
                ' count as empty when their Text is "".
                G_fncMsgBox(lblZipCd.Text & "を入力してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                imaZipCd.Focus()
                ' Leaving here keeps P_stcReturn untouched and the form open, so the user can
                ' correct the field and press OK again.
                Exit Sub

            ElseIf blnSetFlg = (iedAddress1.Text = "" And iedAddress1.BackColor = G_stcUserInfo.objNeedColor) Then
                ' Example: an empty iedAddress1 with the need colour shows lblAddress1.Text
                ' followed by the prompt and moves focus to it, while the same empty field in any
                ' other colour passes on to the next check.
                G_fncMsgBox(lblAddress1.Text & "を入力してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                iedAddress1.Focus()
                Exit Sub

            ElseIf blnSetFlg = (iedAddress2.Text = "" And iedAddress2.BackColor = G_stcUserInfo.objNeedColor) Then
                G_fncMsgBox(lblAddress2.Text & "を入力してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                iedAddress2.Focus()
                Exit Sub

            ElseIf blnSetFlg = (iedAddress3.Text = "" And iedAddress3.BackColor = G_stcUserInfo.objNeedColor) Then
                G_fncMsgBox(lblAddress3.Text & "を入力してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                iedAddress3.Focus()
                Exit Sub

            ElseIf blnSetFlg = (iedTel.Text = "" And iedTel.BackColor = G_stcUserInfo.objNeedColor) Then
                G_fncMsgBox(lblTel.Text & "を入力してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                iedTel.Focus()
                Exit Sub

            ElseIf blnSetFlg = (iedFax.Text = "" And iedFax.BackColor = G_stcUserInfo.objNeedColor) Then
                ' Fax is the last check, so getting past it means every required field has a
                ' value.
                G_fncMsgBox(lblFax.Text & "を入力してください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

                iedFax.Focus()
                Exit Sub
            End If

            'データをセット
            P_stcReturn.blnReturn = True
            ' The postal code is copied from Text, although the required check above tested Value.
            P_stcReturn.strZipCd = imaZipCd.Text
            P_stcReturn.strAddress1 = iedAddress1.Text
            P_stcReturn.strAddress2 = iedAddress2.Text
            P_stcReturn.strAddress3 = iedAddress3.Text
            P_stcReturn.strTel = iedTel.Text
            P_stcReturn.strFax = iedFax.Text

            ' Closing ends ShowDialog in F_fncShow, whose Finally block then returns the values
            ' written just above.
            Me.Close()

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    '****************************************************************************************
    '*  関数名        : btnBack_Click
    '*                : Handles btnBack.Click
    '*                : 戻るボタンクリック処理
    '*
    '*  機能説明      : 戻るボタンクリック処理
    '****************************************************************************************
    Private Sub btnBack_Click(sender As Object, e As System.EventArgs) Handles btnBack.Click
        Try

            ' Back writes nothing, so F_fncShow returns P_stcReturn in the state Clear left it.
            Me.Close()

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    '========================================================================================
    '   関数定義
    '========================================================================================

    '****************************************************************************************
    '*  関数名        : F_fncShow
    '*                : フォーム起動
    '*
    '*  機能説明      : フォーム起動
    '****************************************************************************************
    Friend Function F_fncShow(Optional ByRef strZipCd As String = "", _
                              Optional ByRef strAddress1 As String = "", _
                              Optional ByRef strAddress2 As String = "", _
                              Optional ByRef strAddress3 As String = "", _
                              Optional ByRef strTel As String = "", _
                              Optional ByRef strFax As String = "", _
                              Optional ByRef blnReadOnly As Boolean = False, _
                              Optional ByRef strFormName As String = "住所録入力") As AddressList

        ' The ByRef parameters are only read and never assigned, so the caller's variables stay
        ' unchanged, and edited values come back only through the returned AddressList.
        Try

            Me.Text = strFormName

            ' The read-only path configures all six inputs with setting 2 and hides OK, so
            ' btnOk_Click cannot run and no result is written.
            If blnReadOnly Then
                Call G_fncSetInputManConfig(imaZipCd, 2)
                Call G_fncSetInputManConfig(iedAddress1, 2)
                Call G_fncSetInputManConfig(iedAddress2, 2)
                Call G_fncSetInputManConfig(iedAddress3, 2)
                Call G_fncSetInputManConfig(iedTel, 2)
                Call G_fncSetInputManConfig(iedFax, 2)

                btnOk.Visible = False
            Else
                ' The editable path applies setting 0 and makes OK visible again, which matters
                ' when the same instance was shown read-only earlier.
                Call G_fncSetInputManConfig(imaZipCd, 0)
                Call G_fncSetInputManConfig(iedAddress1, 0)
                Call G_fncSetInputManConfig(iedAddress2, 0)
                Call G_fncSetInputManConfig(iedAddress3, 0)
                Call G_fncSetInputManConfig(iedTel, 0)
                Call G_fncSetInputManConfig(iedFax, 0)

                btnOk.Visible = True
            End If

            '郵便番号をセット
            imaZipCd.Text = strZipCd

            '住所１をセット
            iedAddress1.Text = strAddress1

            '住所２をセット
            iedAddress2.Text = strAddress2

            '住所３をセット
            iedAddress3.Text = strAddress3

            '電話番号をセット
            iedTel.Text = strTel

            'ファックスをセット
            iedFax.Text = strFax

            'クリア
            P_stcReturn.Clear()

            ' Clear is called before this blocking call, so P_stcReturn starts each showing from
            ' its cleared state rather than from an earlier OK. ShowDialog returns once OK or Back
            ' closes the form.
            Me.ShowDialog()

        Catch ex As Exception
            ' Unlike the event handlers, this method does not show errors itself but rethrows them
            ' to the caller.
            Throw

        Finally
            ' Assigning in Finally sets the return value once ShowDialog returns normally. When an
            ' exception is rethrown, the caller receives the exception instead of a value.
            F_fncShow = P_stcReturn

        End Try
    End Function

End Class
