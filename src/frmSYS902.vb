' Sets up a form whose out-order-number range controls are laid out side by side on load, then
' clears and disables its inputs, leaving only the close button usable. Any exception in either
' handler is shown in a critical message box with the form caption and the exception text.
Option Explicit On
Option Strict On

Public Class frmSYS902

    Private Sub frmSYS902_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' The label goes 8 pixels past the From box, then the To box 8 past the label, so this
            ' order matters; e.g. From at 100 with width 80 puts the label at 188.
            Me.lblOutOrdNo2.Left = Me.iedOutOrdNoFrom.Left + Me.iedOutOrdNoFrom.Width + 8
            Me.iedOutOrdNoTo.Left = Me.lblOutOrdNo2.Left + Me.lblOutOrdNo2.Width + 8

            ' 文字項目クリア
            Call G_fncClearControl(Me)

            ' コントロールを使用不可に
            Call G_fncControlEnabled(Me, 3)

            Me.grpMaster.Enabled = False

            Me.grpOutOrd.Enabled = False

            Me.grpMasterConfig.Enabled = False

            ' Enabled last so the form can still be closed whatever the earlier disabling calls
            ' changed.
            Me.btnClose.Enabled = True

        Catch ex As Exception
            Call G_fncMsgBox(Me.Text & _
                            "でエラーが発生しました。" & ControlChars.CrLf & _
                            "内容：" & ex.Message, MsgBoxStyle.OkOnly + _
                            MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

    ''' <summary>
    ''' 閉じるボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Try

            ' フォームを閉じる 
            Call Me.Close()

        Catch ex As Exception
            ' Uses the same error report as the load handler.
            Call G_fncMsgBox(Me.Text & _
                            "でエラーが発生しました。" & ControlChars.CrLf & _
                            "内容：" & ex.Message, MsgBoxStyle.OkOnly + _
                            MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try

    End Sub

End Class
