' Holds the program's shared constants and enumerations: database file settings, screen modes,
' user-facing message texts, system property keys, numeric limits, tax rounding kinds, code
' lengths and master numbers. Nothing here runs; other code reads these values directly. Several
' message texts are fragments that only read as sentences once a name or count is joined in front
' of them.
Option Strict On
Option Explicit On

''' <summary>
''' As a Module, its members can be used without qualification anywhere in the project.
''' </summary>
Public Module modBaseConstant

    ' ************************************************** データベース **********************************************************
    '
    ' データベースパスワード
    Public Const F_DB_PASSWORD As String = "DB_PASSWORD_PLACEHOLDER"
    ' データベースファイル名
    Public Const F_DB_DATASOURCE As String = "BraleVio.dat"

    ' ************************************************************************************************************************

    ' ************************************************** 画面モード **********************************************************
    '
    ' マスタモード
    Public Enum MASTER_MODE As Byte
        ''' <summary>
        ''' Counting on from 1, UPDATE is 2, DELETE 3, REFERENCE 4 and KILL 5; no member has 0,
        ''' which is the value of an unset MASTER_MODE variable.
        ''' </summary>
        INSERT = 1    ' 新規（追加）モード
        UPDATE        ' 修正モード
        DELETE        ' 削除モード
        REFERENCE     ' 参照モード
        KILL          ' 物理削除
    End Enum

    ' ************************************************************************************************************************


    ' ************************************************** メッセージ **********************************************************
    '
    ' Ｅ：システムエラー情報
    Public Const G_MSG_CD_E0001 As String = "でエラーが発生しました。" & vbCrLf & "内容："
    ' Ｉ：システムインフォメーション情報
    Public Const G_MSG_CD_I0001 As String = "登録しました。"
    Public Const G_MSG_CD_I0002 As String = "該当データが存在しません。"
    Public Const G_MSG_CD_I0003 As String = "修正しました。"
    Public Const G_MSG_CD_I0004 As String = "削除しました。"
    Public Const G_MSG_CD_I0007 As String = "実行しました。"
    ' Ｑ：システム問い合わせ情報
    Public Const G_MSG_CD_Q0001 As String = "登録します。よろしいですか？"
    Public Const G_MSG_CD_Q0002 As String = "修正します。よろしいですか？"
    Public Const G_MSG_CD_Q0003 As String = "削除します。よろしいですか？"
    Public Const G_MSG_CD_Q0007 As String = "保存されていません。よろしいですか？"
    Public Const G_MSG_CD_Q0009 As String = "クリアします。よろしいですか？"
    Public Const G_MSG_CD_Q0011 As String = "単価が変更されています。置き換えますか？"
    Public Const G_MSG_CD_Q1001 As String = "すべてのウィンドウを終了し、再度ログインが必要です。よろしいですか？"
    Public Const G_MSG_CD_Q1002 As String = "現在使用中のデータベースは上書きされ、元に戻すことはできません。よろしいですか？"
    ' Ｗ：システムワーニング情報
    Public Const G_MSG_CD_W0001 As String = "を入力してください。"
    ''' <summary>
    ''' Texts that begin with a particle such as を or が only read correctly after an item name is
    ''' placed in front of them; W0005 is the variant without the particle.
    ''' </summary>
    Public Const G_MSG_CD_W0002 As String = "が誤っています。"
    Public Const G_MSG_CD_W0003 As String = "既に登録されています。"
    Public Const G_MSG_CD_W0004 As String = "を選択してください。"
    Public Const G_MSG_CD_W0005 As String = "入力してください。"
    Public Const G_MSG_CD_W0006 As String = "日付が正しくありません。"
    Public Const G_MSG_CD_W0008 As String = "存在しません。"
    ''' <summary>
    ''' Begins with the counter 件, so a number, such as the 5000 of G_SEARCH_MAX_CNT, must come
    ''' before it.
    ''' </summary>
    Public Const G_MSG_CD_W0009 As String = "件を超えています。再度絞込み条件を追加してください。"
    Public Const G_MSG_CD_W0010 As String = "登録できません。"
    Public Const G_MSG_CD_W0011 As String = "修正できません。"
    Public Const G_MSG_CD_W0012 As String = "削除できません。"
    Public Const G_MSG_CD_W0016 As String = "表示できません。"
    Public Const G_MSG_CD_W0038 As String = "上限を超えています。"
    Public Const G_MSG_CD_W1001 As String = "パスワードを登録してください。"
    Public Const G_MSG_CD_W1002 As String = "ファイルが正しくありません。確認後、再度実行してください。"

    ' ************************************************************************************************************************

    ' *************************************************システムプロパティ******************************************************
    '
    Public Const G_SYSTEM_PROPERTY As String = "SYSTEM_PROPERTY"
    Public Const G_SYSTEM_COLOR As String = "SYSTEM_COLOR"
    Public Const G_SYSTEM_FILE_OUT_PATH As String = "SYSTEM_FILE_OUT_PATH"

    ' *************************************************共通版******************************************************
    '
    ' 試用版・製品版
    Public Enum ISJCAL_TYPE As Byte
        Normal = 1  ' 製品版
        ''' <summary>
        ''' Trial is 0, so an ISJCAL_TYPE variable left at its default counts as the trial edition.
        ''' </summary>
        Trial = 0   ' 試用版
    End Enum

    ''' <summary>
    ''' A key name in the same style as the SYSTEM_ keys above, not a setting value itself.
    ''' </summary>
    Public Const G_ISJCAL_TYPE As String = "ISJCAL_TYPE"

    ''' <summary>
    ''' Three characters long, matching CODE_DIGIT.USER_CD.
    ''' </summary>
    Public Const G_ADMIN_USER_CD As String = "999"       ' 管理者ユーザコード
    Public Const G_DEF_MAX_ROW As Integer = 50        ' マスタ初期表示行数MAX
    ''' <summary>
    ''' Ten digits exceed Integer's maximum of 2147483647, so this constant and G_SUM_MAX need Long;
    ''' G_PRICE_MAX, at nine digits, would also fit an Integer.
    ''' </summary>
    Public Const G_DETAIL_NO_MAX As Long = 9999999999       ' 請求書No最大値
    Public Const G_SUM_MAX As Long = 999999999999    ' 金額最大値
    Public Const G_PRICE_MAX As Long = 999999999       ' 単価最大値
    Public Const G_PKEY_NODATA As String = "*"          ' PK存在しない場合、画面に表示されるデフォルト値
    Public Const G_SEARCH_MAX_CNT As Integer = 5000     ' データベースから取得できる最大件数
    Public Const G_DETAIL_NUMBER_LEN_MAX As Byte = 12     ' 請求書No項目の最大長

    ' 税計算端数区分
    Public Enum TAX_ROUND As Byte
        ''' <summary>
        ''' The values are not consecutive (5, 1, 3), so a stored number such as 2 or 4 matches no
        ''' member; compare against the named values rather than relying on their order.
        ''' </summary>
        ROUND = 5   ' 四捨五入
        CEIL = 1    ' 切り上げ
        FLOOR = 3   ' 切り捨て
    End Enum

    ' コードの桁数
    Public Enum CODE_DIGIT As Integer

        ''' <summary>
        ''' SECTION_CD, CLASS_CD, INDUSTRY_CD and USER_CD all equal 3, so turning 3 back into a
        ''' name, for example with ToString, cannot tell which member was meant; treat these members
        ''' only as numbers.
        ''' </summary>
        SECTION_CD = 3      ' 部課コード
        TRADE_CD = 4        ' 類コード
        CLASS_CD = 3        ' 種コード
        INDUSTRY_CD = 3     ' 業種コード
        COMPANY_CD = 10     ' 商品コード
        MATERIAL_CD = 4     ' 材料区分

        USER_CD = 3

    End Enum

    ' 伝票番号の長さ
    Public Enum NUMBER_DIGIT As Integer

        ''' <summary>
        ''' Numbers of this kind are 7 characters long.
        ''' </summary>
        OUT_ORD_NO = 7      ' 出状番号

    End Enum

    ' マスタ
    Public Enum MASTER_NO As Integer
        ''' <summary>
        ''' The numbers are explicit and not contiguous; a member added after INDUSTRY without its
        ''' own value would silently get 45.
        ''' </summary>
        SECTION = 2    ' 部課マスタ番号
        TRADE = 4      ' 類マスタ番号
        USER = 1       ' 担当者マスタ番号
        COMPANY = 11   ' 承認者マスタ番号
        CODE = 15      ' 郵便帳マスタ番号
        MATERIAL = 41  ' 材料費マスタ番号
        ID_CD = 43
        INDUSTRY = 44
    End Enum
End Module
