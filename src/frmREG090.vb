''' <summary>
''' メインメニュー: the MDI main window. Its constructor leaves the database alone, so its default
''' instance can show messages even while the program starts.
''' </summary>
Public Class frmREG090
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuMain As MenuStrip
    Friend WithEvents txtSearch As ToolStripTextBox
    Friend WithEvents stsMain As StatusStrip
    Friend WithEvents ToolStripStatusLabel As ToolStripStatusLabel

    Public Sub New()
        Me.Text = My.Application.Info.Title
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.ClientSize = New Size(1024, 720)
        Me.StartPosition = FormStartPosition.CenterScreen

        mnuMain = New MenuStrip
        Dim mnuFile As New ToolStripMenuItem("ファイル(&F)")
        mnuFile.DropDownItems.Add("終了(&X)", Nothing, AddressOf mnuExit_Click)
        mnuMain.Items.Add(mnuFile)
        txtSearch = New ToolStripTextBox("txtSearch")
        mnuMain.Items.Add(txtSearch)

        stsMain = New StatusStrip
        ToolStripStatusLabel = New ToolStripStatusLabel
        ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        ToolStripStatusLabel.Spring = True
        ToolStripStatusLabel.TextAlign = ContentAlignment.MiddleLeft
        stsMain.Items.Add(ToolStripStatusLabel)

        Me.Controls.Add(stsMain)
        Me.Controls.Add(mnuMain)
        Me.MainMenuStrip = mnuMain
    End Sub

    Private Sub frmREG090_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' No sign-in dialog: the administrator is signed in.
            G_fncGetUserInfo(G_ADMIN_USER_CD)
            Me.Text = My.Application.Info.Title & " - " & G_stcUserInfo.strCompanyNm
            G_fncSetStatusLabel(G_stcUserInfo.strUserNm)
        Catch ex As Exception
            G_fncMsgBox(Me.Text & G_MSG_CD_E0001 & ex.Message, vbCritical, My.Application.Info.Title)
        End Try
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub
End Class
