''' <summary>
''' リスト編集: edits the texts of one kind of BMT015 list (honorifics, units, places), in their
''' order, and saves them in one transaction. The callers reload their lists afterwards.
''' </summary>
Public Class frmMST015
    Inherits frmBaseMaster

    Friend WithEvents eshList As TORVAVIK.Win.Controls.SheetEx
    Friend WithEvents btnReg As Button
    Friend WithEvents btnClose As Button
    ''' <summary>
    ''' Kept for the save, which rewrites every row of this kind and stamps each with the kind name.
    ''' </summary>
    Private P_strKindCd As String
    Private P_strKindNm As String

    Public Sub New()
        Me.ClientSize = New Size(360, 360)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.KeyPreview = True
        eshList = New TORVAVIK.Win.Controls.SheetEx With {.Dock = DockStyle.Fill}
        Me.Controls.Add(eshList)
        Dim pnlBar As FlowLayoutPanel = P_fncAddRunButtonBar()
        btnClose = P_fncAddRunButton(pnlBar, "閉じる")
        ' Added right to left, so Close sits at the right end and Register to its left.
        btnReg = P_fncAddRunButton(pnlBar, "登　録")
    End Sub

    ''' <summary>Edits the list strKindCd, titled strKindNm, of texts up to intLength bytes.</summary>
    Friend Function F_fncShow(ByVal strKindCd As String, ByVal strKindNm As String, ByVal intLength As Integer) As Boolean
        P_strKindCd = strKindCd
        P_strKindNm = strKindNm
        Me.Text = strKindNm
        eshList.MaxColumns = 1
        eshList.ColumnHeaders(0, 0).Value = strKindNm
        eshList.Columns(0).Width = 300
        G_fncSetTextEditor(eshList, 0, intLength, ImeMode.Hiragana)
        ' Enter moves to the next cell, wrapping to the next row, so entries can be typed one
        ' after another.
        eshList.ShortCuts.Add(Keys.Return, New Integer() {GrapeCity.Win.ElTabelle.KeyAction.NextCellWithWrap})

        ' Rows flagged as deleted are not loaded; the rest come in their stored order, with the
        ' code breaking ties.
        Using rd As Common.DbDataReader = G_objDbClient.ExecuteReader( _
            "SELECT VALUE1 FROM BMT015 WHERE KIND_CD = ? AND DEL_FLG = 0 ORDER BY OUT_ORDER, CODE", strKindCd)
            While rd.Read()
                eshList.MaxRows += 1
                ' Appending "" turns a NULL VALUE1 into an empty string.
                eshList(0, eshList.MaxRows - 1).Text = rd!VALUE1 & ""
            End While
        End Using
        ' An empty row is always left at the bottom for a new entry.
        eshList.MaxRows += 1
        ' Loading the rows raises ValueChanged, so the flag is cleared here to start with no
        ' unsaved change.
        F_UpdateFlg = False
        Me.ShowDialog()
        ' True when nothing is left unsaved, after a save or with no edit; closing after
        ' discarding edits gives False.
        Return Not F_UpdateFlg
    End Function

    Private Sub eshList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles eshList.KeyDown
        ' Down on the last row adds a row.
        If e.KeyCode = Keys.Down AndAlso Not eshList.EditState AndAlso eshList.ActivePosition.Row = eshList.MaxRows - 1 Then
            eshList.MaxRows += 1
        End If
    End Sub

    Private Sub eshList_ValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles eshList.ValueChanged
        F_UpdateFlg = True
    End Sub

    Private Sub btnReg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReg.Click
        If G_fncMsgBox(G_MSG_CD_Q0001, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Application.Info.Title) <> MsgBoxResult.Yes Then Return
        G_objDbClient.BeginTransaction()
        Try
            ' The whole kind is deleted, flagged rows included, and written again, so removed rows
            ' disappear and the stored order follows the grid.
            G_objDbClient.ExecuteNonQuery("DELETE FROM BMT015 WHERE KIND_CD = ?", P_strKindCd)
            Dim intOrder As Integer = 0
            For intRow As Integer = 0 To eshList.MaxRows - 1
                ' Empty rows use up no number, so codes stay consecutive: filled rows 1 and 3 are
                ' saved as codes 01 and 02.
                If eshList(0, intRow).Text = "" Then Continue For
                intOrder += 1
                G_objDbClient.ExecuteNonQuery( _
                    "INSERT INTO BMT015 (KIND_CD, CODE, KIND_NM, VALUE1, DEL_IMPOS_ID, OUT_ORDER, DEL_FLG, UPDT_DT, UPDT_USER, ISRT_DT, ISRT_USER)" & _
                    " VALUES (?, ?, ?, ?, 0, ?, 0, NOW(), ?, NOW(), ?)", _
                    P_strKindCd, intOrder.ToString("00"), P_strKindNm, eshList(0, intRow).Text, intOrder, G_stcUserInfo.strUserCd, G_stcUserInfo.strUserCd)
            Next
            G_objDbClient.Commit()
            ' Cleared only after the commit, so a failed save still asks before closing.
            F_UpdateFlg = False
            G_fncMsgBox(G_MSG_CD_I0001, MsgBoxStyle.Information, My.Application.Info.Title)
        Catch ex As Exception
            ' Rollback undoes the delete as well, leaving the stored list as it was.
            G_objDbClient.Rollback()
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmMST015_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' With unsaved changes the user is asked first, No being the default button; answering No
        ' cancels the close.
        If F_UpdateFlg AndAlso G_fncMsgBox(G_MSG_CD_Q0007, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub
End Class
