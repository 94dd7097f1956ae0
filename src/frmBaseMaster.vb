''' <summary>マスタ画面の基本クラス</summary>
Public Class frmBaseMaster
    Inherits frmBase

    ''' <summary>Grid edits count as changes only while this is True (not while the grid is loaded).</summary>
    Protected P_blnEdit As Boolean
    Protected P_bytMode As MASTER_MODE
    Protected P_blnReturn As Boolean

    ''' <summary>The Excel file and sheet name of the master: the screen's title.</summary>
    Protected Function P_fncGetMasterExcelName() As String
        Return Me.Text
    End Function
End Class
