''' <summary>スプラッシュ画面</summary>
Public Class frmSYS001
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' A borderless, centred box kept off the taskbar, whose only content is a label filling it
        ' with the application's title.
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(360, 160)
        Me.BackColor = Color.FromArgb(0, 112, 112)
        Me.ShowInTaskbar = False
        Dim lblTitle As New Label
        lblTitle.Dock = DockStyle.Fill
        lblTitle.TextAlign = ContentAlignment.MiddleCenter
        lblTitle.ForeColor = Color.White
        lblTitle.Font = New Font(Me.Font.FontFamily, 20, FontStyle.Bold)
        lblTitle.Text = My.Application.Info.Title
        Me.Controls.Add(lblTitle)
    End Sub
End Class
