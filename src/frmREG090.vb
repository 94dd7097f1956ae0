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
        Me.ClientSize = New Size(1240, 900)
        ' ClientSize is the size used when the user restores the window from maximized.
        Me.WindowState = FormWindowState.Maximized

        mnuMain = New MenuStrip
        Dim mnuFile As New ToolStripMenuItem("ファイル(&F)")
        mnuFile.DropDownItems.Add("終了(&X)", Nothing, AddressOf mnuExit_Click)
        mnuMain.Items.Add(mnuFile)
        Dim mnuOrder As New ToolStripMenuItem("発注(&O)")
        ' Each entry passes its mode to P_subShowOrder, which reuses an open order slip if there
        ' is one.
        mnuOrder.DropDownItems.Add("新規入力(&N)", Nothing, Sub() P_subShowOrder(frmREG091.MODE.INSERT))
        mnuOrder.DropDownItems.Add("新規参照(&R)", Nothing, Sub() P_subShowOrder(frmREG091.MODE.REF_INSERT))
        mnuOrder.DropDownItems.Add("修正(&U)", Nothing, Sub() P_subShowOrder(frmREG091.MODE.UPDATE))
        mnuOrder.DropDownItems.Add("削除(&D)", Nothing, Sub() P_subShowOrder(frmREG091.MODE.DELETE))
        mnuOrder.DropDownItems.Add("照会(&V)", Nothing, Sub() P_subShowOrder(frmREG091.MODE.REFERENCE))
        mnuOrder.DropDownItems.Add(New ToolStripSeparator)
        ' Screens are opened through P_subShowChild, which keeps one window per form type.
        mnuOrder.DropDownItems.Add("発注一覧表(&L)", Nothing, Sub() P_subShowChild(Of frmRPT091)())
        mnuMain.Items.Add(mnuOrder)
        Dim mnuMaster As New ToolStripMenuItem("マスタ(&M)")
        mnuMaster.DropDownItems.Add("仕入先(&T)", Nothing, Sub() P_subShowChild(Of frmMST004)())
        mnuMaster.DropDownItems.Add("発注品目(&I)", Nothing, Sub() P_subShowChild(Of frmMST041)())
        mnuMaster.DropDownItems.Add("基本情報(&B)", Nothing, Sub() P_subShowChild(Of frmMST011)())
        ' The class list is edited in a modal dialog, not an MDI child, so it has its own handler.
        mnuMaster.DropDownItems.Add("分類(&C)", Nothing, AddressOf mnuClass_Click)
        mnuMain.Items.Add(mnuMaster)
        Dim mnuSystem As New ToolStripMenuItem("システム(&S)")
        mnuSystem.DropDownItems.Add("ISJexインターフェース(&I)", Nothing, Sub() P_subShowChild(Of frmSYS902)())
        mnuMain.Items.Add(mnuSystem)
        txtSearch = New ToolStripTextBox("txtSearch") With {.Size = New Size(160, 22)}
        mnuMain.Items.Add(txtSearch)

        stsMain = New StatusStrip
        ToolStripStatusLabel = New ToolStripStatusLabel
        ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        ' Spring makes the label take the status bar's remaining width.
        ToolStripStatusLabel.Spring = True
        ToolStripStatusLabel.TextAlign = ContentAlignment.MiddleLeft
        stsMain.Items.Add(ToolStripStatusLabel)

        Me.Controls.Add(stsMain)
        Me.Controls.Add(mnuMain)
        ' MainMenuStrip makes this the strip that MDI child menus are merged into.
        Me.MainMenuStrip = mnuMain
    End Sub

    Private Sub frmREG090_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' No sign-in dialog: the administrator is signed in.
            G_fncGetUserInfo(G_ADMIN_USER_CD)
            ' If loading the user fails, the title stays the plain program title and the error is
            ' shown instead.
            Me.Text = My.Application.Info.Title & " - " & G_stcUserInfo.strCompanyNm
            G_fncSetStatusLabel(G_stcUserInfo.strUserNm)
        Catch ex As Exception
            G_fncMsgBox(Me.Text & G_MSG_CD_E0001 & ex.Message, vbCritical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>Shows a screen as a child window, or brings it forward when it is open.</summary>
    Private Sub P_subShowChild(Of T As {Form, New})()
        ' A match by type is activated instead of opening a second window of the same screen.
        For Each frm As Form In Me.MdiChildren
            If TypeOf frm Is T Then
                frm.Activate()
                Return
            End If
        Next
        ' The New constraint is what lets the helper create the form; it is shown modeless inside
        ' the main window.
        Dim frmNew As New T
        frmNew.MdiParent = Me
        frmNew.Show()
    End Sub

    ''' <summary>Opens the order slip in a mode, or switches the open one to it.</summary>
    Private Sub P_subShowOrder(ByVal bytMode As frmREG091.MODE)
        Try
            For Each frm As Form In Me.MdiChildren
                If TypeOf frm Is frmREG091 Then
                    frm.Activate()
                    ' Only the first open order slip is used; the mode change goes through
                    ' F_fncSetMode rather than reopening the form.
                    CType(frm, frmREG091).F_fncSetMode(bytMode)
                    Return
                End If
            Next
            Dim frmNew As New frmREG091
            ' The mode is set before Show, so it is already in place when the form's Load event
            ' runs.
            frmNew.F_Mode = bytMode
            frmNew.MdiParent = Me
            frmNew.Show()
        Catch ex As Exception
            ' Failures while opening are shown as a message and not passed on to the menu.
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    Private Sub mnuClass_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Using disposes the dialog once F_fncShow returns; its result is not used here.
            Using frm As New frmMST015_01
                frm.F_fncShow("CLASS", "分類", CODE_DIGIT.CLASS_CD, 40)
            End Using
        Catch ex As Exception
            G_fncMsgBox("E0001", Me.Text, ex.Message)
        End Try
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Closing the MDI parent closes its child windows first, and a child that cancels its own
        ' closing keeps the main window open.
        Me.Close()
    End Sub
End Class
