' Holds the constants and per-form state of a form built on frmBase; the registration fields start
' empty and the constructor only builds the designer controls.
Option Strict On
Option Explicit On

Partial Public Class frmREG091
    Inherits frmBase

#Region "定数"
    ''' <summary>
    ''' The {0} slot is meant for composite formatting, so one value gets inserted into the title.
    ''' </summary>
    Private Const P_TITLE As String = "注文書作成 - {0}"

    '見積書依頼ID
    Private Const P_OTHER_VOTE_ID As Byte = 9

    '郵便番号形式
    Private Const P_ZIP_CD_DEFAULT As String = "___-____"

#End Region

#Region "変数"

    'マスタ情報
    Private P_stcMasterInfo As MasterInfo

    'View用、編集モード判別結果
    Private P_bytMode As Byte = 1
    ''' <summary>
    ''' Declared with upper bound 0, so the array starts with one element, holding 0.
    ''' </summary>
    Private P_intDelDetailNo(0) As Integer
    Private P_blnDetailDelFlg As Boolean = False      '明細削除ボタン押下フラグ

    '登録用変数
    Private P_bytRegStatus As Byte = 0
    ''' <summary>
    ''' Starts from the Byte constant P_OTHER_VOTE_ID, which is widened to Integer.
    ''' </summary>
    Private P_intVoteId As Integer = P_OTHER_VOTE_ID
    Private P_strFormalNm2 As String = ""
    Private P_strFormalNm3 As String = ""
    Private P_strZipCd As String = ""
    Private P_strAddress1 As String = ""
    Private P_strAddress2 As String = ""
    Private P_strAddress3 As String = ""
    Private P_strTel As String = ""
    Private P_strFax As String = ""

#End Region

#Region "初期処理"

    Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

End Class
