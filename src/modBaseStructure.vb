' Declares value-type records for a trade partner, the company itself, a user with screen colours,
' a master-lookup description, an address search result and a slip number. TradeMaster and
' CompanyMaster load themselves from tables BMT004 and BMT011 through the shared G_objDbClient.
' Their constructor calls GetMaster, which picks a key, calls Clear, runs a single-row SELECT and
' copies the columns into the fields. UserInfo.Clear goes beyond resetting: it sets default
' colours, overrides some of them from the SYSTEM_COLOR row of SAT001, and builds a CompanyMaster
' for code "*" to take the company name. MasterInfo, AddressList and NoStructure only hold values
' and reset them in Clear.
Option Explicit On 

Imports TORVAVIK.Common.Utility

''' <summary>
''' Every structure here is a value type, so assigning one to another variable copies all its
''' fields; a GetMaster call on the copy does not refresh the original.
''' </summary>
Public Module modBaseStructure

    '--------------------------------------------------
    '   取引先マスタ
    '--------------------------------------------------
    Public Structure TradeMaster

        '変数定義---------------------------------------------
        Public strTradeCd As String          '取引先コード
        ''' <summary>
        ''' Each field from strTradeCd down to bytDelFlg is filled from the BMT004 column of
        ''' matching name in GetMaster. A default-constructed TradeMaster holds Nothing in its
        ''' strings until Clear or GetMaster runs.
        ''' </summary>
        Public strTradeNM As String          '取引先
        Public strTradeNMKana As String      '取引先十カナ
        Public strFormalNm1 As String        '正式名１
        Public strFormalNm2 As String        '正式名２
        Public strFormalNm3 As String        '正式名３
        Public strTradeCharge As String      '取引先担当者
        Public strZipCd As String            '郵便番号
        Public strAddress1 As String         '住所１
        Public strAddress2 As String         '住所２
        Public strAddress3 As String         '住所3
        Public strTel As String              '電話番号
        Public strFax As String              'ファックス
        ''' <summary>
        ''' The four byte fields and bytDelFlg are read through ToByte, not the string pattern, and
        ''' are 0 after Clear or when no row is found.
        ''' </summary>
        Public bytTaxFlg As Byte             '税
        Public bytTaxUnit As Byte            '端数単位
        Public bytTaxRound As Byte           '端数処理
        Public bytUnsettleFlg As Byte        '未決済計上
        ''' <summary>
        ''' Long in VB.NET is 64-bit, and the value is read through ToLong; it is 0 after Clear.
        ''' </summary>
        Public lngOutOrder As Long           '並び順
        Public strMemo As String             'メモ
        Public bytDelFlg As Byte             '削除フラグ
        '
        '****************************************************************************
        Public Sub Clear()
            '   機能    :   メンバの初期化
            '
            '   戻り    :   none
            '
            '   備考    :

            strTradeCd = ""                                     'コード
            ' Clear sets strings to "" rather than Nothing, so after a lookup that finds no row,
            ' callers read empty strings and zero flags instead of Nothing.
            strTradeNM = ""                                     '取引先
            strTradeNMKana = ""                                 '取引先十カナ
            strFormalNm1 = ""                                   '正式名１
            strFormalNm2 = ""                                   '正式名２
            strFormalNm3 = ""                                   '正式名３
            strTradeCharge = ""                                 '取引先担当者
            strZipCd = ""                                       '郵便番号
            strAddress1 = ""                                    '住所１
            strAddress2 = ""                                    '住所２
            strAddress3 = ""                                    '住所3
            strTel = ""                                         '電話番号
            strFax = ""                                         'ファックス
            bytTaxFlg = 0                                       '税
            bytTaxUnit = 0                                      '端数単位
            bytTaxRound = 0                                     '端数処理
            bytUnsettleFlg = 0                                  '未決済計上
            lngOutOrder = 0                                     '並び順
            strMemo = ""                                        'メモ
            bytDelFlg = 0                                       '削除フラグ

        End Sub
        '
        '****************************************************************************
        Public Sub New(ByRef strInTradeCd As String)
            '   機能    :   データ取得する
            '
            '   戻り    :   none
            '
            '   備考    :

            Try

                'データ取得
                GetMaster(strInTradeCd)

            Catch ex As Exception
                ' The constructor only delegates to GetMaster, so any failure of the query or a
                ' conversion leaves New by this rethrow and no TradeMaster is produced.
                Throw
            End Try
        End Sub
        '
        '****************************************************************************
        Public Sub GetMaster(Optional ByRef strInTradeCd As String = "")
            ' This local shadows the field of the same name; the code must be captured here
            ' because Clear below wipes Me.strTradeCd.
            Dim strTradeCd As String
            Dim readData As System.Data.Common.DbDataReader

            ' In VB a string compared with Nothing treats Nothing as "", so both an omitted
            ' argument and "" fall back to the structure's own code. Clear then runs before the
            ' query, so a code with no matching row leaves every field cleared. If neither the
            ' argument nor Me.strTradeCd holds a code, no query is made and the record stays
            ' empty.
            Try

                'コードの設定
                If strInTradeCd <> Nothing Then
                    '引数が指定されている場合
                    strTradeCd = strInTradeCd
                Else
                    '引数が指定されていない場合
                    strTradeCd = Me.strTradeCd
                End If

                '初期化
                Call Clear()

                'コードが存在する場合
                If strTradeCd <> Nothing Then

                    'データ取得
                    readData = G_objDbClient.ExecuteReader _
                                    (" SELECT * FROM BMT004 WHERE TRADE_CD = " & ToSql(strTradeCd))

                    ' The inner Try only guards reading, so the reader is disposed even when a
                    ' column conversion throws. If ExecuteReader itself throws, readData was never
                    ' assigned and this block is not entered.
                    Try
                        'レコードが取得できた場合
                        If readData.Read() Then

                            '画面に設定
                            Me.strTradeCd = CStr(readData("TRADE_CD") & "")                                     'コード
                            ' Only the first row is read. In VB the & operator treats a DBNull
                            ' column as "", so a NULL column becomes an empty string instead of
                            ' raising on CStr.
                            Me.strTradeNM = CStr(readData("TRADE_NM") & "")                                     '取引先
                            Me.strTradeNMKana = CStr(readData("TRADE_NM_KANA") & "")                            '取引先十カナ
                            Me.strFormalNm1 = CStr(readData("FORMAL_NM1") & "")                                 '正式名１
                            Me.strFormalNm2 = CStr(readData("FORMAL_NM2") & "")                                 '正式名２
                            Me.strFormalNm3 = CStr(readData("FORMAL_NM3") & "")                                 '正式名３
                            Me.strTradeCharge = CStr(readData("TRADE_CHARGE") & "")                             '取引先担当者
                            Me.strZipCd = CStr(readData("ZIP_CD") & "")                                         '郵便番号
                            Me.strAddress1 = CStr(readData("ADDRESS1") & "")                                    '住所１
                            Me.strAddress2 = CStr(readData("ADDRESS2") & "")                                    '住所２
                            Me.strAddress3 = CStr(readData("ADDRESS3") & "")                                    '住所3
                            Me.strTel = CStr(readData("TEL") & "")                                              '電話番号
                            Me.strFax = CStr(readData("FAX") & "")                                              'ファックス
                            ' Numeric columns go through ToByte and ToLong, whose handling of NULL
                            ' is defined by those helpers.
                            Me.bytTaxFlg = ToByte(readData("TAX_FLG"))                                          '税
                            Me.bytTaxUnit = ToByte(readData("TAX_UNIT"))                                        '端数単位
                            Me.bytTaxRound = ToByte(readData("TAX_ROUND"))                                      '端数処理
                            Me.bytUnsettleFlg = ToByte(readData("UNSETTLE_FLG"))                                '未決済計上
                            Me.lngOutOrder = ToLong(readData("OUT_ORDER"))                                      '並び順
                            Me.strMemo = CStr(readData("MEMO") & "")                                            'メモ
                            Me.bytDelFlg = ToByte(readData("DEL_FLG"))                                          '削除フラグ

                        End If
                    Finally
                        'データリーダークローズ
                        If Not readData Is Nothing Then
                            ' Disposing the reader releases it before the next ExecuteReader on
                            ' the shared client.
                            readData.Dispose()
                        End If
                    End Try

                End If

            Catch ex As Exception
                ' A bare Throw rethrows the caught exception with its original stack trace, so
                ' callers see the database or conversion error itself.
                Throw
            End Try
        End Sub
    End Structure
    '
    '****************************************************************************

    '--------------------------------------------------
    '   自社マスタ
    '--------------------------------------------------
    Public Structure CompanyMaster

        '変数定義---------------------------------------------
        Public strCompanyCd As String               '会社コード
        ''' <summary>
        ''' These fields mirror the BMT011 columns of matching name and are loaded by GetMaster
        ''' below.
        ''' </summary>
        Public strCompanyNm As String               '自社名
        Public strPresidentNm As String             '代表者名
        Public strEnterprise As String              '事業内容
        Public strZipCd As String                   '郵便番号
        Public strAddress1 As String                '住所１
        Public strAddress2 As String                '住所２
        Public strAddress3 As String                '住所3
        Public strTel As String                     '電話番号
        Public strFax As String                     'ファックス
        ''' <summary>
        ''' Despite the byt prefix, the field is typed as the TAX_ROUND enum, and GetMaster casts
        ''' the byte from the TAX_ROUND column into it.
        ''' </summary>
        Public bytTaxRound As TAX_ROUND             '端数処理
        Public strSettleM As String                 '決算月
        Public strSettleD As String                 '決算日
        Public strLogoFilePath As String            'ロゴファイルパス
        '
        '****************************************************************************
        Public Sub Clear()
            '   機能    :   メンバの初期化
            '
            '   戻り    :   none
            '
            '   備考    :

            strCompanyCd = ""                                   '会社コード
            strCompanyNm = ""                                   '自社名
            strPresidentNm = ""                                 '代表者名
            strEnterprise = ""                                  '事業内容
            strZipCd = ""                                       '郵便番号
            strAddress1 = ""                                    '住所１
            strAddress2 = ""                                    '住所２
            strAddress3 = ""                                    '住所3
            strTel = ""                                         '電話番号
            strFax = ""                                         'ファックス
            ' Unlike the string fields, this is not reset to zero but to TAX_ROUND.ROUND, so a
            ' company code with no row still yields that rounding mode.
            bytTaxRound = TAX_ROUND.ROUND                       '端数処理
            strSettleM = ""                                     '決算月
            strSettleD = ""                                     '決算日
            strLogoFilePath = ""                                'ロゴファイルパス

        End Sub
        '
        '****************************************************************************
        Public Sub New(ByRef strInCompanyCd As String)
            '   機能    :   データ取得する
            '
            '   戻り    :   none
            '
            '   備考    :

            Try

                'データ取得
                GetMaster(strInCompanyCd)

            Catch ex As Exception
                ' Errors from GetMaster leave New unchanged through this rethrow.
                Throw
            End Try
        End Sub
        '
        '****************************************************************************
        Public Sub GetMaster(Optional ByRef strInCompanyCd As String = "")
            ' The key is held in this local because Clear below empties Me.strCompanyCd.
            Dim strCompanyCd As String
            Dim readData As System.Data.Common.DbDataReader

            ' The key is chosen in three steps: a non-empty argument, else a non-empty
            ' Me.strCompanyCd, else "*". For example, GetMaster() on a fresh structure queries
            ' COMPANY_CD = "*". Because of the "*" fallback, the later non-empty check always
            ' passes and a query is always issued.
            Try

                'コードの設定
                If strInCompanyCd <> Nothing Then
                    '引数が指定されている場合
                    strCompanyCd = CStr(strInCompanyCd)
                ElseIf Me.strCompanyCd <> Nothing Then
                    '自分のコードが設定されている場合
                    strCompanyCd = CStr(Me.strCompanyCd)
                Else
                    '全社共通システムコードを設定
                    strCompanyCd = "*"
                End If

                '初期化
                Call Clear()

                'コードが存在する場合
                If strCompanyCd <> Nothing Then

                    'データ取得
                    readData = G_objDbClient.ExecuteReader( _
                                    " SELECT * FROM BMT011 WHERE COMPANY_CD = " & ToSql(strCompanyCd))

                    ' Disposal sits in Finally so the reader is released even if a column read or
                    ' the TAX_ROUND cast throws.
                    Try
                        'レコードが取得できた場合
                        If readData.Read() Then

                            '画面に設定
                            Me.strCompanyCd = readData("COMPANY_CD").ToString()                                 '会社コード
                            ' Here ToString is used instead of & "". DBNull.ToString returns an
                            ' empty string, so NULL columns still become "".
                            Me.strCompanyNm = readData("COMPANY_NM").ToString()                                 '自社名
                            Me.strPresidentNm = readData("PRESIDENT_NM").ToString()                             '代表者名
                            Me.strEnterprise = readData("ENTERPRISE").ToString()                                '事業内容
                            Me.strZipCd = readData("ZIP_CD").ToString()                                         '郵便番号
                            Me.strAddress1 = readData("ADDRESS1").ToString()                                    '住所１
                            Me.strAddress2 = readData("ADDRESS2").ToString()                                    '住所２
                            Me.strAddress3 = readData("ADDRESS3").ToString()                                    '住所3
                            Me.strTel = readData("TEL").ToString()                                              '電話番号
                            Me.strFax = readData("FAX").ToString()                                              'ファックス
                            ' CType to an enum performs no range check, so whatever byte ToByte
                            ' returns is stored as a TAX_ROUND value.
                            Me.bytTaxRound = CType(ToByte(readData("TAX_ROUND")), TAX_ROUND)                   '端数処理
                            Me.strSettleM = readData("SETTLE_M").ToString()                                     '決算月
                            Me.strSettleD = readData("SETTLE_D").ToString()                                     '決算日
                            Me.strLogoFilePath = readData("LOGO_FILE_PATH").ToString()                          'ロゴファイルパス

                        End If
                    Finally
                        'データリーダークローズ
                        If Not readData Is Nothing Then
                            ' Releases the reader whether or not a row was found.
                            readData.Dispose()
                        End If
                    End Try

                End If

            Catch ex As Exception
                ' Rethrows with the original stack trace, matching TradeMaster.
                Throw
            End Try
        End Sub
    End Structure
    '
    '****************************************************************************

    '--------------------------------------------------
    '   USERマスタ
    '--------------------------------------------------
    Public Structure UserInfo

        '変数定義---------------------------------------------
        Public strUserCd As String                                  'ユーザーコード
        ''' <summary>
        ''' The five string fields identify the user; only strCompanyNm is filled by Clear, from the
        ''' "*" company record.
        ''' </summary>
        Public strUserNm As String                                  'ユーザー名
        Public strSectionCd As String                               '部課コード
        Public strSectionNm As String                               '部課名
        Public strCompanyNm As String                               '会社名
        '
        Public objFuncColor As System.Drawing.Color                 'ファンクションの背景色
        ''' <summary>
        ''' These colours get built-in defaults in Clear, and the first six may then be replaced by
        ''' values stored in SAT001.
        ''' </summary>
        Public objFuncFColor As System.Drawing.Color                'ファンクションの前景色
        Public objGroupColor As System.Drawing.Color                'グループの背景色
        Public objGroupFColor As System.Drawing.Color               'グループの前景色
        Public objReverceColor As System.Drawing.Color              '反転の前景色
        Public objNeedColor As System.Drawing.Color                 '必須項目の色
        '
        Public objSheetNeedColor As System.Drawing.Color            'シート上の必須項目の色
        ''' <summary>
        ''' The sheet colours keep their built-in defaults; apart from objSheetNeedColor, nothing
        ''' read from the database changes them.
        ''' </summary>
        Public objSheetHighlightColor As System.Drawing.Color       'シート上の選択項目の背景色
        Public objSheetDisabledForeColor As System.Drawing.Color    'シート上の入力不可項目の前景色
        Public objSheetDisabledBackColor As System.Drawing.Color    'シート上の入力不可項目の背景色
        Public objSheetLineColor As System.Drawing.Color            'シート上の罫線の色
        Public objSheetDelRowColor As System.Drawing.Color          'シート上の削除行の色
        Public objSheetRowColorPattern0 As System.Drawing.Color     'シート上の交互行色パターン0
        Public objSheetRowColorPattern1 As System.Drawing.Color     'シート上の交互行色パターン1
        '
        Public bytTaxRound As TAX_ROUND                             '端数処理
        ''' <summary>
        ''' Filled in Clear from the system configuration through G_fncGetSystemConfig, with the
        ''' result converted by ToByte into the ISJCAL_TYPE enum.
        ''' </summary>
        Public bytISJcalType As ISJCAL_TYPE                         'ISJcaltype
        '
        '****************************************************************************
        Public Sub Clear()
            '   機能    :   メンバの初期化
            '
            '   戻り    :   none
            '
            '   備考    :

            Try

                '変数の初期化
                strUserCd = ""                                      'ユーザーコード
                ' Clear needs a working G_objDbClient: it reads configuration, SAT001 and BMT011,
                ' so it can throw. Fields assigned before a failure keep their new values.
                strUserNm = ""                                      'ユーザー名
                strSectionCd = ""                                   '部課コード
                strSectionNm = ""                                   '部課名
                strCompanyNm = ""                                   '会社名

                ' Defaults are assigned before the query so they remain when SAT001 has no
                ' SYSTEM_COLOR row. FromArgb with four arguments takes alpha first, and 255 means
                ' fully opaque.
                objFuncColor = System.Drawing.Color.FromArgb(255, 0, 112, 112)             'ファンクションの背景色
                objFuncFColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)           'ファンクションの前景色
                objGroupColor = System.Drawing.Color.FromArgb(255, 137, 204, 187)           'グループの背景色
                objGroupFColor = System.Drawing.Color.FromArgb(255, 0, 0, 0)                'グループの前景色
                objReverceColor = System.Drawing.Color.FromArgb(255, 139, 170, 112)         '反転の前景色
                objNeedColor = System.Drawing.Color.FromArgb(255, 255, 235, 205)            '必須項目の色
                objSheetNeedColor = System.Drawing.Color.FromArgb(255, 255, 235, 205)       'シート上の必須項目の色
                ' The three-argument FromArgb overload sets alpha to 255, so these colours are
                ' opaque as well.
                objSheetHighlightColor = System.Drawing.Color.FromArgb(192, 192, 255)       'シート上の選択項目の背景色
                objSheetDisabledForeColor = System.Drawing.Color.Black                      'シート上の入力不可項目の前景色
                objSheetDisabledBackColor = System.Drawing.Color.FromArgb(240, 240, 240)    'シート上の入力不可項目の背景色
                objSheetLineColor = System.Drawing.Color.LightGray                          'シート上の罫線の色
                objSheetDelRowColor = System.Drawing.Color.FromArgb(224, 224, 224)          'シート上の削除行の色
                objSheetRowColorPattern0 = System.Drawing.Color.White                      'シート上の交互行色パターン0
                objSheetRowColorPattern1 = System.Drawing.Color.FromArgb(192, 255, 255)     'シート上の交互行色パターン1
                '
                bytTaxRound = TAX_ROUND.ROUND                       '端数処理
                ' The configuration key "ISJCAL_TYPE" is looked up with code "*"; the third
                ' argument is passed through to G_fncGetSystemConfig as given.
                bytISJcalType = _
                   ToByte(modBaseFunction.G_fncGetSystemConfig("ISJCAL_TYPE", "*", 1)) 'ISJcaltype

                '背景色・文字色の読み込み
                Dim strSql As New System.Text.StringBuilder
                ' Selects the single SYSTEM_COLOR row for code "*", whose VALUE1 to VALUE6 columns
                ' override the six screen colours.
                strSql.Append(" SELECT * ")
                strSql.Append(" FROM   SAT001 ")
                strSql.Append(" WHERE  KIND_CD = ").Append(ToSql("SYSTEM_COLOR"))
                strSql.Append(" AND    CODE    = ").Append(ToSql("*"))
                ' The reader is opened outside the Try, so if ExecuteReader fails there is nothing
                ' to dispose and the outer Catch rethrows.
                Dim dr As System.Data.Common.DbDataReader = G_objDbClient.ExecuteReader(strSql.ToString)
                Try
                    ' Only the first matching row is used; if none exists, every colour keeps its
                    ' default.
                    If dr.Read() Then
                        ' Each value is turned into a string first, so NULL becomes "" before
                        ' ToLong, then read by FromWin32 as a Win32 colour with red in the low
                        ' byte. For example, 255 gives pure red and 16711680 gives pure blue.
                        objFuncColor = System.Drawing.ColorTranslator.FromWin32(ToLong(dr("VALUE1") & ""))      'ファンクションの背景色
                        objFuncFColor = System.Drawing.ColorTranslator.FromWin32(ToLong(dr("VALUE2") & ""))     'ファンクションの前景色
                        objGroupColor = System.Drawing.ColorTranslator.FromWin32(ToLong(dr("VALUE3") & ""))     'グループの背景色
                        objGroupFColor = System.Drawing.ColorTranslator.FromWin32(ToLong(dr("VALUE4") & ""))    'グループの前景色
                        objReverceColor = System.Drawing.ColorTranslator.FromWin32(ToLong(dr("VALUE5") & ""))   '反転の前景色
                        objNeedColor = System.Drawing.ColorTranslator.FromWin32(ToLong(dr("VALUE6") & ""))      '必須項目の色
                        ' The sheet's required-field colour follows the stored required-field
                        ' colour only when the row exists; otherwise both keep the same default.
                        objSheetNeedColor = objNeedColor                                                        'シート上の必須項目の色
                    End If
                Finally
                    ' Releases the reader before CompanyMaster opens another one on the shared
                    ' client.
                    If Not dr Is Nothing Then dr.Dispose()
                End Try

                '会社名
                Dim objCompanyMast As CompanyMaster = New CompanyMaster("*")
                ' The constructor queries BMT011 for COMPANY_CD "*"; if no row exists,
                ' CompanyMaster's Clear leaves strCompanyNm as "".
                strCompanyNm = objCompanyMast.strCompanyNm

            Catch ex As Exception
                ' Any error from the configuration, colour or company lookups reaches the caller
                ' unchanged.
                Throw
            End Try

        End Sub

    End Structure
    '
    '****************************************************************************
    '--------------------------------------------------
    '   マスター共通項目
    '--------------------------------------------------
    Public Structure MasterInfo
        ''' <summary>
        ''' Holds display labels, table and column names, a base condition and a view setting for a
        ''' master lookup; this module only stores them and resets them in Clear.
        ''' </summary>
        Public strMasterName As String      'マスター名
        Public strCodeNm As String          'コード表示名
        Public strNameNm As String          '名称表示名
        Public strSubCodeNm As String       '副コード表示名
        Public strSubNameNm As String       '副コード名称
        Public strClassCodeNm As String     'ユーザー分類表示名
        Public strClassNameNm As String     'ユーザー分類名称表示名
        Public strTableNm As String         'テーブル名
        Public strSubTableNm As String      '副テーブル名
        Public strCodeColNm As String       'コード列名前
        Public strNameColNm As String       '名称列名前
        Public strSubCodeColNm As String    '副コード列名前
        Public strSubNameColNm As String    '副コード名称列名前
        Public strClassCodeColNm As String  'ユーザー分類列名前
        Public strClassNameColNm As String  'ユーザー分類名称列名前
        ''' <summary>
        ''' This is the one Boolean in the structure, and Clear resets it to True rather than False.
        ''' </summary>
        Public blnDelFlg As Boolean         '削除フラグ列表示フラグ
        Public strDefWhere As String        '基本条件
        Public strView As String            '表示項目
        Public strHiddenCodeNm As String    '隠し項目表示名
        Public strHiddenCodeColNm As String '隠し項目列名前
        '
        '****************************************************************************
        Public Sub Clear()
            '   機能    :   メンバの初期化
            '
            '   戻り    :   none
            '
            '   備考    :

            '変数の初期化
            strMasterName = ""      'マスター名
            ' Every string is reset to "" so callers can concatenate table or column names without
            ' meeting Nothing.
            strCodeNm = ""          'コード表示名
            strNameNm = ""          '名称表示名
            strSubCodeNm = ""       '副コード表示名
            strSubNameNm = ""       '副コード名称
            strClassCodeNm = ""     'ユーザー分類表示名
            strClassNameNm = ""     'ユーザー分類名称表示名
            strTableNm = ""         'テーブル名
            strSubTableNm = ""      '副テーブル名
            strCodeColNm = ""       'コード列名前
            strNameColNm = ""       '名称列名前
            strSubCodeColNm = ""    '副コード列名前
            strSubNameColNm = ""    '副コード名称列名前
            strClassCodeColNm = ""  'ユーザー分類列名前
            strClassNameColNm = ""  'ユーザー分類名称列名前
            ' Clear sets blnDelFlg to True, so a freshly cleared MasterInfo has the delete-flag
            ' column marked for display.
            blnDelFlg = True        '削除フラグ列表示フラグ
            strDefWhere = ""        '基本条件
            strView = ""            '表示項目
            strHiddenCodeNm = ""    '隠し項目表示名
            strHiddenCodeColNm = "" '隠し項目列名前
        End Sub
    End Structure

    '--------------------------------------------------
    '   住所検索時の値
    '--------------------------------------------------
    Public Structure AddressList
        ''' <summary>
        ''' Carries the result of an address search; blnReturn is reset to False by Clear, while the
        ''' remaining fields hold the address values.
        ''' </summary>
        Public blnReturn As Boolean         'リターンフラグ
        Public strZipCd As String           '郵便番号
        Public strAddress1 As String        '住所１
        Public strAddress2 As String        '住所２
        Public strAddress3 As String        '住所3
        Public strTel As String             '電話番号
        Public strFax As String             'ファックス

        '****************************************************************************
        Public Sub Clear()
            '   機能    :   メンバの初期化
            '
            '   戻り    :   none
            '
            '   備考    :

            '変数の初期化
            blnReturn = False
            ' Clear resets blnReturn to False and every address string to "", so a cleared result
            ' carries no address data.
            strZipCd = ""                                       '郵便番号
            strAddress1 = ""                                    '住所１
            strAddress2 = ""                                    '住所２
            strAddress3 = ""                                    '住所3
            strTel = ""                                         '電話番号
            strFax = ""                                         'ファックス

        End Sub
    End Structure

    '--------------------------------------------------
    '   伝票No
    '--------------------------------------------------
    Public Structure NoStructure
        ''' <summary>
        ''' Holds two number strings, three byte lock modes and a Boolean result; Clear resets them
        ''' to "", 0 and False.
        ''' </summary>
        Public strNo1 As String             '伝票No上1桁
        Public strNo2 As String             '伝票No下1桁
        Public bytMode1 As Byte             '1桁ロックモード
        Public bytMode2 As Byte             '2桁ロックモード
        Public bytMode3 As Byte             '3桁ロックモード
        Public blnReturn As Boolean         '戻り値

        '****************************************************************************
        Public Sub Clear()
            '   機能    :   メンバの初期化
            '
            '   戻り    :   none
            '
            '   備考    :

            '変数の初期化
            strNo1 = ""                                         '伝票No上1桁
            strNo2 = ""                                         '伝票No下1桁
            ' The three mode bytes start at 0 after Clear; their meaning is set by the code that
            ' fills them.
            bytMode1 = 0                                        '1桁ロックモード
            bytMode2 = 0                                        '2桁ロックモード
            bytMode3 = 0                                        '3桁ロックモード
            ' After Clear the result flag is False until the code that fills this structure sets
            ' it.
            blnReturn = False                                   '戻り値

        End Sub
    End Structure

End Module
