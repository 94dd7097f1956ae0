''' <summary>
''' マスタ検索: lists the code and name of a master (as G_fncGetMasterInfo describes it), narrowed by
''' the caller's condition, and returns the row chosen.
''' </summary>
Public Class frmLST000
    Inherits frmBase

    ''' <summary>
    ''' Result of the dialog: blnReturn turns True only when a row is chosen; otherwise code and
    ''' name stay empty strings.
    ''' </summary>
    Friend Structure Lst000_Return
        Friend blnReturn As Boolean
        Friend strCode As String
        Friend strName As String
    End Structure

    Friend WithEvents eshList As TORVAVIK.Win.Controls.SheetEx
    Friend WithEvents btnOk As Button
    Friend WithEvents btnBack As Button
    Private P_stcReturn As Lst000_Return

    Public Sub New()
        Me.ClientSize = New Size(640, 420)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.KeyPreview = True
        ' The list cannot be edited, and AutoSort lets the user reorder rows by header; the return
        ' reads the cells of whichever row is chosen.
        eshList = New TORVAVIK.Win.Controls.SheetEx With {.Dock = DockStyle.Fill, .EditType = GrapeCity.Win.ElTabelle.EditType.ReadOnly, .AutoSort = True}
        Me.Controls.Add(eshList)
        ' The bar flows right to left, so Back, added first, sits at the right end with OK to its
        ' left.
        Dim pnlBar As FlowLayoutPanel = P_fncAddRunButtonBar()
        btnBack = P_fncAddRunButton(pnlBar, "戻　る")
        btnOk = P_fncAddRunButton(pnlBar, "Ｏ　Ｋ")
    End Sub

    ''' <summary>Shows the master intMasterNo (a MASTER_NO) narrowed by strWhere, SQL on its table-qualified columns.</summary>
    Friend Function F_fncShow(ByVal intMasterNo As Integer, ByVal strCode As String, ByVal strName As String, _
                              ByVal strWhere As String, ByVal blnFlag As Boolean) As Lst000_Return
        Dim stcMaster As MasterInfo = G_fncGetMasterInfo(CType(intMasterNo, MASTER_NO))
        ' A master with a sub table gets a third, class-name column, joined with LEFT OUTER JOIN
        ' on strDefWhere so rows without a matching class still appear.
        Dim blnClass As Boolean = stcMaster.strSubTableNm <> ""
        Dim sql As New StringBuilder
        sql.Append(" SELECT ").Append(stcMaster.strCodeColNm).Append(" AS CODE, ").Append(stcMaster.strNameColNm).Append(" AS NAME")
        If blnClass Then sql.Append(", ").Append(stcMaster.strClassNameColNm).Append(" AS CLASS_NM")
        sql.Append(" FROM ").Append(stcMaster.strTableNm)
        If blnClass Then sql.Append(" LEFT OUTER JOIN ").Append(stcMaster.strSubTableNm).Append(" ON ").Append(stcMaster.strDefWhere)
        ' 'WHERE 1 = 1' lets every later condition start with AND; the caller's condition is
        ' parenthesized so an OR inside it cannot loosen the others.
        sql.Append(" WHERE 1 = 1")
        ' Qualified with the main table name so the filter targets the main table's rows even when
        ' the sub table is joined.
        If stcMaster.blnDelFlg Then sql.Append(" AND ").Append(stcMaster.strTableNm).Append(".DEL_FLG = 0")
        If strWhere <> "" Then sql.Append(" AND (").Append(strWhere).Append(")")
        sql.Append(" ORDER BY ").Append(stcMaster.strCodeColNm)
        If blnClass Then
            Return P_fncShowList(stcMaster.strMasterName & "検索", sql.ToString(), {stcMaster.strCodeNm, stcMaster.strNameNm, stcMaster.strClassNameNm}, {100, 300, 160})
        End If
        Return P_fncShowList(stcMaster.strMasterName & "検索", sql.ToString(), {stcMaster.strCodeNm, stcMaster.strNameNm}, {100, 300})
    End Function

    ''' <summary>Lists the rows of strSql (code first, name second) and returns the one chosen, strSelect chosen at first.</summary>
    Friend Function P_fncShowList(ByVal strTitle As String, ByVal strSql As String, ByVal strCaptions() As String, _
                                     ByVal intWidths() As Integer, Optional ByVal strSelect As String = "") As Lst000_Return
        Me.Text = strTitle
        ' The column count follows strCaptions, so intWidths needs at least as many entries or the
        ' loop fails.
        eshList.MaxColumns = strCaptions.Length
        For intCol As Integer = 0 To strCaptions.Length - 1
            eshList.ColumnHeaders(intCol, 0).Value = strCaptions(intCol)
            eshList.Columns(intCol).Width = intWidths(intCol)
        Next
        ' Column 0 of the query must be the code and column 1 the name, as P_subReturn reads them
        ' by position.
        G_fncSqlToSheet(strSql, eshList, False, -1, G_SEARCH_MAX_CNT)
        For intRow As Integer = 0 To eshList.MaxRows - 1
            ' Every row whose code equals strSelect is made active, so with duplicates the last
            ' one wins; an empty strSelect leaves the position as it is.
            If strSelect <> "" AndAlso eshList(0, intRow).Text = strSelect Then eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(0, intRow)
        Next
        ' Reset before showing, so closing with Back or the close box returns blnReturn False and
        ' empty strings, even when this instance was used before.
        P_stcReturn = New Lst000_Return With {.strCode = "", .strName = ""}
        Me.ShowDialog()
        Return P_stcReturn
    End Function

    Private Sub P_subReturn(ByVal intRow As Integer)
        ' With no valid row, for example OK pressed on an empty list, nothing is returned and the
        ' dialog stays open.
        If intRow < 0 OrElse intRow >= eshList.MaxRows Then Return
        P_stcReturn.blnReturn = True
        P_stcReturn.strCode = eshList(0, intRow).Text
        P_stcReturn.strName = eshList(1, intRow).Text
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        P_subReturn(eshList.ActivePosition.Row)
    End Sub

    Private Sub eshList_CellDoubleClick(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs) Handles eshList.CellDoubleClick
        P_subReturn(e.Row)
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub
End Class
