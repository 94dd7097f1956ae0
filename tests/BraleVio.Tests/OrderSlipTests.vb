Imports GrapeCity.Win.ElTabelle

''' <summary>The order slip (frmREG091) in its modes, with its line dialog and lookups.</summary>
Public Class OrderSlipTests

    ''' <summary>
    ''' Opens the slip screen in the mode of the given menu item. Single fails unless exactly one
    ''' slip screen is open.
    ''' </summary>
    Private Shared Function P_fncOpen(ByVal frmMain As frmREG090, ByVal strMenu As String) As frmREG091
        GridTests.P_fncMenu(frmMain, strMenu).PerformClick()
        Application.DoEvents()
        Return frmMain.MdiChildren.OfType(Of frmREG091).Single()
    End Function

    ''' <summary>Picks the first row of the lookup that opens next.</summary>
    Private Shared Sub P_subPickFirst()
        ' Registered before the click that opens the lookup: row 0 is made current and accepted.
        WhenShown(Of frmLST000)(Sub(lst)
                                    lst.eshList.ActivePosition = New Position(0, 0)
                                    lst.btnOk.PerformClick()
                                End Sub)
    End Sub

    ''' <summary>Adds lines through 追加: each item looked up in turn, with its quantity, due in a week.</summary>
    Friend Shared Sub AddLines(ByVal frm As frmREG091, ByVal ParamArray intQuantities() As Integer)
        ' All lines are added in one visit to the line dialog. For each quantity, row i of the
        ' item lookup is picked, so the i-th item gets the i-th quantity. OK adds the line while
        ' the dialog stays open for the next one, and back closes it at the end.
        WhenShown(Of frmREG091_01)(Sub(dlg)
                                       For i As Integer = 0 To intQuantities.Length - 1
                                           ' A copy of i, so the handler reads this round's row.
                                           Dim intItem As Integer = i
                                           WhenShown(Of frmLST000)(Sub(lst)
                                                                       lst.eshList.ActivePosition = New Position(0, intItem)
                                                                       lst.btnOk.PerformClick()
                                                                   End Sub)
                                           ' Each control gets focus before it is set, the way a
                                           ' user moves through the dialog.
                                           dlg.btnMaterialCd.Focus()
                                           dlg.btnMaterialCd.PerformClick()
                                           dlg.inuQuantity.Focus()
                                           dlg.inuQuantity.Value = intQuantities(i)
                                           dlg.idaDeliveryDt.Focus()
                                           ' Every line is due seven days from today, the date the
                                           ' list and print tests look for.
                                           dlg.idaDeliveryDt.Value = Today.AddDays(7)
                                           dlg.btnOk.PerformClick()
                                       Next
                                       dlg.btnBack.PerformClick()
                                   End Sub)
        frm.btnDetailAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Writes and registers a slip: the lookup's first supplier, class 001, and lines of 3 and 2 of
    ''' the first two items. The open screen is returned so callers can read the slip number.
    ''' </summary>
    Friend Shared Function WriteSlip(ByVal frmMain As frmREG090) As frmREG091
        Dim frm As frmREG091 = P_fncOpen(frmMain, "新規入力")
        P_subPickFirst()
        frm.btnTradeCd.PerformClick()
        frm.icoClassCd.SetSelectedIndex("001")
        AddLines(frm, 3, 2)
        frm.btnReg.PerformClick()
        Return frm
    End Function

    ''' <summary>Chooses the menu's mode and the first slip of the slip search that it opens.</summary>
    Private Shared Function P_fncFindSlip(ByVal frmMain As frmREG090, ByVal strMenu As String) As frmREG091
        ' The slip search opens with the chosen mode, and its first row, the slip just written in
        ' these tests, is accepted.
        WhenShown(Of frmSRC091)(Sub(src)
                                    src.eshList.ActivePosition = New Position(0, 0)
                                    src.btnOk.PerformClick()
                                End Sub)
        Return P_fncOpen(frmMain, strMenu)
    End Function

    ''' <summary>Double-clicks the first line of the slip, and runs action on the line dialog that opens.</summary>
    Private Shared Sub P_subOpenFirstLine(ByVal frm As frmREG091, ByVal action As Action(Of frmREG091_01))
        WhenShown(action)
        ClickCell(frm.eshDetail, 0, 0, True)
    End Sub

    Private Shared Function P_fncLines(ByVal strNo As String) As String
        ' Lists detail number, item, quantity, unit price and price for each line, in detail
        ' order, joined by commas. The & "" turns the result into a String.
        Return QueryValue("SELECT GROUP_CONCAT(OUT_DETAIL_NO || ' ' || MATERIAL_CD || ' ' || QUANTITY || ' ' || UNIT_PRICE || ' ' || PRICE) FROM (SELECT * FROM BDT092 WHERE OUT_ORD_NO = '" & strNo & "' ORDER BY OUT_DETAIL_NO)") & ""
    End Function

    <Fact>
    Public Sub Insert_WritesTheSlipWithItsLinesAndAmounts()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmREG091 = WriteSlip(frmMain)
            Assert.Equal({"登録します。よろしいですか？", "登録しました。"}, Messages)
            Dim strNo As String = frm.iedOutOrdNo.Text
            ' The first number is the two-digit year followed by 00001.
            Assert.Equal(Today.ToString("yy") & "00001", strNo)
            Assert.Equal("0001 東西文具 東西文具株式会社", QueryValue("SELECT TRADE_CD || ' ' || TRADE_NM || ' ' || FORMAL_NM1 FROM BDT091 WHERE OUT_ORD_NO = '" & strNo & "'"))
            ' Price is quantity times unit price: 3 × 120 = 360 and 2 × 1500 = 3000.
            Assert.Equal("1 0001 3 120 360,2 0002 2 1500 3000", P_fncLines(strNo))
            ' The sum, 360 + 3000, is shown with a thousands separator.
            Assert.Equal("3,360", frm.lblSum.Text)
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Insert_ABlankHeaderClassTakesTheClassOfTheFirstLineAndLocks()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmREG091 = P_fncOpen(frmMain, "新規入力")
            P_subPickFirst()
            frm.btnTradeCd.PerformClick()
            ' No class was chosen, so the first line supplies it.
            AddLines(frm, 3)
            ' SelectedItem may be Nothing, so ?. with & "" yields empty text in that case. The
            ' combo is disabled once a line exists.
            Assert.Equal({"001", "False"}, {frm.icoClassCd.SelectedItem?.Value & "", frm.icoClassCd.Enabled.ToString()})
            frm.btnReg.PerformClick()
            Assert.Equal({"登録します。よろしいですか？", "登録しました。"}, Messages)
            Assert.Equal("001", QueryValue("SELECT CLASS_CD FROM BDT092 WHERE OUT_ORD_NO = '" & frm.iedOutOrdNo.Text & "'"))
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Update_FindsTheSlipChangesALineAndSaves()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim strNo As String = WriteSlip(frmMain).iedOutOrdNo.Text
            Messages.Clear()
            ' The first save's messages are cleared, so only the update's messages are compared.
            Dim frm As frmREG091 = P_fncFindSlip(frmMain, "修正")
            Assert.Equal(strNo, frm.iedOutOrdNo.Text)
            P_subOpenFirstLine(frm, Sub(dlg)
                                        ' Quantity becomes 5, and focus moves on to the memo
                                        ' before OK, as a user would leave the field.
                                        dlg.inuQuantity.Focus()
                                        dlg.inuQuantity.Value = 5
                                        dlg.iedDetailMemo.Focus()
                                        dlg.btnOk.PerformClick()
                                    End Sub)
            frm.btnReg.PerformClick()
            Assert.Equal({"修正します。よろしいですか？", "修正しました。"}, Messages)
            Assert.Equal("1 0001 5 120 600,2 0002 2 1500 3000", P_fncLines(strNo))
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub RefInsert_CopiesTheSlipToANewNumber()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim strNo As String = WriteSlip(frmMain).iedOutOrdNo.Text
            Messages.Clear()
            ' New-with-reference mode loads the found slip, and saving gives a new number with
            ' identical lines.
            Dim frm As frmREG091 = P_fncFindSlip(frmMain, "新規参照")
            frm.btnReg.PerformClick()
            Assert.Equal({"登録します。よろしいですか？", "登録しました。"}, Messages)
            Assert.NotEqual(strNo, frm.iedOutOrdNo.Text)
            Assert.Equal(P_fncLines(strNo), P_fncLines(frm.iedOutOrdNo.Text))
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Reference_ShowsTheSlipReadOnly()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim strNo As String = WriteSlip(frmMain).iedOutOrdNo.Text
            Dim frm As frmREG091 = P_fncFindSlip(frmMain, "照会")
            Assert.Equal(strNo, frm.iedOutOrdNo.Text)
            Assert.Equal("東西文具", frm.lblTradeNm.Text)
            ' In reference mode, register and supplier entry are disabled.
            Assert.False(frm.btnReg.Enabled)
            Assert.False(frm.iedTradeCd.Enabled)
            ' Starts True, so the assertion fails if the handler never runs.
            Dim blnOkShown As Boolean = True
            P_subOpenFirstLine(frm, Sub(dlg)
                                        ' The line dialog must not offer a usable OK with an
                                        ' editable quantity.
                                        blnOkShown = dlg.btnOk.Visible AndAlso dlg.inuQuantity.Enabled
                                        dlg.btnBack.PerformClick()
                                    End Sub)
            Assert.False(blnOkShown)
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheSlip()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim strNo As String = WriteSlip(frmMain).iedOutOrdNo.Text
            Messages.Clear()
            Dim frm As frmREG091 = P_fncFindSlip(frmMain, "削除")
            frm.btnReg.PerformClick()
            Assert.Equal({"削除します。よろしいですか？", "削除しました。"}, Messages)
            ' Only rows with DEL_FLG 0 are counted.
            Assert.Equal(0L, QueryValue("SELECT COUNT(*) FROM BDT091 WHERE OUT_ORD_NO = '" & strNo & "' AND DEL_FLG = 0"))
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Header_ATypedSupplierCodeIsPaddedAndLookedUpOnLeaving()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmREG091 = P_fncOpen(frmMain, "新規入力")
            ' Focus, type and move on like a user. DoEvents lets the focus events run in between.
            frm.iedTradeCd.Focus()
            Application.DoEvents()
            ' A bare 1 is padded to 0001 when focus leaves, and the supplier's names are filled
            ' in.
            frm.iedTradeCd.Text = "1"
            frm.iedMemo.Focus()
            Application.DoEvents()
            Assert.Equal("0001 東西文具 東西文具株式会社", frm.iedTradeCd.Text & " " & frm.lblTradeNm.Text & " " & frm.iedFormalNm1.Text)
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Line_PicksTheDeliveryPlaceAndEditsThePlaceList()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmREG091 = P_fncOpen(frmMain, "新規入力")
            Dim strPlace As String = "", strItems As String = ""
            ' Starts True, so the assertion proves the address-book button was found disabled.
            Dim blnAddressBook As Boolean = True
            WhenShown(Of frmREG091_01)(Sub(dlg)
                                           WhenShown(Of frmINP009)(Sub(inp)
                                                                       blnAddressBook = inp.btnProcMst043.Enabled
                                                                       ' The company master is chosen as the source and
                                                                       ' displayed, and OK takes its name as the place.
                                                                       inp.btnProcMst011.PerformClick()
                                                                       inp.btnDisp.PerformClick()
                                                                       inp.btnOk.PerformClick()
                                                                   End Sub)
                                           dlg.btnDeliveryPlace.PerformClick()
                                           strPlace = dlg.icoDeliveryPlace.Text
                                           ' The delivery list opens next. Row 0 is set and saved,
                                           ' which leaves it as the only entry offered.
                                           WhenShown(Of frmMST015)(Sub(lst)
                                                                       lst.eshList(0, 0).Text = "本社倉庫"
                                                                       lst.btnReg.PerformClick()
                                                                       lst.btnClose.PerformClick()
                                                                   End Sub)
                                           dlg.btnDelivery.PerformClick()
                                           ' Joins the combo items after the list closes, for one
                                           ' comparison.
                                           strItems = String.Join(",", dlg.icoDeliveryPlace.Items.Cast(Of Object).Select(Function(o) o.ToString()))
                                           dlg.btnBack.PerformClick()
                                       End Sub)
            frm.btnDetailAdd.PerformClick()
            Assert.False(blnAddressBook)
            Assert.Equal("サンプル商事株式会社", strPlace)
            Assert.Equal("本社倉庫", strItems)
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Lookup_ReturnInAnEmptySupplierListLeavesItAndTheSlipOpen()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmREG091 = P_fncOpen(frmMain, "新規入力")
            ' No suppliers are seeded, so the lookup is empty.
            Dim blnLookupOpen As Boolean = False
            WhenShown(Of frmLST000)(Sub(lst)
                                        ' Enter in the empty list chooses nothing, and the lookup
                                        ' must stay visible.
                                        PressKey(lst.eshList, Keys.Enter)
                                        blnLookupOpen = lst.Visible
                                        lst.btnBack.PerformClick()
                                    End Sub)
            frm.btnTradeCd.PerformClick()
            Assert.True(blnLookupOpen)
            ' Only the slip remains among the MDI children, still visible.
            Assert.Equal({frm}, frmMain.MdiChildren)
            Assert.True(frm.Visible)
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Register_RefusesASlipWithoutSupplierOrLines()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmREG091 = P_fncOpen(frmMain, "新規入力")
            ' A class is chosen, but there is no supplier and there are no lines.
            frm.icoClassCd.SetSelectedIndex("001")
            ' The first save fails at the supplier check.
            frm.btnReg.PerformClick()
            P_subPickFirst()
            ' With a supplier picked, the second save reaches the line check.
            frm.btnTradeCd.PerformClick()
            frm.btnReg.PerformClick()
            Assert.Equal({"発注先を入力してください。", "１件以上の明細を入力してください。"}, Messages)
            Assert.Equal(0L, QueryValue("SELECT COUNT(*) FROM BDT091"))
        End Using
        StopProgram(app)
    End Sub

End Class
