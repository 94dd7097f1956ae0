<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmREG091
    Inherits frmBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlRunButton As System.Windows.Forms.Panel
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents grpParent1 As System.Windows.Forms.GroupBox
    Friend WithEvents idaOutOrdDt As TORVAVIK.Win.Controls.DateEx
    Friend WithEvents lblOutOrdDt As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedTradeCd As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents lblTradeNm As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblFormalNm1 As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedFormalNm1 As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents btnTradeCd As System.Windows.Forms.Button
    Friend WithEvents btnStaffCd As System.Windows.Forms.Button
    Friend WithEvents iedStaffCd As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents lblStaffCd As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedIndustryCd As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents lblIndustryNm As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents btnIndustryCd As System.Windows.Forms.Button
    Friend WithEvents iedTradeCharge As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents lblTradeHonorific As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblTradeCharge As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblMemo As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedMemo As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents btnDetailAdd As System.Windows.Forms.Button
    Friend WithEvents btnDetailDel As System.Windows.Forms.Button
    Friend WithEvents lblOutOrdNo As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents iedOutOrdNo As TORVAVIK.Win.Controls.EditEx
    Friend WithEvents lblTradeCd As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblIndustryCd As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents btnFormalNm As System.Windows.Forms.Button
    Friend WithEvents lblClassCd As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents btnDisp As System.Windows.Forms.Button
    Friend WithEvents btnOutOrdNo As System.Windows.Forms.Button
    Friend WithEvents btnAddress As System.Windows.Forms.Button
    Friend WithEvents lblStaffNm As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblSum As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents lblSumTitle As TORVAVIK.Win.Controls.LabelEx
    Friend WithEvents icoTradeHonorific As TORVAVIK.Win.Controls.ComboEx
    Friend WithEvents eshDetail As TORVAVIK.Win.Controls.SheetEx
    Friend WithEvents icoClassCd As TORVAVIK.Win.Controls.ComboEx
    Friend WithEvents btnCustHonorific As System.Windows.Forms.Button
End Class
