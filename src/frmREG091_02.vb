' Dialog that prints the order form for one outbound order number and then records the print date.
' The caller sets F_OutOrdNo (and optionally F_Mode) before showing the form. On OK, the chosen
' sender kind and sales-note option are passed with the order number to the report preview. Only
' when that preview returns True is BDT091.PRINTOUT_DT updated, and the form closes only if that
' update succeeds.
Imports System.Text
Imports TORVAVIK.Common.Utility
Partial Public Class frmREG091_02
    Inherits frmBase

#Region "列挙型"
    ''' <summary>
    ''' モードENUM
    ''' </summary>
    ''' <remarks></remarks>
    Enum MODE
        INSERT = 1
        REF_INSERT = 2
        UPDATE = 3
        DELETE = 4
        REFERENCE = 5
    End Enum
#End Region

#Region "変数宣言"

    ''' <summary>
    ''' Order number that identifies both the report data and the BDT091 row stamped after printing.
    ''' </summary>
    Dim P_strOutOrdNo As String
    ''' <summary>
    ''' Mode is kept as a Byte and starts at INSERT, and F_Mode converts it to and from the MODE
    ''' enum.
    ''' </summary>
    Dim P_bytMode As Byte = MODE.INSERT

#End Region

#Region "プロパティー"
    Friend Property F_OutOrdNo() As String
        Get
            Return P_strOutOrdNo
        End Get
        Set(ByVal value As String)
            P_strOutOrdNo = value
        End Set
    End Property
    Friend Property F_Mode() As MODE
        Get
            Return P_bytMode
        End Get
        Set(ByVal value As MODE)
            P_bytMode = value
        End Set
    End Property
#End Region

#Region "イベント"

    ''' <summary>
    ''' Load時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmREG091_02_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' Fills the sender-kind combo from the list keyed by "BDT091.SENDER_KIND", then the
            ' first entry is preselected so OK always has a selection to read.
            G_fncSetCombo(4, icoSendKind, "BDT091.SENDER_KIND")

            icoSendKind.SelectedIndex = 0
            radSalesNote0.Checked = True

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub
    Private Sub frmREG091_02_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' キー押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmREG091_02_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Enter moves focus to the next control, and Shift+Enter moves it to the previous one.
            If e.KeyCode = Keys.Enter Then
                If e.Shift = True Then
                    Me.ProcessTabKey(False)
                Else
                    Me.ProcessTabKey(True)
                End If
            End If
        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ＯＫボタンクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            Dim strAppCode As String = ""

            ' An item whose Value is 0 sends an empty code to the report, and any other item sends
            ' its displayed text instead.
            If icoSendKind.SelectedItem.Value = 0 Then
                strAppCode = ""
            Else
                strAppCode = icoSendKind.Text
            End If

            ' The report flag is 0 when radSalesNote0 is checked and 1 otherwise. The print date
            ' is written only when the preview call returns True.
            If frmRPT000.F_fncShow(Me, "注文書", _
                                                Me.P_strOutOrdNo, _
                                                strAppCode, _
                                                CType(IIf(radSalesNote0.Checked = True, 0, 1), Byte), _
                                                0, _
                                                0) = True Then

                If P_fncPrintOutUpdate() = True Then
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 戻るボタンクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            Me.Close()

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

#End Region

#Region " ファンクション "

    ''' <summary>
    ''' レポートオブジェクト設定処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function G_fncGetReport() As Object
        Try
            ' Returns a fresh rptREG091 instance. On failure it shows the error and returns
            ' Nothing.
            Return New rptREG091
        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' 発行管理更新処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function P_fncPrintOutUpdate() As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim sql As New StringBuilder
            'SQL文作成
            '-----------------------------
            sql.Append(" UPDATE  BDT091 ")
            ' The system date is formatted as yyyy/MM/dd before SQL conversion, so only the date
            ' is stored and the time of day is dropped.
            sql.Append(" SET     [PRINTOUT_DT] = " & UtilDate.ToSql(G_objDbClient.Sysdate.ToString("yyyy/MM/dd")))
            ' Every BDT091 row whose OUT_ORD_NO equals this form's order number receives the same
            ' print date.
            sql.Append(" WHERE   [OUT_ORD_NO]  = " & UtilString.ToSql(P_strOutOrdNo))

            G_objDbClient.BeginTransaction()
            Try
                G_objDbClient.ExecuteNonQuery(sql.ToString)
                G_objDbClient.Commit()
            Catch ex As Exception
                ' Rolls back the transaction and rethrows, so the outer handler shows the error.
                ' The function then falls through to its default False, which keeps the form open.
                G_objDbClient.Rollback()
                Throw
            End Try
            Return True

        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        Finally
            ' Restores the cursor whether the update succeeded or failed.
            Me.Cursor = Cursors.Default
        End Try
    End Function
#End Region

End Class
