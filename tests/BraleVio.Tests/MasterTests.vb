Imports System.Linq
Imports NPOI.HSSF.UserModel

''' <summary>The masters: suppliers (frmMST004) with industries (frmMST044), items (frmMST041), company (frmMST011).</summary>
Public Class MasterTests

    ''' <summary>
    ''' Opens a master screen through the main-menu item with the given caption and returns it as an
    ''' MDI child of type T. Single makes the test fail if the click opened no such child, or more
    ''' than one.
    ''' </summary>
    Private Shared Function P_fncOpen(Of T As Form)(ByVal frmMain As frmREG090, ByVal strMenu As String) As T
        GridTests.P_fncMenu(frmMain, strMenu).PerformClick()
        ' Lets the message loop run, so the child opened by the click is shown and loaded before
        ' the MDI children are searched.
        Application.DoEvents()
        Return frmMain.MdiChildren.OfType(Of T).Single()
    End Function

    ''' <summary>Fills row 0 of the supplier grid: code, name, formal name and the four lists.</summary>
    Private Shared Sub P_subFillSupplier(ByVal frm As frmMST004, ByVal strCode As String, ByVal strName As String)
        ' Columns 0, 1 and 3 take the code, name and formal name. Columns 14, 16, 18 and 20 take
        ' display texts from the four lists, and the save stores them as the codes checked in the
        ' first supplier test (0, 2, 5 and 0).
        With frm.eshList
            .Item(0, 0).Text = strCode
            .Item(1, 0).Text = strName
            .Item(3, 0).Text = strName & "株式会社"
            .Item(14, 0).Text = "課税"
            .Item(16, 0).Text = "伝票単位"
            .Item(18, 0).Text = "四捨五入"
            .Item(20, 0).Text = "通常"
        End With
    End Sub

    <Fact>
    Public Sub Supplier_SavesWithTwoIndustriesAndIsOfferedToTheSlip()
        ' Each test starts its own program and stops it at the end. The supplier table is empty
        ' here, so opening the screen first raises the no-data notice that leads the expected
        ' messages.
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmMST004 = P_fncOpen(Of frmMST004)(frmMain, "仕入先")
            P_subFillSupplier(frm, "0003", "北辰工業")
            ' The handler is registered before the double click on column 23 that opens the
            ' industry selector. Clicking rows 0 and 1 selects the first two industries, which are
            ' stored below as 001 and 002.
            WhenShown(Of frmMST044)(Sub(sel)
                                        ClickCell(sel.eshList, 0, 0)
                                        ClickCell(sel.eshList, 0, 1)
                                        sel.btnOK.PerformClick()
                                    End Sub)
            ' The double click on column 23 of row 0 opens the selector handled above.
            ClickCell(frm.eshList, 23, 0, True)
            frm.btnReg.PerformClick()
            ' The messages come in order: the no-data notice from opening the empty screen, then
            ' the confirmation, then the completion.
            Assert.Equal({"該当データが存在しません。", "登録します。よろしいですか？", "登録しました。"}, Messages)
            ' The list texts come back as codes 0, 2, 5 and 0 in TAX_FLG, TAX_UNIT, TAX_ROUND and
            ' UNSETTLE_FLG.
            Assert.Equal("北辰工業 北辰工業株式会社 0 2 5 0", QueryValue("SELECT TRADE_NM || ' ' || FORMAL_NM1 || ' ' || TAX_FLG || ' ' || TAX_UNIT || ' ' || TAX_ROUND || ' ' || UNSETTLE_FLG FROM BMT004 WHERE TRADE_CD = '0003'"))
            ' The inner ORDER BY fixes the order in which GROUP_CONCAT joins, so the two links
            ' compare as 001,002.
            Assert.Equal("001,002", QueryValue("SELECT GROUP_CONCAT(INDUSTRY_CD) FROM (SELECT INDUSTRY_CD FROM BMT071 WHERE TRADE_CD = '0003' ORDER BY INDUSTRY_CD)"))
            frm.Close()

            Dim strOffered As String = ""
            ' If a slip search opens on the way to the slip, it is left through its back button.
            WhenShown(Of frmSRC091)(Sub(src) src.btnBack.PerformClick())
            Dim frmSlip As frmREG091 = P_fncOpen(Of frmREG091)(frmMain, "新規入力")
            ' Industry 002 is typed on the slip, so the supplier lookup's first row must be the
            ' new supplier, which was linked to 002.
            frmSlip.iedIndustryCd.Text = "002"
            ' Reads code and name from row 0 of the supplier lookup, then closes it without
            ' choosing.
            WhenShown(Of frmLST000)(Sub(lst)
                                        strOffered = lst.eshList(0, 0).Text & " " & lst.eshList(1, 0).Text
                                        lst.btnBack.PerformClick()
                                    End Sub)
            frmSlip.btnTradeCd.PerformClick()
            Assert.Equal("0003 北辰工業", strOffered)
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Supplier_RefusesARowWithoutName()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmMST004 = P_fncOpen(Of frmMST004)(frmMain, "仕入先")
            P_subFillSupplier(frm, "0003", "北辰工業")
            ' The name is blanked after filling, so it is the only missing field and the save
            ' stops at the name check.
            frm.eshList(1, 0).Text = ""
            frm.btnReg.PerformClick()
            ' No confirmation is asked, because the check comes before it, and nothing reaches
            ' BMT004.
            Assert.Equal({"該当データが存在しません。", "仕入先名を入力してください。"}, Messages)
            Assert.Equal(0L, QueryValue("SELECT COUNT(*) FROM BMT004"))
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Supplier_ExcelOutputWritesTheRows()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        ' Seeds supplier 0001 and its items, so the grid has rows to export.
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmMST004 = P_fncOpen(Of frmMST004)(frmMain, "仕入先")
            Dim strPath As String = IO.Path.Combine(Environment.CurrentDirectory, "suppliers.xls")
            ' Answers the next save dialog with strPath, so the workbook lands in a known file.
            WhenSaveDialog(strPath)
            frm.btnExcelOutput.PerformClick()
            Using fs As New IO.FileStream(strPath, IO.FileMode.Open, IO.FileAccess.Read)
                Dim sheet As NPOI.SS.UserModel.ISheet = New HSSFWorkbook(fs).GetSheetAt(0)
                ' Collects the header captions of the grid columns that are not hidden, left to
                ' right. The sheet's header row must equal this list, so hidden columns are not
                ' exported.
                Dim lstShown = Enumerable.Range(0, frm.eshList.MaxColumns).Where(Function(c) Not frm.eshList.Columns(c).Hidden).Select(Function(c) frm.eshList.ColumnHeaders(c, 0).Caption).ToList()
                Assert.Equal(lstShown, sheet.GetRow(0).Cells.Select(Function(c) c.StringCellValue))
                ' All visible captions differ, so the equality above also rules out a column being
                ' written twice.
                Assert.Equal(lstShown.Count, lstShown.Distinct().Count())
                Assert.Equal("仕入先コード", sheet.GetRow(0).GetCell(0).StringCellValue)
                Assert.Equal("0001", sheet.GetRow(1).GetCell(0).StringCellValue)
                Assert.Equal("東西文具", sheet.GetRow(1).GetCell(1).StringCellValue)
                ' Data cells carry a thin bottom border.
                Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, sheet.GetRow(1).GetCell(0).CellStyle.BorderBottom)
            End Using
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Supplier_TypedLettersEditTheCellsAndTabMovesOn()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmMST004 = P_fncOpen(Of frmMST004)(frmMain, "仕入先")
            ' Makes the name cell (column 1 of row 0) current before typing.
            ClickCell(frm.eshList, 1, 0)
            ' The tab ends the first entry and moves to column 2, and the carriage return ends the
            ' second entry.
            TypeKeys("SUPA" & vbTab & "sp" & vbCr)
            Assert.Equal({"SUPA", "sp"}, {frm.eshList(1, 0).Text, frm.eshList(2, 0).Text})
            ' No message beyond the no-data notice and no other child window appeared, so the
            ' keystrokes went to the cells and did not trigger commands.
            Assert.Equal({"該当データが存在しません。"}, Messages)
            Assert.Equal({"frmMST004"}, frmMain.MdiChildren.Select(Function(f) f.Name))
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub ExcelOutput_ThatFailsLeavesTheItemAndSupplierGridsAsShown()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim strPath As String = IO.Path.Combine(Environment.CurrentDirectory, "in-use.xls")
            ' FileShare.None keeps the file locked, so the export's write fails. The stream stays
            ' open until both screens have tried.
            Using fs As New IO.FileStream(strPath, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.None)
                Dim frmItem As frmMST041 = P_fncOpen(Of frmMST041)(frmMain, "発注品目")
                WhenSaveDialog(strPath)
                frmItem.btnExcelOutput.PerformClick()
                ' The last message is an error notice, and only its fixed ending is matched.
                Assert.Contains("でエラーが発生しました。", Messages.Last())
                ' After the failure, column 2 is still visible and column 3 still hidden, as on
                ' screen before the export.
                Assert.Equal({False, True}, {frmItem.eshList.Columns(2).Hidden, frmItem.eshList.Columns(3).Hidden})
                frmItem.Close()

                Dim frmSupplier As frmMST004 = P_fncOpen(Of frmMST004)(frmMain, "仕入先")
                WhenSaveDialog(strPath)
                frmSupplier.btnExcelOutput.PerformClick()
                Assert.Contains("でエラーが発生しました。", Messages.Last())
                ' Supplier columns 7 and 8 likewise keep their on-screen visibility.
                Assert.Equal({False, True}, {frmSupplier.eshList.Columns(7).Hidden, frmSupplier.eshList.Columns(8).Hidden})
            End Using
        End Using
        StopProgram(app)
    End Sub

    ''' <summary>Fills row intRow of the item grid for supplier 0001, of class strClass (display text).</summary>
    Private Shared Sub P_subFillItem(ByVal frm As frmMST041, ByVal intRow As Integer, ByVal strClass As String)
        ' Rows 0 and 1 hold the seeded items, so callers fill row 2. The fields are code 0101, a
        ' name, the class by display text, price 30 (column 6), lot 12 (column 7), supplier 0001
        ' (column 8) and a list text in column 10. The unit in column 4 is left to the caller.
        With frm.eshList
            .Item(0, intRow).Text = "0101"
            .Item(1, intRow).Text = "鉛筆"
            .Item(2, intRow).Text = strClass
            .Item(6, intRow).Text = "30"
            .Item(7, intRow).Text = "12"
            .Item(8, intRow).Text = "0001"
            .Item(10, intRow).Text = "通常"
        End With
    End Sub

    <Fact>
    Public Sub Item_SavesWithANewUnitAndIsOfferedToTheLine()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmMST041 = P_fncOpen(Of frmMST041)(frmMain, "発注品目")
            P_subFillItem(frm, 2, "消耗品")
            ' The unit cell, column 4 of row 2, is made current before the list button is pressed.
            frm.eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(4, 2)
            ' The unit list opens with an empty last row. The new unit is entered there and
            ' registered, which gives the first confirmation and completion pair.
            WhenShown(Of frmMST015)(Sub(lst)
                                        lst.eshList(0, lst.eshList.MaxRows - 1).Text = "束"
                                        lst.btnReg.PerformClick()
                                        lst.btnClose.PerformClick()
                                    End Sub)
            frm.btnMst000.PerformClick()
            ' The registered unit is typed into the item's unit cell. The item save then gives the
            ' second pair of messages.
            frm.eshList(4, 2).Text = "束"
            frm.btnReg.PerformClick()
            Assert.Equal({"登録します。よろしいですか？", "登録しました。", "登録します。よろしいですか？", "登録しました。"}, Messages)
            ' The class display text is stored as CLASS_CD 001, and price, lot and supplier are
            ' stored as typed.
            Assert.Equal("鉛筆 001 束 30 12 0001 0", QueryValue("SELECT MATERIAL_NM || ' ' || CLASS_CD || ' ' || UNIT || ' ' || TRD_PRICE || ' ' || LOT_ORDER_CNT || ' ' || TRADE_CD || ' ' || UNSETTLE_FLG FROM BMT041 WHERE MATERIAL_CD = '0101'"))
            frm.Close()

            Dim lstOffered As New List(Of String)
            Dim frmSlip As frmREG091 = P_fncOpen(Of frmREG091)(frmMain, "新規入力")
            ' The supplier lookup is accepted at its current row.
            WhenShown(Of frmLST000)(Sub(lst) lst.btnOk.PerformClick())
            frmSlip.btnTradeCd.PerformClick()
            ' Class 001 filters the item lookup of the line dialog.
            frmSlip.icoClassCd.SetSelectedIndex("001")
            ' In the nested handlers, the line dialog opens the item lookup, and its rows are read
            ' top to bottom before backing out of both.
            WhenShown(Of frmREG091_01)(Sub(dlg)
                                           WhenShown(Of frmLST000)(Sub(lst)
                                                                       For r As Integer = 0 To lst.eshList.MaxRows - 1
                                                                           lstOffered.Add(lst.eshList(0, r).Text)
                                                                       Next
                                                                       lst.btnBack.PerformClick()
                                                                   End Sub)
                                           dlg.btnMaterialCd.PerformClick()
                                           dlg.btnBack.PerformClick()
                                       End Sub)
            frmSlip.btnDetailAdd.PerformClick()
            ' The new item 0101 is offered after the two seeded items of class 001, in code order.
            Assert.Equal({"0001", "0002", "0101"}, lstOffered)
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Item_RefusesARowWithoutClass()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmMST041 = P_fncOpen(Of frmMST041)(frmMain, "発注品目")
            ' The class is left empty while a unit is still given, so the refusal comes from the
            ' class.
            P_subFillItem(frm, 2, "")
            frm.eshList(4, 2).Text = "本"
            frm.btnReg.PerformClick()
            ' Only the class message appears, because the check runs before the confirmation.
            Assert.Equal({"分類を入力してください。"}, Messages)
            Assert.Equal(0L, QueryValue("SELECT COUNT(*) FROM BMT041 WHERE MATERIAL_CD = '0101'"))
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Company_SavesNameClosingDayRoundingAndATaxRateThatTheNextSlipUses()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmMST011 = P_fncOpen(Of frmMST011)(frmMain, "基本情報")
            frm.iedCompanyNm.Text = "北斗商事株式会社"
            frm.iedAddress1.Text = "東京都中央区1-1"
            frm.iedUserNm.Text = "山田"
            ' Closing day 20 and rounding code 1 are picked by value and stored as queried below.
            frm.icoSettleD.SetSelectedIndex("20")
            frm.icoTaxRound.SetSelectedIndex("1")
            ' The tax-rate grid starts with four rows (0 to 3). Down from the last row appends row
            ' 4, and a second Down appends row 5.
            frm.eshList.ActivePosition = New GrapeCity.Win.ElTabelle.Position(0, frm.eshList.MaxRows - 1)
            PressKey(frm.eshList, Keys.Down)
            ' Row 4 gets rate 12 starting yesterday, which makes it the latest start not after
            ' today.
            frm.eshList(0, 4).Text = Today.AddDays(-1).ToString("yyyy/MM/dd")
            frm.eshList(1, 4).Text = "12"
            PressKey(frm.eshList, Keys.Down)
            ' Row 5 gets a start 30 days back and no rate. It is still saved, with TAX_RATE null.
            frm.eshList(0, 5).Text = Today.AddDays(-30).ToString("yyyy/MM/dd")
            frm.btnReg.PerformClick()
            Assert.Equal({"登録します。よろしいですか？", "登録しました。"}, Messages)
            ' START_DT is held as text in yyyy-MM-dd form plus a midnight time, so the query
            ' builds the same string.
            Assert.True(IsDBNull(QueryValue("SELECT TAX_RATE FROM BMT014 WHERE START_DT = '" & Today.AddDays(-30).ToString("yyyy-MM-dd") & " 00:00:00'")))
            Assert.Equal("北斗商事株式会社 20 1", QueryValue("SELECT COMPANY_NM || ' ' || SETTLE_D || ' ' || TAX_ROUND FROM BMT011 WHERE COMPANY_CD = '*'"))
            Assert.Equal("山田", QueryValue("SELECT USER_NM FROM BMT001 WHERE USER_CD = '999'"))
            ' Four existing rates plus the two added rows give 6.
            Assert.Equal(6L, QueryValue("SELECT COUNT(*) FROM BMT014"))
            frm.Close()

            ' A slip is written after the save. Its 3,360 total at the 12 rate from yesterday
            ' gives 403.2, printed as 403, and the report carries the new company name.
            Dim strNo As String = OrderSlipTests.WriteSlip(frmMain).iedOutOrdNo.Text
            Dim rpt As New rptREG091
            rpt.G_fncRunDocument(New NoStructure With {.strNo1 = strNo, .strNo2 = ""}, "", "注文書")
            Assert.Contains("403", rpt.Document.Pages(0).Texts())
            Assert.Contains("北斗商事株式会社", rpt.Document.Pages(0).Texts())
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Company_OpensCompactAndTheSwitchShowsTheFullLayoutAndBack()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmMST011 = P_fncOpen(Of frmMST011)(frmMain, "基本情報")
            ' The compact layout is 492 wide, with the switch offering the detail view. CObj lets
            ' the width, the flag and the text share one Object array.
            Assert.Equal({492, True, "詳細 >>"}, {CObj(frm.Width), frm.btnSwitch.Visible, frm.btnSwitch.Text})
            frm.btnSwitch.PerformClick()
            ' The full layout is 784 wide, and the switch text now points back to the compact
            ' view.
            Assert.Equal({784, True, "<< 簡易"}, {CObj(frm.Width), frm.btnSwitch.Visible, frm.btnSwitch.Text})
            frm.btnSwitch.PerformClick()
            Assert.Equal({492, True, "詳細 >>"}, {CObj(frm.Width), frm.btnSwitch.Visible, frm.btnSwitch.Text})
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Industry_AddsANewIndustryThroughEdit()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        ' Built inside the handler from every row's code and name after the return from edit mode.
        Dim strList As String = ""
        WhenShown(Of frmMST044)(Sub(sel)
                                    ' Edit mode leaves an empty row 2 after the two seeded
                                    ' industries, and code 003 with its name goes there.
                                    sel.btnEdit.PerformClick()
                                    sel.eshList(1, 2).Text = "003"
                                    sel.eshList(2, 2).Text = "建設"
                                    sel.btnReg.PerformClick()
                                    sel.btnBack.PerformClick()
                                    For r As Integer = 0 To sel.eshList.MaxRows - 1
                                        strList &= sel.eshList(1, r).Text & sel.eshList(2, r).Text & ","
                                    Next
                                    sel.btnClose.PerformClick()
                                End Sub)
        Dim strCodes() As String = Nothing
        ' F_fncShow is given no codes, and the handler above runs while the selector is shown.
        Call New frmMST044().F_fncShow(strCodes)
        Assert.Equal({"登録します。よろしいですか？", "登録しました。"}, Messages)
        Assert.Equal("建設", QueryValue("SELECT INDUSTRY_NM FROM BMT044 WHERE INDUSTRY_CD = '003'"))
        ' StartsWith allows further rows after the three checked.
        Assert.StartsWith("001事務用品,002機械・設備,003建設,", strList)
        StopProgram(app)
    End Sub

End Class
