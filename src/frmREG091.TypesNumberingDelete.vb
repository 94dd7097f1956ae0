' Part of frmREG091 that defines the list-column layout, the processing modes and a per-row detail
' structure, and holds two database routines: one issues the next external order number from the
' SAT002 numbering master, the other deletes the order selected in iedOutOrdNo. Numbering reads
' system settings for the year prefix and digit count, makes sure a per-year SAT002 row exists,
' reads and advances its counter, then writes it back before formatting the result. Deletion
' removes BDT092 rows before the BDT091 row, both keyed on the same order number. Both routines
' rethrow any exception unchanged, so callers must handle database errors themselves.
Option Strict Off
Option Explicit On

Imports TORVAVIK.Common
Imports TORVAVIK.Common.Attribute
Imports TORVAVIK.Common.Utility
Imports TORVAVIK.Win.Enum
Imports TORVAVIK.Win.Controls
Imports TORVAVIK.Win.Form

Imports System.Data.Common

Imports System.Text

Partial Public Class frmREG091
    Inherits frmBase

#Region " 列挙体 "

    ''' <summary>
    ''' 一覧列番号
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum LIST_COL_NO As Byte

        ''' <summary>
        ''' Several members share a value (DELIVERY_DT, QUANTITY and DETAIL_ROW_CNT are all 3;
        ''' MATERIAL_CD, CATALOG and DETAIL_MEMO are all 0), so these work as offsets within groups,
        ''' and turning a number back into a member name is ambiguous.
        ''' </summary>
        DETAIL_ROW_CNT = 3

        ''' <summary>
        ''' First group of column offsets, 0 through 6.
        ''' </summary>
        MATERIAL_CD = 0
        MATERIAL_NM = 1
        DELIVERY_PLACE = 2
        DELIVERY_DT = 3
        DELIVERY_MEMO = 4
        CON_SECTION_NM = 5
        CON_SECTION_NM2 = 6

        ''' <summary>
        ''' Second group reuses offsets 0 through 6 with different names.
        ''' </summary>
        CATALOG = 0
        CATALOG2 = 1
        CATALOG3 = 2
        QUANTITY = 3
        UNIT = 4
        UNIT_PRICE = 5
        PRICE = 6

        ''' <summary>
        ''' DETAIL_MEMO restarts at 0, while CLASS_CD through RECEIVE_NM continue from 7 up to 15.
        ''' </summary>
        DETAIL_MEMO = 0
        CLASS_CD = 7
        CON_SECTION_CD = 8
        OUT_DETAIL_NO = 9
        ADDRESS_ID = 10
        ADDRESS_CD = 11
        RECEIVE_DT = 12
        RECEIVE_KIND_ID = 13
        RECEIVE_CD = 14
        RECEIVE_NM = 15

        ''' <summary>
        ''' DISP_END_COL is 6, the last offset used by the groups above; END_COL is 15, the highest
        ''' column, which is RECEIVE_NM.
        ''' </summary>
        DISP_END_COL = 6
        END_COL = 15

    End Enum

    ''' <summary>
    ''' 処理モード
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum MODE As Integer

        ''' <summary>登録</summary>
        ''' <remarks></remarks>
        [INSERT] = 1

        ''' <summary>参照複写</summary>
        ''' <remarks></remarks>
        REF_INSERT = 2

        ''' <summary>更新</summary>
        ''' <remarks></remarks>
        [UPDATE] = 3

        ''' <summary>削除</summary>
        ''' <remarks></remarks>
        DELETE = 4

        ''' <summary>照会</summary>
        ''' <remarks></remarks>
        [REFERENCE] = 5

    End Enum

#End Region

#Region " 構造体 "

    ''' <summary>
    ''' 構造体定義
    ''' </summary>
    ''' <remarks></remarks>
    Friend Structure OutOrdDetail

        Friend blnReturn As Boolean                              '# 戻り値取得用

        ''' <summary>
        ''' Clear does not reset this field, so it keeps its value across a Clear call.
        ''' </summary>
        Friend lngSheetMaxRow As Long                            '# シート行数取得用

        Friend strInspectVoteCd As String                        '# 検収情報

        Friend strTradeCd As String                              '# 外部内部区分

        Friend lngOutDetailNo As Long                            '# 注文詳細番号

        Friend strMaterialCd As String                           '# 材料コード

        Friend strMaterialNm As String                           '# 材料名

        Friend strClassCd As String                              '# 品目/分類名（コード）

        Friend strCatalog As String                              '# カタログ

        Friend strDetailMemo As String                           '# 摘要

        Friend intQuantity As Integer                            '# 数量

        Friend strUnit As String                                 '# 単位

        Friend dblUnitPrice As Double                            '# 単価

        Friend lngPrice As Long                                  '# 金額

        Friend strDeliveryDt As String                           '# 納期

        Friend strDeliveryMemo As String                         '# 納期備考

        Friend strDeliveryPlace As String                        '# 納品場所名称

        Friend intAddressId As Integer                           '# 納品場所ID

        Friend strAddressCd As String                            '# 住所コード

        Friend strReceiveDt As String                            '# 受領日

        Friend intReceiveKindId As Integer                       '# 受領先種別ID

        Friend strReceiveCd As String                            '# 受領先コード

        Friend strReceiveNm As String                            '# 受領先名

        Friend strConSectionCd As String                         '# 管理部所コード

        Friend strConSectionNm As String                         '# 管理部所名称

        ''' <summary>
        ''' クリア
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Clear()

            ' Strings are reset to empty strings rather than Nothing, and numbers to 0.
            Me.blnReturn = False                                 '# 戻り値取得用
            Me.strInspectVoteCd = ""                             '# 検収情報
            Me.strTradeCd = ""                                   '# 外部内部区分
            Me.lngOutDetailNo = 0                                '# 注文詳細番号
            Me.strMaterialCd = ""                                '# 材料コード
            Me.strMaterialNm = ""                                '# 材料名
            Me.strClassCd = ""                                   '# 品目/分類名（コード）
            Me.strCatalog = ""                                   '# カタログ
            Me.strDetailMemo = ""                                '# 摘要
            Me.intQuantity = 0                                   '# 数量
            Me.strUnit = ""                                      '# 単位
            Me.dblUnitPrice = 0                                  '# 単価
            Me.lngPrice = 0                                      '# 金額
            Me.strDeliveryDt = ""                                '# 納期
            Me.strDeliveryMemo = ""                              '# 納期備考
            Me.strDeliveryPlace = ""                             '# 納品場所名称
            Me.intAddressId = 0                                  '# 納品場所ID
            Me.strAddressCd = ""                                 '# 住所コード
            Me.strReceiveDt = ""                                 '# 受領日
            Me.intReceiveKindId = 0                              '# 受領先種別ID
            Me.strReceiveCd = ""                                 '# 受領先コード
            Me.strReceiveNm = ""                                 '# 受領先名
            Me.strConSectionCd = ""                              '# 管理部所コード
            Me.strConSectionNm = ""                              '# 管理部所名称

        End Sub

    End Structure

#End Region

#Region " メソッド "

#Region " 独自関数 "

    ''' <summary>
    ''' 外部発注書番号採番
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function P_fncGetOutOrdNo() As String

        ' Only returned after the whole numbering sequence succeeds, because every exception is
        ' rethrown.
        Dim strOutOrdNo As String = ""
        Try

            Dim intCnt As Integer               '# カウント取得用
            Dim intNumberDigit As Integer       '# 番号桁数

            '採番年の設定取得
            '--------------------------------------------------------------------------------
            intCnt = UtilNumber.ToInt(G_fncGetSystemConfig("SAT002.CRNT_NO", "*", 1))

            '-- 番号桁数取得 --
            intNumberDigit = UtilNumber.ToInt(G_fncGetSystemConfig("NUMBER_DIGIT", "BDT091", 1))

            '採番年の文字列
            Dim strSetYear As String

            ' A setting of 0 uses the two-digit calendar year of the database date; any other
            ' value takes the settle year, formats it with four digits and keeps characters 2 and
            ' 3, so a year ending in 31 gives "31".
            If intCnt = 0 Then
                '処理年の西暦下２桁文字列
                strSetYear = G_objDbClient.Sysdate().ToString("yy")
            Else
                '清算年の下２桁
                strSetYear = G_fncGetSettleYear(G_objDbClient.Sysdate(), 0).ToString("0000").Substring(2, 2)
            End If

            '採番用マスタのサブコード文字列
            Dim strSubCd As String = strSetYear & "000"

            Dim strSql As StringBuilder
            Dim da As DbDataReader

            '採番マスタの連番確認
            strSql = New StringBuilder
            ' Counts SAT002 rows for this year's key: CODE 'BDT091' and SUB_CD set to the year
            ' plus "000", for example "31000". This reuses intCnt, overwriting the setting read
            ' earlier.
            strSql.Append(" SELECT  COUNT(CODE) AS CNT ")
            strSql.Append(" FROM	SAT002 ")
            strSql.Append(" WHERE	CODE   = 'BDT091' ")
            strSql.Append(" AND		SUB_CD = " & UtilString.ToSql(strSubCd))

            da = G_objDbClient.ExecuteReader(strSql.ToString)
            '取得レコードの確認
            Try
                If da.Read Then
                    intCnt = UtilNumber.ToInt(da.Item("CNT"))
                End If
            Finally
                If da IsNot Nothing Then
                    da.Dispose()
                End If
            End Try

            ' No row for this year yet, so one is created whose range covers only numbers that
            ' start with the year prefix.
            If intCnt = 0 Then
                '採番情報がない場合はデフォルトの値を登録する

                strSql = New StringBuilder
                strSql.Append(" INSERT INTO	SAT002 ")
                strSql.Append(" ( ")
                strSql.Append("     [CODE] ")
                strSql.Append("    ,[SUB_CD] ")
                strSql.Append("    ,[CRNT_NO] ")
                strSql.Append("    ,[START_NO] ")
                strSql.Append("    ,[END_NO] ")
                strSql.Append(" ) ")

                strSql.Append(" VALUES ")
                strSql.Append(" ( ")
                strSql.Append("     'BDT091' ")
                strSql.Append("    ," & UtilString.ToSql(strSubCd))
                '連番範囲は年ごとに一巡する
                strSql.Append("    ," & UtilNumber.ToLong(strSetYear & "0".PadLeft(intNumberDigit - 2, "0"c)).ToString)
                strSql.Append("    ," & UtilNumber.ToLong(strSetYear & "1".PadLeft(intNumberDigit - 2, "0"c)).ToString)
                strSql.Append("    ," & UtilNumber.ToLong(strSetYear & "9".PadLeft(intNumberDigit - 2, "9"c)).ToString)
                strSql.Append(" ) ")

                G_objDbClient.ExecuteNonQuery(strSql.ToString())

            End If

            '採番値
            Dim intNo As Long = 0

            '採番マスタの連番取得
            strSql = New StringBuilder
            strSql.Append(" SELECT  CRNT_NO ")
            strSql.Append("        ,START_NO ")
            strSql.Append("        ,END_NO ")
            strSql.Append(" FROM    SAT002 ")
            strSql.Append(" WHERE	CODE   = 'BDT091' ")
            strSql.Append(" AND		SUB_CD = " & UtilString.ToSql(strSubCd))

            da = G_objDbClient.ExecuteReader(strSql.ToString)

            Try
                ' If no row is read, intNo stays 0, and that 0 is written back and formatted.
                If da.Read Then
                    '連番が最終値に達した場合は開始値に戻す
                    If UtilNumber.ToLong(da.Item("CRNT_NO")) >= UtilNumber.ToLong(da.Item("END_NO")) Then
                        intNo = UtilNumber.ToLong(da.Item("START_NO"))
                    Else
                        intNo = UtilNumber.ToLong(da.Item("CRNT_NO")) + 1
                    End If
                End If

            Finally
                If da IsNot Nothing Then
                    da.Dispose()
                End If
            End Try

            '採番用マスタテーブルの連番を最新化
            strSql = New StringBuilder

            ' Stores the issued number as CRNT_NO, so the next call continues from it.
            strSql.Append(" UPDATE  SAT002 ")
            strSql.Append("	SET		[CRNT_NO] = " & intNo)
            strSql.Append(" WHERE	[CODE]    = 'BDT091' ")
            strSql.Append(" AND		[SUB_CD]  = " & UtilString.ToSql(strSubCd))

            ' The result is then formatted with a pattern of intNumberDigit zeros, so with 6
            ' digits 310001 stays as is and a wrapped 0 becomes "000000".
            G_objDbClient.ExecuteNonQuery(strSql.ToString)

            '戻値
            strOutOrdNo = intNo.ToString("0".PadLeft(intNumberDigit, "0"c))

        Catch ex As Exception
            ' Rethrows with the original stack trace; nothing here undoes an INSERT or UPDATE that
            ' already ran.
            Throw
        End Try

        Return strOutOrdNo

    End Function

    ''' <summary>
    ''' 選択中の外部発注書をデータベースから削除
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function P_fncDeleteSql() As Boolean

        Try

            ' Stays False until both deletes succeed; because failures are rethrown, a normal
            ' return is always True.
            P_fncDeleteSql = False

            Dim strSql As StringBuilder

            '-- 外部発注書詳細テーブル --
            strSql = New StringBuilder
            ' Detail rows are deleted first, so no BDT092 rows for this order number remain once
            ' its BDT091 row is removed; both statements embed iedOutOrdNo through its ToSql
            ' conversion.
            strSql.Append(" DELETE FROM BDT092 ")
            strSql.Append(" WHERE  OUT_ORD_NO = " & iedOutOrdNo.ToSql())
            G_objDbClient.ExecuteNonQuery(strSql.ToString)

            '-- 外部発注書テーブル --
            strSql = New StringBuilder
            strSql.Append(" DELETE FROM BDT091 ")
            strSql.Append(" WHERE  OUT_ORD_NO = " & iedOutOrdNo.ToSql())
            G_objDbClient.ExecuteNonQuery(strSql.ToString)

            ' Reached only after both DELETE statements have run without an exception.
            P_fncDeleteSql = True

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

End Class
