Imports Mono.Data.Sqlite

''' <summary>The start, the database client under the program's own functions, and the shutdown.</summary>
Public Class StartTests

    <Fact>
    Public Sub Start_ConnectsAndMainWindowSignsInTheAdministrator()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        ' After startup the client is open and the user info already holds the company and the
        ' trial type, before any window exists.
        Assert.True(G_objDbClient.IsConnect)
        Assert.Equal("サンプル商事株式会社", G_stcUserInfo.strCompanyNm)
        Assert.Equal(ISJCAL_TYPE.Trial, G_stcUserInfo.bytISJcalType)

        Using frm As New frmREG090
            frm.Show()
            ' DoEvents lets the window's load handlers run; that is when the administrator's code
            ' and name are expected to be filled in.
            Application.DoEvents()
            Assert.Equal(G_ADMIN_USER_CD, G_stcUserInfo.strUserCd)
            Assert.Equal("管理者", G_stcUserInfo.strUserNm)
            Assert.True(frm.IsMdiContainer)
        End Using
        ' Every test ends with StopProgram so the shutdown runs before the next test starts the
        ' program again in a new folder.
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub SettleDate_ReadsTheClosingDayThroughTheRewrittenIsNull()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        G_objDbClient.ExecuteNonQuery("UPDATE BMT011 SET SETTLE_D = '20' WHERE COMPANY_CD = '*'")
        ' With the closing day set to 20, the test expects 12/25/2026 to give 1/20/2027 for
        ' argument 4 and 12/21/2026 for argument 3.
        Assert.Equal(#1/20/2027#, G_fncGetSettleDt(#12/25/2026#, 4))
        Assert.Equal(#12/21/2026#, G_fncGetSettleDt(#12/25/2026#, 3))
        ' With both settle columns NULL the function must still return a date: 12/31/2026 for
        ' 5/10/2026 with argument 2.
        G_objDbClient.ExecuteNonQuery("UPDATE BMT011 SET SETTLE_D = NULL, SETTLE_M = NULL WHERE COMPANY_CD = '*'")
        Assert.Equal(#12/31/2026#, G_fncGetSettleDt(#5/10/2026#, 2))
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Rollback_UndoesTheWritesOfTheTransaction()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        G_objDbClient.BeginTransaction()
        G_fncSetSystemConfig("NUMBER_DIGIT", "発注No桁数", "BDT091", "9")
        ' The write is visible inside the open transaction; after Rollback the seeded value 7 must
        ' be read again.
        Assert.Equal("9", G_fncGetSystemConfig("NUMBER_DIGIT", "BDT091"))
        G_objDbClient.Rollback()
        Assert.Equal("7", G_fncGetSystemConfig("NUMBER_DIGIT", "BDT091"))
        StopProgram(app)
    End Sub

    <Fact>
    Public Sub Shutdown_ClosesAndCompactsTheDatabase()
        Dim app As Global.BraleVio.My.MyApplication = StartProgram()
        G_objDbClient.ExecuteNonQuery("CREATE TABLE TMP_FILL (X TEXT)")
        ' 200 rows of 2000 characters add roughly 400,000 characters of pages, which DROP TABLE
        ' frees without shrinking the file; only a compaction at shutdown can bring it under a
        ' quarter of its size.
        For i As Integer = 1 To 200
            G_objDbClient.ExecuteNonQuery("INSERT INTO TMP_FILL VALUES (" & TORVAVIK.Common.Utility.UtilString.ToSql(New String("x"c, 2000)) & ")")
        Next
        G_objDbClient.ExecuteNonQuery("DROP TABLE TMP_FILL")
        Dim lngBefore As Long = New IO.FileInfo("BraleVio.dat").Length

        StopProgram(app)

        Assert.False(G_objDbClient.IsConnect)
        Assert.True(New IO.FileInfo("BraleVio.dat").Length < lngBefore / 4)
        ' Shutdown must leave no temporary file behind, and the reopened, compacted file must
        ' still hold the 7 rows of SAT001.
        Assert.False(IO.File.Exists("BraleVio.dat.tmp"))
        Using con As New SqliteConnection("Data Source=BraleVio.dat")
            con.Open()
            Using cmd As SqliteCommand = con.CreateCommand()
                cmd.CommandText = "SELECT COUNT(*) FROM SAT001"
                Assert.Equal(7L, cmd.ExecuteScalar())
            End Using
        End Using
    End Sub

End Class
