''' <summary>
''' 印刷プレビュー: runs the owner's report for one slip, shows its pages, and prints them to the
''' printer chosen.
''' </summary>
Public Class frmRPT000
    Inherits frmBase

    Friend WithEvents pnlPages As Panel
    Friend WithEvents icoPrinter As ComboBox
    Friend WithEvents btnPrint As Button
    Friend WithEvents btnClose As Button
    ''' <summary>
    ''' Set only in F_fncShow; btnPrint prints from it while the dialog is open, and F_fncShow
    ''' disposes it after the dialog closes.
    ''' </summary>
    Private P_objReport As DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' Becomes True only after a print call returns without throwing, so closing by 閉じる or by the
    ''' window makes F_fncShow return False.
    ''' </summary>
    Private P_blnPrinted As Boolean

    Public Sub New()
        Me.ClientSize = New Size(880, 700)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.KeyPreview = True
        pnlPages = New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = SystemColors.AppWorkspace}
        Me.Controls.Add(pnlPages)
        Dim pnlBar As FlowLayoutPanel = P_fncAddRunButtonBar()
        btnClose = P_fncAddRunButton(pnlBar, "閉じる")
        btnPrint = P_fncAddRunButton(pnlBar, "印　刷")
        icoPrinter = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 260}
        pnlBar.Controls.Add(icoPrinter)
        ' The combo is filled before F_fncShow reads icoPrinter.Text, so the report runs with the
        ' default printer's name when that printer is listed, and with no name otherwise.
        For Each strPrinter As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            icoPrinter.Items.Add(strPrinter)
        Next
        ' A new PrinterSettings carries the system default printer's name, which is selected only
        ' if it is also among the installed printers.
        Dim strDefault As String = New Drawing.Printing.PrinterSettings().PrinterName
        If icoPrinter.Items.Contains(strDefault) Then icoPrinter.SelectedItem = strDefault
    End Sub

    ''' <summary>
    ''' Shows the report of objOwner.G_fncGetReport() for the slip strNo1 (strNo2 the send kind,
    ''' bytMode1 = 1 adds the confirmation copy). True when it was printed.
    ''' </summary>
    Friend Shared Function F_fncShow(ByVal objOwner As Object, ByVal strTitle As String, ByVal strNo1 As String, ByVal strNo2 As String, _
                                     ByVal bytMode1 As Byte, ByVal bytMode2 As Byte, ByVal bytMode3 As Byte) As Boolean
        Using frm As New frmRPT000
            frm.Text = strTitle
            ' objOwner is typed Object, so this late-bound call is resolved at run time, and an
            ' owner without the method throws.
            frm.P_objReport = objOwner.G_fncGetReport()
            ' Returning inside Using still disposes the form.
            If frm.P_objReport Is Nothing Then Return False
            Dim stcNo As New NoStructure With {.strNo1 = strNo1, .strNo2 = strNo2, .bytMode1 = bytMode1, .bytMode2 = bytMode2, .bytMode3 = bytMode3}
            ' Also late-bound. It gets the slip numbers, the printer shown in the combo and the
            ' title. False ends the preview before anything is shown.
            If Not CObj(frm.P_objReport).G_fncRunDocument(stcNo, frm.icoPrinter.Text, strTitle) Then Return False
            ' The pages exist only after the run, so they are drawn here and not in the
            ' constructor.
            frm.P_subShowPages()
            frm.ShowDialog(TryCast(objOwner, IWin32Window))
            ' Released only after the dialog because printing reads the report's document.
            frm.P_objReport.Dispose()
            Return frm.P_blnPrinted
        End Using
    End Function

    ''' <summary>The report's pages, drawn by the report itself, one under the other.</summary>
    Friend ReadOnly Property F_Pages As DataDynamics.ActiveReports.PagesCollection
        Get
            Return P_objReport.Document.Pages
        End Get
    End Property

    ''' <summary>
    ''' Each page goes into its own bitmap, and the pictures are stacked 8 pixels apart, starting 8
    ''' from the top. With two pages 1169 high, the second is placed at 8 + 1169 + 8 = 1185.
    ''' </summary>
    Private Sub P_subShowPages()
        Dim intTop As Integer = 8
        For Each objPage As DataDynamics.ActiveReports.Page In F_Pages
            Dim bmp As New Bitmap(CInt(objPage.Width), CInt(objPage.Height))
            bmp.SetResolution(100, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                objPage.Draw(g)
            End Using
            pnlPages.Controls.Add(New PictureBox With {.Image = bmp, .Size = bmp.Size, .Location = New Point(8, intTop)})
            intTop += bmp.Height + 8
        Next
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        Try
            ' The combo's current choice is used, so the user can switch printers after
            ' previewing.
            P_objReport.Document.Printer.PrinterName = icoPrinter.Text
            P_objReport.Document.Printer.Print()
            P_blnPrinted = True
            Me.Close()
        Catch ex As Exception
            ' On any failure, the exception text is shown and the preview stays open.
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
