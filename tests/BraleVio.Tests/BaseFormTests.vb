''' <summary>The dialogs on the base form: formal names (frmINP002) and address (frmINP006).</summary>
Public Class BaseFormTests

    <Fact>
    Public Sub FormalNames_OkReturnsWhatWasTypedAndBackReturnsNothing()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Dim strShown As String = ""
        ' The handler is registered before F_fncShow runs, so it acts on the open dialog. It first
        ' records what the dialog shows: the first argument lands in lblName and the second in
        ' iedFormalNm1, as checked below.
        WhenShown(Of frmINP002)(Sub(frm)
                                    strShown = frm.lblName.Text & "/" & frm.iedFormalNm1.Text
                                    frm.iedFormalNm2.Text = "営業部"
                                    frm.btnOk.PerformClick()
                                End Sub)
        ' F_fncShow returns only after the handler has clicked OK, so both strShown and stcOk are
        ' filled by the time the asserts run.
        Dim stcOk As frmINP002.Inp002_Return = New frmINP002().F_fncShow("A商事", "株式会社A商事")
        Assert.Equal("A商事/株式会社A商事", strShown)
        Assert.True(stcOk.blnReturn)
        ' The handler never touched iedFormalNm1, so the name passed in comes back unchanged.
        Assert.Equal("株式会社A商事", stcOk.strFormalNm1)
        Assert.Equal("営業部", stcOk.strFormalNm2)

        WhenShown(Of frmINP002)(Sub(frm) frm.btnBack.PerformClick())
        Dim stcBack As frmINP002.Inp002_Return = New frmINP002().F_fncShow("A商事", "株式会社A商事")
        Assert.False(stcBack.blnReturn)
        ' On Back, the structure's first name is "" rather than the value the dialog was shown
        ' with.
        Assert.Equal("", stcBack.strFormalNm1)
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub FormalNames_OkWithTheRequiredNameEmptyWarnsAndStaysOpen()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Dim blnStillOpen As Boolean
        WhenShown(Of frmINP002)(Sub(frm)
                                    ' The dialog still being visible after OK is the proof that OK
                                    ' was refused. The Back click afterwards closes it so that
                                    ' F_fncShow can return.
                                    frm.iedFormalNm1.Text = ""
                                    frm.btnOk.PerformClick()
                                    blnStillOpen = frm.Visible
                                    frm.btnBack.PerformClick()
                                End Sub)
        Dim stc As frmINP002.Inp002_Return = New frmINP002().F_fncShow("A商事")
        Assert.True(blnStillOpen)
        Assert.False(stc.blnReturn)
        ' Messages holds exactly this one warning, so pressing Back raised no message of its own.
        Assert.Equal({"正式名１を入力してください。"}, Messages)
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Address_ShowsTheValuesAndOkReturnsWhatWasTyped()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        Dim strShown As String = ""
        WhenShown(Of frmINP006)(Sub(frm)
                                    strShown = frm.imaZipCd.Text & "/" & frm.iedAddress1.Text
                                    frm.imaZipCd.Text = "1500001"
                                    frm.iedTel.Text = "03-1234-5678"
                                    frm.btnOk.PerformClick()
                                End Sub)
        Dim stc As AddressList = New frmINP006().F_fncShow("100-0001", "東京都千代田区")
        Assert.Equal("100-0001/東京都千代田区", strShown)
        Assert.True(stc.blnReturn)
        Assert.Equal("150-0001", stc.strZipCd)
        Assert.Equal("東京都千代田区", stc.strAddress1)
        Assert.Equal("03-1234-5678", stc.strTel)

        WhenShown(Of frmINP006)(Sub(frm) frm.btnBack.PerformClick())
        Assert.False(New frmINP006().F_fncShow("100-0001").blnReturn)
        StopProgram(app)
    End Sub

End Class
