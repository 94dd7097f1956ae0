Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

''' <summary>The order list (frmRPT091) to an Excel workbook.</summary>
Public Class OrderListTests

    ''' <summary>
    ''' Opens the order list from the main menu. Single fails unless exactly one such child
    ''' appeared.
    ''' </summary>
    Private Shared Function P_fncOpen(ByVal frmMain As frmREG090) As frmRPT091
        GridTests.P_fncMenu(frmMain, "発注一覧表").PerformClick()
        Application.DoEvents()
        Return frmMain.MdiChildren.OfType(Of frmRPT091).Single()
    End Function

    ''' <summary>The rows of the workbook's first sheet, each cell's text joined by '|'.</summary>
    Private Shared Function P_fncRows(ByVal strPath As String) As List(Of String)
        Dim lst As New List(Of String)
        Using fs As New IO.FileStream(strPath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sheet As ISheet = New HSSFWorkbook(fs).GetSheetAt(0)
            For r As Integer = 0 To sheet.LastRowNum
                Dim row As IRow = sheet.GetRow(r)
                ' Each row is read across the first 15 columns. A missing row or cell gives empty
                ' text, so every line keeps its column positions for the StartsWith and Contains
                ' checks.
                lst.Add(String.Join("|", Enumerable.Range(0, 15).Select(Function(c) If(row?.GetCell(c)?.ToString(), ""))))
            Next
        End Using
        Return lst
    End Function

    <Fact>
    Public Sub ExcelOutput_WritesTheLinesOfBothSuppliersAndFiltersOne()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        ' Adds a second supplier, 0002, with the same list codes as a saved supplier.
        G_objDbClient.ExecuteNonQuery("INSERT INTO BMT004 (TRADE_CD, TRADE_NM, FORMAL_NM1, TAX_FLG, TAX_UNIT, TAX_ROUND, UNSETTLE_FLG) VALUES ('0002', '南北機械', '南北機械株式会社', 0, 2, 5, 0)")
        G_objDbClient.ExecuteNonQuery("UPDATE BMT041 SET TRADE_CD = NULL WHERE MATERIAL_CD = '0002'")
        Using frmMain As New frmREG090
            frmMain.Show()
            ' Writes two slips for supplier 0001. The first is closed, and the second is kept for
            ' its number.
            OrderSlipTests.WriteSlip(frmMain).Close()
            Dim frmSlip As frmREG091 = OrderSlipTests.WriteSlip(frmMain)
            ' The second slip is moved to supplier 0002 directly in BDT091, so each supplier has
            ' one slip.
            G_objDbClient.ExecuteNonQuery("UPDATE BDT091 SET TRADE_CD = '0002', TRADE_NM = '南北機械' WHERE OUT_ORD_NO = '" & frmSlip.iedOutOrdNo.Text & "'")

            Dim frm As frmRPT091 = P_fncOpen(frmMain)
            Dim dtmToday As Date = Today
            ' The from-date defaults to G_fncGetSettleDt of today with 3, checked before anything
            ' is typed.
            Assert.Equal(G_fncGetSettleDt(dtmToday, 3), frm.idaOutOrdDtFrom.Value.Value)
            Dim strPath As String = IO.Path.Combine(Environment.CurrentDirectory, "list.xls")
            WhenSaveDialog(strPath)
            frm.btnExcelOutput.PerformClick()
            Dim rows As List(Of String) = P_fncRows(strPath)
            ' Header cells hold line breaks. CRLF is folded to LF, so the comparison does not
            ' depend on which break the writer used.
            Assert.Equal("仕入先" & vbLf & "コード|仕入先名|発注No|発注日|発注担当|納期|発注品目" & vbLf & "コード|品目名称|分類名|品目内容|発注数|単価|金額|消費部門|明細備考", rows(0).Replace(vbCrLf, vbLf))
            ' Five rows: the header, two lines of the first slip and two lines of the second.
            Assert.Equal(5, rows.Count)
            Assert.StartsWith("0001|東西文具|", rows(1))
            Assert.Contains("|0001|ボールペン|消耗品||3|120.00|360||", rows(1))
            ' The second line of a slip leaves the five slip cells empty and starts at its due
            ' date, seven days ahead.
            Assert.StartsWith("|||||" & Today.AddDays(7).ToString("yyyy/MM/dd") & "|0002|コピー用紙", rows(2))
            Assert.StartsWith("0002|南北機械|", rows(3))
            ' The export remembers the chosen folder in the SYSTEM_FILE_OUT_PATH setting.
            Assert.Equal(IO.Path.GetDirectoryName(strPath), G_fncGetSystemConfig("SYSTEM_FILE_OUT_PATH"))

            ' Filtering by supplier 0002 leaves the header and that slip's two lines, 3 rows.
            frm.iedTradeCd.Text = "0002"
            WhenSaveDialog(strPath)
            frm.btnExcelOutput.PerformClick()
            rows = P_fncRows(strPath)
            Assert.Equal(3, rows.Count)
            Assert.StartsWith("0002|南北機械|", rows(1))
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub ExcelOutput_RefusesAnEmptyOrReversedRange()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmRPT091 = P_fncOpen(frmMain)
            ' No slips exist, so the first click yields the no-data notice.
            frm.btnExcelOutput.PerformClick()
            ' From is after To, so the second click must give one message naming the order date.
            frm.idaOutOrdDtFrom.Value = Today.AddDays(1)
            frm.idaOutOrdDtTo.Value = Today
            frm.btnExcelOutput.PerformClick()
            Assert.Equal("該当データが存在しません。", Messages(0))
            Assert.Equal(2, Messages.Count)
            Assert.Contains("発注日", Messages(1))
        End Using
        StopProgram(app)
    End Sub

End Class
