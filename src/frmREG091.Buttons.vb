' Tracks whether the user has edited the form and asks for confirmation before a clear or a close
' discards input. The overridden change handler sets F_UpdateFlg for edits, and for three specific
' inputs it also sets P_blnChangeFlg. The clear button and the FormClosing handler read
' F_UpdateFlg to decide whether to prompt, and clearing resets both flags. The close and back
' buttons both call Close, so the unsaved-input check in FormClosing covers either one, and
' FormClosed disposes the form once the close goes ahead. Exceptions are shown in a critical
' message box with the form caption and are not rethrown.
Partial Public Class frmREG091

    '   共通ロジック用

    Inherits frmBase

#Region "フォームボタンパネル"
#End Region

    '***************************************************************
    '   Property 
    '***************************************************************
#Region "プロパティ（F_Mode）"
    ''' <summary>
    ''' 起動モード取得、設定
    ''' </summary>
    ''' <value>enmModeをセット</value>
    ''' <returns>enmModeを返す</returns>
    ''' <remarks></remarks>
    Friend Property F_Mode() As frmREG091.MODE
        Get
            ' The property reads and writes P_bytMode directly and does not check the value.
            Return P_bytMode
        End Get
        Set(ByVal Value As frmREG091.MODE)
            '   起動モードに取得した値をセット
            P_bytMode = Value
        End Set
    End Property
#End Region

    '***************************************************************
    '   共通関数
    '***************************************************************
#Region "テキスト文字列の変更イベント"
    ''' <summary>
    ''' Any sender other than iedOutOrdNo marks the form as edited. P_blnChangeFlg is set only when
    ''' the sender is iedTradeCd, iedStaffCd or iedIndustryCd, and any other sender jumps past that
    ''' assignment to LINE_END. For example, an edit to iedStaffCd sets both flags, and an edit to
    ''' iedOutOrdNo sets neither.
    ''' </summary>
    Protected Overrides Sub TextChanged_ValueChanged( _
     ByVal sender As System.Object, _
     ByVal e As System.EventArgs)
        Try
            '   伝票番号が変更されたかを判別する
            If Not sender.Equals(iedOutOrdNo) Then
                F_UpdateFlg = True
            End If

            '   取引先・相手名・相手部署が再設定される場合もある項目の場合
            If sender.Equals(iedTradeCd) OrElse _
                sender.Equals(iedStaffCd) OrElse _
                sender.Equals(iedIndustryCd) Then

            ElseIf sender.Equals(iedTradeCd) Then
                '   処理なし
            Else
                GoTo LINE_END
            End If

            ' In this file, only the clear button resets this flag, so it stays set until the form
            ' is cleared.
            P_blnChangeFlg = True

LINE_END:
        Catch ex As Exception
            Call G_fncMsgBox( _
              Me.Text & "でエラーが発生しました。" & vbCrLf & _
              "内容：" & ex.Message, _
              MsgBoxStyle.Critical, _
              My.Application.Info.Title)
        End Try
    End Sub
#End Region

#Region "クリアボタンクリック処理"
    Private Sub btnClear_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
       Handles btnClear.Click

        Try
            '   更新フラグがある場合はメッセージウィンドウを開く
            If F_UpdateFlg Then
                ' DefaultButton2 makes No the default, so pressing Enter keeps the input. A No
                ' answer jumps to LINE_END and leaves the flags and fields untouched. When
                ' F_UpdateFlg is False, no prompt appears and the clear runs at once.
                If G_fncMsgBox( _
                  "クリアします。よろしいですか？", _
                  MsgBoxStyle.YesNo + _
                  MsgBoxStyle.Question + _
                  MsgBoxStyle.DefaultButton2, _
                  My.Application.Info.Title) = MsgBoxResult.No Then
                    GoTo LINE_END
                End If
            End If

            ' Both flags are reset before P_fncClear runs, so the cleared form counts as unedited.
            F_UpdateFlg = False
            P_blnChangeFlg = False
            P_fncClear(True)

            ' Returns after a successful clear. The label below is reached only from a No answer
            ' or after an error message.
            Exit Sub
        Catch ex As Exception
            Call G_fncMsgBox( _
              Me.Text & "でエラーが発生しました。" & vbCrLf & _
              "内容：" & ex.Message, _
              MsgBoxStyle.Critical, _
              My.Application.Info.Title)
        End Try

        '   ライン番号
LINE_END:
    End Sub
#End Region

#Region "閉じるボタンクリック処理"

    ''' <summary>
    ''' 閉じるボタン押下時、フォームを閉じる処理を実行します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnMenu_Click( _
     ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
     Handles btnClose.Click
        Try
            ' Close raises FormClosing, where the unsaved-input check can cancel the close.
            Close()
        Catch ex As Exception
            Call G_fncMsgBox( _
              Me.Text & "でエラーが発生しました。" & vbCrLf & _
              "内容：" & ex.Message, _
              MsgBoxStyle.Critical, _
              My.Application.Info.Title)
        End Try
    End Sub
#End Region

#Region "戻るボタンクリック処理"

    ''' <summary>
    ''' 戻るボタン押下時、フォームを閉じる処理を実行します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBack_Click( _
     ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
     Handles btnBack.Click
        Try
            ' Like the close button, this goes through the FormClosing check before the form
            ' actually closes.
            Close()
        Catch ex As Exception
            Call G_fncMsgBox( _
              Me.Text & "でエラーが発生しました。" & vbCrLf & _
              "内容：" & ex.Message, _
              MsgBoxStyle.Critical, _
              My.Application.Info.Title)
        End Try
    End Sub
#End Region

#Region "フォームクローズ時発生イベント"

    ''' <summary>
    ''' フォームクロース時に発生するイベント（解放処理）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmREG091_FormClosed( _
     ByVal sender As Object, _
     ByVal e As System.Windows.Forms.FormClosedEventArgs) _
      Handles Me.FormClosed
        Try
            ' Runs only when FormClosing did not cancel the close.
            Dispose()
        Catch ex As Exception
            Call G_fncMsgBox( _
              Me.Text & "でエラーが発生しました。" & vbCrLf & _
              "内容：" & ex.Message, _
              MsgBoxStyle.Critical, _
              My.Application.Info.Title)
        End Try
    End Sub
#End Region

#Region "フォームクローズ時発生イベント"

    ''' <summary>
    ''' フォームクロース時に発生時発生するイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmREG091_FormClosing( _
     ByVal sender As Object, _
     ByVal e As System.Windows.Forms.FormClosingEventArgs) _
      Handles Me.FormClosing
        '   処理内容***************************************
        Try

            '   更新チェック
            If F_UpdateFlg Then
                ' The prompt defaults to No, and a No answer jumps to LINE_END, which cancels the
                ' close.
                If G_fncMsgBox( _
                  "保存されていません。よろしいですか？", _
                  (MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2), _
                  My.Application.Info.Title) = MsgBoxResult.No Then
                    GoTo LINE_END
                End If
            End If

            ' Returning here skips e.Cancel, so the close goes ahead when nothing was edited or
            ' the user answered Yes.
            Exit Sub
        Catch ex As Exception
            Call G_fncMsgBox( _
              Me.Text & "でエラーが発生しました。" & vbCrLf & _
              "内容：" & ex.Message, _
              MsgBoxStyle.Critical, _
              My.Application.Info.Title)
        End Try

        '   ライン番号
LINE_END:
        ' Reached after a No answer and also after an exception during the check, so an error
        ' while checking keeps the form open.
        e.Cancel = True
    End Sub
#End Region


End Class
