Imports System.Drawing
''' <summary>Printing an order slip: frmREG091_02, the preview frmRPT000 and the report rptREG091.</summary>
Public Class PrintTests

    ''' <summary>
    ''' Runs the slip report with the FAX text as the second number field and bytConfirmation in
    ''' bytMode1. 0 gives one page and 1 adds the confirmation page. The run must report success.
    ''' </summary>
    Private Shared Function P_fncRun(ByVal strNo As String, ByVal bytConfirmation As Byte) As DataDynamics.ActiveReports.PagesCollection
        Dim rpt As New rptREG091
        Assert.True(rpt.G_fncRunDocument(New NoStructure With {.strNo1 = strNo, .strNo2 = "FAX送信", .bytMode1 = bytConfirmation}, "", "注文書"))
        Return rpt.Document.Pages
    End Function

    Private Shared Function P_fncPicture(ByVal page As DataDynamics.ActiveReports.Page) As Byte()
        ' Draws the page onto a fresh white bitmap of fixed size and saves it as PNG, so two
        ' drawings of one page compare byte for byte.
        Using bmp As New Bitmap(827, 1169), g As Graphics = Graphics.FromImage(bmp), ms As New IO.MemoryStream
            g.Clear(Color.White)
            page.Draw(g)
            bmp.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub Report_LaysOutTheSlipAndTheConfirmationCopyAddsItsPage()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim strNo As String = OrderSlipTests.WriteSlip(frmMain).iedOutOrdNo.Text

            Dim pages As DataDynamics.ActiveReports.PagesCollection = P_fncRun(strNo, 0)
            Assert.Single(pages)
            Dim texts As List(Of String) = pages(0).Texts()
            ' Expected texts include the line prices 360 and 3,000 and their total 3,360. They
            ' also include 336, a tenth of 3,360, and ¥3,696, which is 3,360 + 336, plus the due
            ' date seven days ahead.
            For Each strText As String In {"注文書", strNo, "FAX送信", "東西文具株式会社", "御担当 田中 様", "サンプル商事株式会社", "【納期】" & Today.AddDays(7).ToString("yyyy年MM月dd日"), "（0001） ボールペン", "（0002） コピー用紙", "360", "3,000", "3,360", "336", "¥3,696", "1", "担当:管理者"}
                Assert.Contains(strText, texts)
            Next
            ' Without confirmation, the confirmation heading is absent.
            Assert.DoesNotContain("注文請書", texts)

            pages = P_fncRun(strNo, 1)
            Assert.Equal(2, pages.Count)
            Assert.Contains("注文請書", pages(1).Texts())
            ' The confirmation page quotes the slip number.
            Assert.Contains("貴社発注No（" & strNo & "）に基づき、以下の通りご注文お請けいたします。", pages(1).Texts())
            ' The zero-width 担当 label prints nothing: the page looks the same without it.
            Dim bytPrinted() As Byte = P_fncPicture(pages(1))
            pages(1).Items.RemoveAll(Function(i) i.Text = "担当")
            Assert.Equal(bytPrinted, P_fncPicture(pages(1)))
        End Using
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Print_ClosingThePreviewWithoutPrintingLeavesThePrintDateEmpty()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        AddSupplierAndItems()
        Using frmMain As New frmREG090
            frmMain.Show()
            Dim frm As frmREG091 = OrderSlipTests.WriteSlip(frmMain)
            Dim intPages As Integer
            WhenShown(Of frmREG091_02)(Sub(dlg)
                                           ' With this option the preview shows two pages.
                                           dlg.radSalesNote1.Checked = True
                                           WhenShown(Of frmRPT000)(Sub(prv)
                                                                       ' The page count is read while the preview is open,
                                                                       ' and the preview is then closed without printing.
                                                                       intPages = prv.F_Pages.Count
                                                                       prv.btnClose.PerformClick()
                                                                   End Sub)
                                           ' OK opens the preview handled above, and back then
                                           ' closes the dialog.
                                           dlg.btnOk.PerformClick()
                                           dlg.btnBack.PerformClick()
                                       End Sub)
            frm.btnPrint.PerformClick()
            Assert.Equal(2, intPages)
            ' No print date is stored, because nothing was printed.
            Assert.True(IsDBNull(QueryValue("SELECT PRINTOUT_DT FROM BDT091 WHERE OUT_ORD_NO = '" & frm.iedOutOrdNo.Text & "'")))
        End Using
        StopProgram(app)
    End Sub

End Class
