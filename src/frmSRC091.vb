''' <summary>注文書検索: lists the order slips that are not deleted and returns the number chosen.</summary>
Public Class frmSRC091
    Inherits frmLST000

    ''' <summary>Returns the slip number chosen (strOutOrdNo chosen at first), "" when cancelled.</summary>
    Friend Overloads Function F_fncShow(ByVal strOutOrdNo As String) As String
        Return P_fncShowList("注文書検索", " SELECT OUT_ORD_NO, TRADE_NM, OUT_ORD_DT, STAFF_NM FROM BDT091 WHERE DEL_FLG = 0 ORDER BY OUT_ORD_NO DESC", _
                             {"発注No", "発注先", "発注日", "発注担当"}, {90, 280, 90, 130}, strOutOrdNo).strCode
    End Function
End Class
