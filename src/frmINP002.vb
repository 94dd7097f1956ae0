' Shows a modal dialog for viewing or editing an item's three formal names and returns the outcome
' to the caller. F_fncShow labels the item, sets the three inputs up as read-only or editable,
' loads the current values, clears the shared return structure and blocks in ShowDialog. While the
' dialog is open, the OK handler checks required fields and, on success, fills that structure and
' closes. The Back button closes without filling it. When ShowDialog returns, F_fncShow hands the
' structure back, and blnReturn tells whether OK completed.
Imports TORVAVIK.Win.Controls

Public Class frmINP002

#Region "構造体定義"
    '-----------------------------------------------------------------------------------------------
    '機能      : 戻り値構造体
    '機能説明  : 
    '備考      : 
    '-----------------------------------------------------------------------------------------------
    Friend Structure Inp002_Return
        ''' <summary>
        ''' Set True only in btnOk_Click after all three checks pass; otherwise it stays False,
        ''' because F_fncShow clears it before showing.
        ''' </summary>
        Friend blnReturn As Boolean
        Friend strFormalNm1 As String
        Friend strFormalNm2 As String
        Friend strFormalNm3 As String

        '-----------------------------------------------------------------------------------------------
        '機能      : 構造体をクリアする
        '引数      :   
        '戻り値    :  
        '機能説明  : 
        '備考      : 
        '-----------------------------------------------------------------------------------------------
        Friend Sub Clear()
            ' Restores the unconfirmed state, which is what the caller receives if OK never
            ' succeeds.
            blnReturn = False
            strFormalNm1 = ""
            strFormalNm2 = ""
            strFormalNm3 = ""
        End Sub
    End Structure
#End Region


#Region "プライベート変数"
    ''' <summary>
    ''' Written by btnOk_Click and read by F_fncShow after ShowDialog returns; cleared before each
    ''' display so a reused form does not report an earlier OK.
    ''' </summary>
    Private P_stcReturn As Inp002_Return              '戻り値用構造体
#End Region

#Region "フォーム関連のイベント"
    '-----------------------------------------------------------------------------------------------
    '機能      : フォームクローズ処理
    '引数      : sender   :イベント発生元
    '          : e        :イベント引数
    '戻り値    : 
    '機能説明  : 
    '備考      : 
    '-----------------------------------------------------------------------------------------------
    Private Sub frmINP002_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
        Catch ex As Exception
            '例外が発生した時の処理
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, vbCritical, My.Application.Info.Title)
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------
    '機能      : フォームロード処理
    '引数      : sender   :イベント発生元
    '          : e        :イベント引数
    '戻り値    : 
    '機能説明  : 
    '備考      : 
    '-----------------------------------------------------------------------------------------------
    Private Sub frmINP002_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
        Catch ex As Exception
            '例外が発生した時の処理
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, vbCritical, My.Application.Info.Title)
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------
    '機能      : ＯＫボタンクリック
    '引数      : sender   :イベント発生元
    '          : e        :イベント引数
    '戻り値    : 
    '機能説明  : 入力項目のチェックを行う
    '備考      : 
    '-----------------------------------------------------------------------------------------------
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            Dim strMsg As String
            Dim blnNeed As Boolean

            '必須チェック
            blnNeed = True

            ' A field counts as required only when its BackColor equals the shared need color, so
            ' the colors given by G_fncSetInputManConfig decide which fields are mandatory.
            ' Example: field 1 empty with that color makes the condition True, matching blnNeed,
            ' so the message appears, focus moves there and nothing is saved. Text in field 1, or
            ' another color, falls through to field 2. Checks stop at the first failure.
            If blnNeed = (iedFormalNm1.Text = "" And iedFormalNm1.BackColor = G_stcUserInfo.objNeedColor) Then
                strMsg = lblFormalNm1.Text & "を入力してください。"
                Call G_fncMsgBox(strMsg, vbExclamation, My.Application.Info.Title)
                iedFormalNm1.Focus()
                Exit Sub '後続処理中断
            End If
            If blnNeed = (iedFormalNm2.Text = "" And iedFormalNm2.BackColor = G_stcUserInfo.objNeedColor) Then
                strMsg = lblFormalNm2.Text & "を入力してください。"
                Call G_fncMsgBox(strMsg, vbExclamation, My.Application.Info.Title)
                iedFormalNm2.Focus()
                Exit Sub '後続処理中断
            End If
            If blnNeed = (iedFormalNm3.Text = "" And iedFormalNm3.BackColor = G_stcUserInfo.objNeedColor) Then
                strMsg = lblFormalNm3.Text & "を入力してください。"
                Call G_fncMsgBox(strMsg, vbExclamation, My.Application.Info.Title)
                iedFormalNm3.Focus()
                Exit Sub '後続処理中断
            End If

            ' The texts are stored before Close so they are in place when ShowDialog returns in
            ' F_fncShow.
            P_stcReturn.blnReturn = True

            P_stcReturn.strFormalNm1 = iedFormalNm1.Text
            P_stcReturn.strFormalNm2 = iedFormalNm2.Text
            P_stcReturn.strFormalNm3 = iedFormalNm3.Text
            Close()

        Catch ex As Exception
            '例外が発生した時の処理
            Dim strMsg As String
            strMsg = Me.Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message
            Call G_fncMsgBox(strMsg, vbCritical, My.Application.Info.Title)
        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------
    '機能      : 戻るボタンクリック
    '引数      : sender   :イベント発生元
    '          : e        :イベント引数
    '戻り値    : 
    '機能説明  : 
    '備考      : 
    '-----------------------------------------------------------------------------------------------
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            ' Leaves P_stcReturn as cleared, so the caller sees blnReturn False and empty names.
            Close()
        Catch ex As Exception
            '例外が発生した時の処理
            Call G_fncMsgBox(Me.Text & "でエラーが発生しました。" & vbCrLf & "内容：" & ex.Message, vbCritical, My.Application.Info.Title)
        End Try

    End Sub


#End Region

#Region "独自関数"

    '-----------------------------------------------------------------------------------------------
    '機能      : 画面初期化
    '引数      : strName:     表示名称
    '        : strFormalNm1: 現在の正式名１
    '        : strFormalNm2: 現在の正式名２
    '        : strFormalNm3: 現在の正式名３
    '戻り値    : 
    '機能説明  : 
    '備考      : 
    '-----------------------------------------------------------------------------------------------
    Friend Function F_fncShow(ByRef strName As String, _
                Optional ByRef strFormalNm1 As String = "", _
                Optional ByRef strFormalNm2 As String = "", _
                Optional ByRef strFormalNm3 As String = "", _
                Optional ByRef blnReadOnly As Boolean = False) As Inp002_Return

        Try
            '表示
            lblName.Text = strName

            'パラメータにより入力エリアを操作可能に
            If blnReadOnly Then
                ' Read-only mode passes 2 for all three fields and hides OK, so the dialog can
                ' only close without setting blnReturn.
                G_fncSetInputManConfig(iedFormalNm1, 2)
                G_fncSetInputManConfig(iedFormalNm2, 2)
                G_fncSetInputManConfig(iedFormalNm3, 2)
                btnOk.Visible = False
            Else
                ' Editable mode passes 1 for the first field and 0 for the other two; the required
                ' checks in btnOk_Click follow from the BackColor each setting gives.
                G_fncSetInputManConfig(iedFormalNm1, 1)
                G_fncSetInputManConfig(iedFormalNm2, 0)
                G_fncSetInputManConfig(iedFormalNm3, 0)
                btnOk.Visible = True

            End If


            '現在値をセット
            iedFormalNm1.Text = strFormalNm1
            iedFormalNm2.Text = strFormalNm2
            ' The ByRef parameters are only read; nothing is written back to the caller's
            ' variables, and results come only through the returned structure.
            iedFormalNm3.Text = strFormalNm3

            '初期化
            P_stcReturn.Clear()

            'モーダル表示
            Me.ShowDialog()

        Catch ex As Exception
            ' The Finally assignment still runs, but the caller receives the exception instead of
            ' a result.
            Throw
        Finally
            ' Runs after the modal dialog closes; Inp002_Return is a structure, so the caller gets
            ' a copy of its state at that moment.
            F_fncShow = P_stcReturn
        End Try
    End Function

#End Region
End Class
