''' <summary>The class list (frmMST015_01) on the grid, and frmSYS902.</summary>
Public Class GridTests

    ''' <summary>
    ''' Searches only the second-level items under each top menu of mnuMain, matching by text
    ''' prefix. The first match in menu order wins. Separators and other non-menu items are skipped
    ''' by OfType. If nothing matches, ArgumentException is thrown with the text, so a renamed menu
    ''' fails the test outright.
    ''' </summary>
    Friend Shared Function P_fncMenu(ByVal frm As frmREG090, ByVal strText As String) As ToolStripMenuItem
        For Each top As ToolStripMenuItem In frm.mnuMain.Items.OfType(Of ToolStripMenuItem)()
            For Each item As ToolStripMenuItem In top.DropDownItems.OfType(Of ToolStripMenuItem)()
                If item.Text.StartsWith(strText) Then Return item
            Next
        Next
        Throw New ArgumentException(strText)
    End Function

    Private Shared Function P_fncClasses() As String
        Dim lst As New List(Of String)
        ' Reads the CLASS rows straight from BMT015 through the shared client, in OUT_ORDER. This
        ' lets the tests check what was saved, and in what order, rather than what the grid shows.
        Using rd As Common.DbDataReader = G_objDbClient.ExecuteReader("SELECT CODE, VALUE1 FROM BMT015 WHERE KIND_CD = 'CLASS' ORDER BY OUT_ORDER")
            While rd.Read()
                lst.Add(rd!CODE & " " & rd!VALUE1)
            End While
        End Using
        Return String.Join(",", lst)
    End Function

    <Fact>
    Public Sub ClassList_AddsTwoMovesOneUpAndSavesInThatOrder()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Using frmMain As New frmREG090
            frmMain.Show()
            WhenShown(Of frmMST015_01)(Sub(frm)
                                           With frm.eshList
                                               ' The starting data holds 001 消耗品 and 002 備品. The
                                               ' two Down presses from the last row must leave rows
                                               ' 2 and 3 in the grid, because the next lines write
                                               ' there.
                                               .ActivePosition = New GrapeCity.Win.ElTabelle.Position(0, .MaxRows - 1)
                                               PressKey(frm.eshList, Keys.Down)
                                               PressKey(frm.eshList, Keys.Down)
                                               .Item(0, 2).Text = "003" : .Item(1, 2).Text = "文具"
                                               .Item(0, 3).Text = "004" : .Item(1, 3).Text = "工具"
                                               ' Putting the active cell on row 3 (004) makes
                                               ' btnUp2 move that row above 003. This gives the
                                               ' saved order 001,002,004,003 checked below.
                                               .ActivePosition = New GrapeCity.Win.ElTabelle.Position(1, 3)
                                           End With
                                           frm.btnUp2.PerformClick()
                                           frm.btnReg.PerformClick()
                                           frm.btnClose.PerformClick()
                                       End Sub)
            P_fncMenu(frmMain, "分類").PerformClick()
            ' Registering shows the confirmation and then the report, in that order, and nothing
            ' else.
            Assert.Equal({"登録します。よろしいですか？", "登録しました。"}, Messages)
            Assert.Equal("001 消耗品,002 備品,004 工具,003 文具", P_fncClasses())

            Dim strShown As String = ""
            ' The reopened list must show exactly four rows in the saved order. Each row adds a
            ' trailing comma, which is why the expected string ends with ",".
            WhenShown(Of frmMST015_01)(Sub(frm)
                                           For r As Integer = 0 To frm.eshList.MaxRows - 1
                                               strShown &= frm.eshList(0, r).Text & ","
                                           Next
                                           frm.btnClose.PerformClick()
                                       End Sub)
            P_fncMenu(frmMain, "分類").PerformClick()
            Assert.Equal("001,002,004,003,", strShown)
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub ClassList_RefusesAnEmptyNameAndATwiceUsedCode()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        WhenShown(Of frmMST015_01)(Sub(frm)
                                       ' Setting MaxRows to 4 creates rows 2 and 3 directly,
                                       ' without the key presses used in the first test.
                                       frm.eshList.MaxRows = 4
                                       frm.eshList(0, 2).Text = "003"
                                       ' Row 2 has a code but no name, so this first registration
                                       ' is refused with the name warning.
                                       frm.btnReg.PerformClick()
                                       frm.eshList(1, 2).Text = "文具"
                                       ' Code 001 repeats row 0. The message names the clash as
                                       ' rows 1 and 4, counting from 1.
                                       frm.eshList(0, 3).Text = "001" : frm.eshList(1, 3).Text = "重複"
                                       frm.btnReg.PerformClick()
                                       Answer = DialogResult.Yes
                                       frm.btnClose.PerformClick()
                                   End Sub)
        ' The list is opened directly rather than through the main menu, using the same kind,
        ' CLASS, that P_fncClasses reads.
        Call New frmMST015_01().F_fncShow("CLASS", "分類", 3, 40)
        Assert.Equal({"名称を入力してください。", "コードが重複している為、登録できません。" & vbCrLf & "（1行目と4行目）", "保存されていません。よろしいですか？"}, Messages)
        Assert.Equal("001 消耗品,002 備品", P_fncClasses())
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub InterfaceScreen_OpensWithOnlyCloseEnabled()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Using frmMain As New frmREG090
            frmMain.Show()
            P_fncMenu(frmMain, "ISJex").PerformClick()
            ' The menu opens frmSYS902 as an MDI child of frmMain. Single also asserts that
            ' exactly one instance was opened.
            Dim frm As frmSYS902 = frmMain.MdiChildren.OfType(Of frmSYS902).Single()
            Assert.False(frm.grpOutOrd.Enabled)
            Assert.True(frm.btnClose.Enabled)
            Assert.Equal("発注No", frm.eshOutOrdList.ColumnHeaders(1, 0).Value)
            frm.btnClose.PerformClick()
            ' Closing the screen must remove it from frmMain's MDI children, leaving none.
            Assert.Empty(frmMain.MdiChildren)
        End Using
        StopProgram(app)
    End Sub

End Class
