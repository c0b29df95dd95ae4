' Holds program-wide settings, constants, shared business objects and a few database helpers.
' fncStartMain runs first: it starts the common DB object and copies its XML settings into the Ini
' globals. fncInitDB runs next. It opens the database and hands the one connection and common DB
' object to every shared object. It then reads the system parameter record and a series of
' other-name master values into globals, and passes the sort settings to the master lookup form.
' GetMaxCD, GetSyohnInBumon, GetTaxKubn and dbWrite then run queries over that shared connection,
' logging the SQL on failure instead of throwing.
Option Explicit On

Imports System.Data.OracleClient
Imports MT0520_K.modMessage

Module modH0520MT

    ''' <summary>
    ''' Company, store, terminal and staff codes are filled from the XML settings by fncStartMain.
    ''' fncInitDB and every query helper below use gintIni会社 to limit lookups to one company.
    ''' </summary>
    Public gintIni会社 As Integer                   '会社CD
    Public gintIni店舗 As Integer                   '店舗CD
    Public gstrIni名称 As String                    '店舗名称
    Public gintIni端末 As Integer                   '端末CD
    Public gstrIni端末名称 As String                '端末名称
    Public glngIni担当者 As Long                    '担当者CD
    Public gintIni複数起動 As Integer
    Public gstrIniオラクル As String

    ''' <summary>
    ''' The read and write CSV paths and their last-used counterparts are copied from the settings
    ''' unchanged; nothing in this module reads them back.
    ''' </summary>
    Public gstrIniCSV_READ_PATH As String           'インストールパス
    Public gstrIniCSV_READ_PATHLast As String       'インストール    
    Public gintIniCSV_READ_Last As Integer

    Public gstrIniCSV_WRITE_PATH As String          'インストールパス
    Public gstrIniCSV_WRITE_PATHLast As String      'インストール
    Public gintIniCSV_WRITE_Last As Integer

    Public gstrIniEXCEL_PATH As String       'インストールパス    

    Public gstrIniPDF_PATH As String       'インストールパス        
    Public gstrIniLOG_PATH As String       'インストールパス
    ''' <summary>
    ''' Holds text rather than a Boolean; fncStartMain copies it from the settings as it is.
    ''' </summary>
    Public gstrIniLOG As String             'ログを出力するならtrue

    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer

    Public gintIniメンテMode As Integer

    Public gblnIni実行chk As Boolean

    Public gintIniSuperPassWord As Integer

    Public gintIniPrintNo As Integer '印刷仕様区分
    Public gintIni検索 As Integer '検索区分

    Public gintIni処理店舗 As Integer
    Public gintIni週開始曜日 As Integer
    Public gstrIniプリンター As String = ""
    Public gintIni合計検証 As Integer
    Public gintIni複数実行 As Integer
    Public gintIni履歴実行 As Integer
    Public gintIniMATE As Integer ' 2014/01/31 Iniより移動
    Public gintIni発仕分配 As Integer ' 2014/02/27 クラウド設定 合計検証の下 
    Public gintIni伝票変更Pass As Integer ' 2014/11/19 合計検証の下    
    Public gintIni伝票削除Pass As Integer ' 2014/11/19 合計検証の下
    Public gintIni下代表示 As Integer ' 2014/11/19 合計検証の下

    Public gstrAPL_PATH As String

    ''' <summary>
    ''' This is an upper bound, not a count: gudt項目Data is declared with it, so it has six elements,
    ''' indexes 0 to 5.
    ''' </summary>
    Public Const C_MAX_項目 As Integer = 5          'グループ数上限
    Public Const C_SIZE_INIT As Integer = 20        '初期

    Public Const C_MAX_Fkey As Integer = 24         ' 2014/01/31

    ''' <summary>
    ''' Server date and time captured by fncInitDB right after it refreshes sysdate.
    ''' </summary>
    Public gintSTART_Date As Integer ' 2013/10/01
    Public gintSTART_Time As Integer ' 2013/10/01

    Public Const C_本部店舗 As Integer = 99999

    ''' <summary>
    ''' The directory constants begin with a backslash, so appending one to a folder path with no
    ''' trailing separator gives a subfolder path.
    ''' </summary>
    Public Const C_DIR_HANDY = "\Handy"
    Public Const C_DIR_BACK = "\Data_Bak"

    Public Const C_FILE_BAIHEN = "HtBaihen.dat"

    '2012/02/09 データ項目数変更対応    REDMINE3868
    Public gudtMeisai() As clsBAIHN.mclsBAIHN.Data_M 'Data_M     'データ部配列
    Public gudtEtc() As EtcInfo

    Public gintReadMax As Integer

    ''' <summary>
    ''' Rounding mode taken by fncInitDB from mintHASU of the system parameter record.
    ''' </summary>
    Public gint端数処理 As Integer
    Public gdec税率 As Decimal
    ''' <summary>
    ''' Set by fncInitDB from other-name sub code 40. Zero makes product lookups use the given
    ''' store; any other value makes them use the rows stored under TENPO 0.
    ''' </summary>
    Public gintSyohnTenpoLock As Integer
    ''' <summary>
    ''' True only when sub code 60 returns a VALUE1 above zero; it stays False when that lookup
    ''' fails.
    ''' </summary>
    Public gbln定価_税抜 As Boolean
    Public gblnCancel As Boolean = False

    ''' <summary>
    ''' Values run from 新規 = 0 to Free = 3; genmMode below starts at Free.
    ''' </summary>
    Public Enum 処理Mode
        新規
        変更
        削除
        Free
    End Enum

    ''' <summary>
    ''' Numbered 0 to 9 in declared order.
    ''' </summary>
    Public Enum HtFldNum
        区分
        店番
        号機
        汎用
        商品
        数量
        日付
        時刻
        担当
        仕入
    End Enum

    ''' <summary>
    ''' Starts at 2, so 予約番号 = 3, 特売名称 = 4 and 適用日付 = 5.
    ''' </summary>
    Public Enum KeyCtrl
        店舗 = 2
        予約番号
        特売名称
        適用日付
    End Enum

    ''' <summary>
    ''' Sixteen columns, numbered 0 to 15. Each value is also the index of its header text in
    ''' gstrFieldNM; for example, gstrFieldNM(CSV.JAN) is the product code header.
    ''' </summary>
    Public Enum CSV As Integer 'データファイルカラム順定義
        TENPO = 0       '店舗
        CD              '予約コード
        S_DATE          '適用日付
        JAN             '商品コード
        JAN_NM          '商品名
        BUMON           '部門CD
        BUMON_NM        '部門名
        TAXNO           '税込売単価税コード
        NEW_UKINS       '税込売単価
        NEW_UKIN        '税抜売単価
        TAXNO2          '税込売単価２税コード
        NEW_UKINS_K2    '税込売単価２
        NEW_UKIN_K2     '税抜売単価２
        TAXNO_D         '税込原単価税コード
        NEW_DKINS       '税込原単価
        NEW_DKIN        '税抜原単価
    End Enum

    ''' <summary>
    ''' Keep the same order and length as the CSV enum: adding a column to one without the other
    ''' shifts every later header.
    ''' </summary>
    Public gstrFieldNM() As String = { _
            "店舗番号", "予約ｺｰﾄﾞ", "適用日付", "商品ｺｰﾄﾞ", "商品名", "部門ｺｰﾄﾞ", "部門名", _
            "税ｺｰﾄﾞ１", "税込売単価", "税抜売単価", _
            "税ｺｰﾄﾞ２", "税込売単価２", "税抜売単価２", _
            "税ｺｰﾄﾞ原価", "税込原単価", "税抜原単価"}

    Public gintMAX伝票行 As Integer = 1000

    ''' <summary>
    ''' Filled by GetSyohnInBumon, which only appends. Callers must clear it before a fresh search,
    ''' or codes from earlier searches remain.
    ''' </summary>
    Public glstJan As New List(Of Long)

    ''' <summary>
    ''' Pairs a product code with a reason text; nothing in this module adds to it.
    ''' </summary>
    Public glstSameJan As New List(Of ErrJan)
    Structure ErrJan
        Dim Cause As String
        Dim Jan As Long
    End Structure
    ''' <summary>
    ''' Extra product data per row: name, department, tax code, and the cost, selling and list
    ''' prices with and without tax.
    ''' </summary>
    Structure EtcInfo
        Dim strJAN_NM As String
        Dim intBumon As Integer
        Dim intTax As Integer
        Dim decDKIN_SYOHN As Decimal
        Dim decUKIN_SYOHN As Decimal
        Dim decDKINS_SYOHN As Decimal
        Dim decUKINS_SYOHN As Decimal
        Dim decTEIKA_SYOHN As Decimal
        Dim decUKINS_K2_SYOHN As Decimal
    End Structure

    ' 2014/06/13 消費税入力対応 Start -------------------------------------------------------------
    Public gblnErrTax As Boolean = False
    ''' <summary>
    ''' Set by fncInitDB from sub code 65; it stays 0 when that lookup fails.
    ''' </summary>
    Public gint値引端数処理 As Integer = 0
    ' 2014/06/13 消費税入力対応 End ---------------------------------------------------------------

    Public gstrTaxName As String = ""
    ''' <summary>
    ''' Each DispSort value is reset to 0 by fncInitDB, loaded from sub codes 101 to 114, and then
    ''' copied to gFrmMs_Get.
    ''' </summary>
    Public gintTaxType As Integer = 0
    Public gintDispSort_03 As Integer = 0
    Public gintDispSort_07 As Integer = 0
    Public gintDispSort_06 As Integer = 0
    Public gintDispSort_05 As Integer = 0
    Public gintDispSort_08 As Integer = 0
    Public gintDispSort_09 As Integer = 0
    Public gintDispSort_14 As Integer = 0
    Public gintDispSort_22 As Integer = 0
    Public gintDispSort_23 As Integer = 0
    Public gintDispSort_1308 As Integer = 0
    Public gintDispSort_1306 As Integer = 0
    Public gintDispSort_1303 As Integer = 0
    Public gintDispSort_10 As Integer = 0
    Public gintDispSort_04 As Integer = 0

    '-- +++++ --------------------------------------------------------------- START

    '共通クラス
    Public gobjCommDB As New clsCommDB.mclsCommDB
    ''' <summary>
    ''' These shared objects are created with the module but have no connection until fncInitDB
    ''' assigns the common one, so queries through them need fncInitDB to have run.
    ''' </summary>
    Public gobjTanto As New clsTANTO.mclsTANTO
    Public gobjTenpo As New clsTENPO.mclsTENPO
    Public gobjSYOHN As New clsSYOHN.mclsSYOHN
    Public gobjBumon As New clsBUMON.mclsBUMON
    Public gobjTaxmf As New clsTAXMF.mclsTAXMF
    Public gobjSystem As New clsSYSTM.mclsSYSTM
    Public gobjBaiNM As New clsBAINM.mclsBAINM
    Public gobjBAIHN As New clsBAIHN.mclsBAIHN


    '-- +++++ --------------------------------------------------------------- END
    Public gFrmMs_Get As New frmMASTER_GET.mfrmMASTER_GET

    Public gobjPassWord As New cls共通.mFrmPassWord
    Public gobj共通TAX As New cls共通.mclsTAX
    Public gobj共通JAN As New cls共通.mClsＪＡＮ管理
    Public gobj共通4Out5In As New cls共通.mcls4Out5in

    ''' <summary>
    ''' Mode captions; Free mode shows an empty caption.
    ''' </summary>
    Public gstrフリー処理 As String = ""
    Public gstr新規処理 As String = "[ 新規処理 ]"
    Public gstr変更処理 As String = "[ 訂正処理 ]"
    Public gstr削除処理 As String = "[ 削除処理 ]"
    Public gstr印字処理 As String = "[ 印字処理 ]"

    Public gcolF取込HT As System.Drawing.Color = Color.Black
    Public gcolF新規 As System.Drawing.Color = Color.Blue
    Public gcolF商品選択 As System.Drawing.Color = Color.FromArgb(255, 130, 0)
    Public gcolF削除 As System.Drawing.Color = Color.FromArgb(255, 0, 130)
    Public gcolF印字 As System.Drawing.Color = Color.FromArgb(0, 130, 255)

    Public gcolBフリー As System.Drawing.Color = Color.FromArgb(235, 235, 235) '235,235,235
    Public gcolB新規 As System.Drawing.Color = Color.LightCyan
    Public gcolB変更 As System.Drawing.Color = Color.FromArgb(255, 255, 190)
    Public gcolB削除 As System.Drawing.Color = Color.FromArgb(255, 190, 255)
    Public gcolB印字 As System.Drawing.Color = Color.FromArgb(190, 255, 255)

    ''' <summary>
    ''' Declared with upper bound C_MAX_項目, so indexes 0 to 5 are valid.
    ''' </summary>
    Public gudt項目Data(C_MAX_項目) As 項目
    Public Structure 項目

        Dim strName As String
        Dim intLevel As Integer
        Dim intInit As Integer
        Dim intIndex As Integer
        Dim intTabStop As Integer
        Dim intFocus As Integer
        Dim strNewSet As String

        Dim strMemo1 As String
        Dim strMemo2 As String

    End Structure

    Public genmMode As 処理Mode = 処理Mode.Free
    Public gblnFlgGuidMsg残す As Boolean = False

#Region "初期処理"

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function fncStartMain() As Boolean

        'ユーザー情報 取得★★★
        Dim strMSG As String = ""

        ' The startup folder is stored and handed to the common DB object before pfc共通開始 runs, so
        ' the path is already set when that call executes.
        gstrAPL_PATH = Application.StartupPath
        gobjCommDB.mstrPATH = gstrAPL_PATH

        ' On failure a message saying the program will close is shown, and False is returned with
        ' every Ini global left at its previous value.
        If gobjCommDB.pfc共通開始(Nothing) = False Then

            strMSG = "プログラム開始できませんでした。強制終了いたします。"
            Call MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False  'ユーザー情報 取得失敗

        End If

        'システムXML INIファイル読み込み
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
        gintIni複数起動 = gobjCommDB.Xml初期設定.Xml複数起動
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル

        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last

        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG

        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level

        gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode

        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック
        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord

        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索


        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
        gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni合計検証 = gobjCommDB.Xml初期設定.Xml合計検証
        gintIni複数実行 = gobjCommDB.Xml初期設定.Xml複数実行
        gintIni履歴実行 = gobjCommDB.Xml初期設定.Xml履歴実行
        gintIniMATE = gobjCommDB.Xml初期設定.XmlMATE
        gintIni発仕分配 = gobjCommDB.Xml初期設定.Xml発仕分配     ' 2014/02/27 クラウド設定 合計検証の下
        gintIni伝票変更Pass = gobjCommDB.Xml初期設定.Xml伝票変更Pass
        gintIni伝票削除Pass = gobjCommDB.Xml初期設定.Xml伝票削除Pass
        gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示

        Return True  'ユーザー情報 取得成功

    End Function

    ''' <summary>
    ''' 2007/7/4 ADD START
    ''' DBを開き、各クラスにコネクションを設定
    ''' </summary>
    ''' <returns>エラーメッセージ</returns>
    ''' <remarks>メイン処理スタート前に実行する</remarks>
    Public Function fncInitDB() As String

        ' Returns an empty string on success and a message on failure, so callers test for a
        ' non-empty result rather than a Boolean.
        If gobjCommDB.pfcDBOpen = False Then

            Return "データベースに接続できませんでした。強制終了いたします。"

        Else

            'グローバルなコネクションを各クラスに設定
            gobjTanto.mcnnMate = gobjCommDB.mcnnMate
            gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
            gobjSYOHN.mcnnMate = gobjCommDB.mcnnMate
            gobjBumon.mcnnMate = gobjCommDB.mcnnMate
            gobjTaxmf.mcnnMate = gobjCommDB.mcnnMate
            gobjSystem.mcnnMate = gobjCommDB.mcnnMate
            gobjBaiNM.mcnnMate = gobjCommDB.mcnnMate
            gobjBaiNM.IsBAINM_K = True
            gobjBAIHN.mcnnMate = gobjCommDB.mcnnMate
            gobjBAIHN.IsBAIHN_K = True
            gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate

            'グローバルなコモンDBを各クラスに設定
            gobjTanto.mobjcommDB = gobjCommDB
            gobjTenpo.mobjcommDB = gobjCommDB
            gobjSYOHN.mobjcommDB = gobjCommDB
            gobjBumon.mobjcommDB = gobjCommDB
            gobjTaxmf.mobjcommDB = gobjCommDB
            gobjSystem.mobjcommDB = gobjCommDB
            gobjBaiNM.mobjcommDB = gobjCommDB
            gobjBAIHN.mobjcommDB = gobjCommDB
            gFrmMs_Get.mobjCmn = gobjCommDB

            ' Leaves each array with a single element at index 0 and drops any earlier contents.
            ReDim gobjSYOHN.mudtSYOHN(0)
            ReDim gobjBumon.mudtBUMON(0)

            'メイン 起動時刻
            gobjCommDB.pfcGetSysdate() 'sysdate 再取得
            gintSTART_Date = gobjCommDB.mintSYSDATE                                     ' 2013/10/01
            gintSTART_Time = gobjCommDB.mintSYSDATE_Time                                ' 2013/10/01

            'システムパラメータ情報 取得★★★
            Dim objSyst As clsSYSTM.mclsSYSTM = gobjSystem
            ' The record is cleared and only the company key is set before the get. A failed get
            ' ends initialisation with a message after the connection has already been handed out
            ' above.
            objSyst.subシステム_Clear_All()
            objSyst.mudtSYSTM(0).mintKAISYA = gintIni会社
            If objSyst.fncシステム_get() = False Then
                Return "システムパラメータの取得に失敗しました。強制終了いたします。"
            End If
            gint端数処理 = objSyst.mudtSYSTM(0).mintHASU
            objSyst = Nothing

            ' ******************************************************************************
            ' その他名マスタ (160:定価の価格区分)
            Dim objSNAME As New clsSNAME.mclsSNAME
            objSNAME.mcnnMate = gobjCommDB.mcnnMate
            objSNAME.mobjcommDB = gobjCommDB
            With objSNAME
                .mudtSNAME(0).mintKAISYA = gintIni会社
                .mudtSNAME(0).mintMAIN = 999
                .mudtSNAME(0).mlngSUB = 60
            End With

            ' Each global is reset before its lookup, so a failed get leaves a known default
            ' instead of an old value.
            gbln定価_税抜 = False

            If objSNAME.fncその他名_get() = True Then

                If 0 < objSNAME.mudtSNAME(0).mdecVALUE1 Then
                    gbln定価_税抜 = True
                End If

            End If
            ' ******************************************************************************

            ' ******************************************************************************
            ' その他名マスタ (65:値引き端数処理)
            With objSNAME
                .mudtSNAME(0).mintKAISYA = gintIni会社
                .mudtSNAME(0).mintMAIN = 999
                .mudtSNAME(0).mlngSUB = 65
            End With

            gint値引端数処理 = 0

            If objSNAME.fncその他名_get() = True Then
                ' CInt rounds VALUE1 to the nearest integer with halves going to even; for
                ' example, 2.5 gives 2 and 3.5 gives 4.
                gint値引端数処理 = CInt(objSNAME.mudtSNAME(0).mdecVALUE1)
            End If
            ' ******************************************************************************

            ' ******************************************************************************
            ' その他名マスタ (40:商品更新店番)
            With objSNAME
                .mudtSNAME(0).mintKAISYA = gintIni会社
                .mudtSNAME(0).mintMAIN = 999
                .mudtSNAME(0).mlngSUB = 40
            End With

            gintSyohnTenpoLock = 0

            If objSNAME.fncその他名_get() = True Then
                gintSyohnTenpoLock = CInt(objSNAME.mudtSNAME(0).mdecVALUE1)
            End If
            ' The product object keeps its own integer copy, so changing the global later does not
            ' reach it.
            gobjSYOHN.mintSyohnTenpoLock = gintSyohnTenpoLock

            ' 2014/09/09 SQL変更対応 Add START ***************
            gintDispSort_03 = 0
            gintDispSort_07 = 0
            gintDispSort_06 = 0
            gintDispSort_05 = 0
            gintDispSort_08 = 0
            gintDispSort_09 = 0
            gintDispSort_14 = 0
            gintDispSort_22 = 0
            gintDispSort_23 = 0
            gintDispSort_1308 = 0
            gintDispSort_1306 = 0
            gintDispSort_1303 = 0
            gintDispSort_10 = 0
            gintDispSort_04 = 0
            ' ******************************************************************************
            ' その他名マスタ (03:検索_仕入先)
            With objSNAME
                .mudtSNAME(0).mintKAISYA = gintIni会社
                .mudtSNAME(0).mintMAIN = 999
                .mudtSNAME(0).mlngSUB = 101
                If objSNAME.fncその他名_get() = True Then
                    ' VALUE1 is Decimal and is converted implicitly to Integer, rounding the same
                    ' way as CInt.
                    gintDispSort_03 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (07:検索_分類２)
                .mudtSNAME(0).mlngSUB = 102
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_07 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (06:検索_分類１)
                .mudtSNAME(0).mlngSUB = 103
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_06 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (05:検索_商品)
                .mudtSNAME(0).mlngSUB = 104
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_05 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (08:検索_メーカー)
                .mudtSNAME(0).mlngSUB = 105
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_08 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (09:検索_品種)
                .mudtSNAME(0).mlngSUB = 106
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_09 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (14:検索_作成者)
                .mudtSNAME(0).mlngSUB = 107
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_14 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (22:検索_更新者)
                .mudtSNAME(0).mlngSUB = 108
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_22 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (23:検索_備考欄)
                .mudtSNAME(0).mlngSUB = 109
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_23 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (表示順序_特売明細)
                .mudtSNAME(0).mlngSUB = 110
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_1308 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (一覧表示_特売一覧)予約コードでソートする
                .mudtSNAME(0).mlngSUB = 111
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_1306 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (一覧表示_単価履歴)開始日でソート
                .mudtSNAME(0).mlngSUB = 112
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_1303 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (トレース選択）起動時に対象検索する
                .mudtSNAME(0).mlngSUB = 113
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_10 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
                ' ******************************************************************************
                ' その他名マスタ (クリア項目_福袋)
                .mudtSNAME(0).mlngSUB = 114
                If objSNAME.fncその他名_get() = True Then
                    gintDispSort_04 = objSNAME.mudtSNAME(0).mdecVALUE1
                End If
            End With
            ' ************************************************************** 2014/09/09 End

            ' 共通プログラムの初期処理
            With gFrmMs_Get
                ' Dots are removed from ProductVersion and the remaining digits are read as one
                ' integer. When that integer reaches 2000, the form receives all fourteen sort
                ' settings; below that, the form keeps its own values.
                If CInt(Replace(.ProductVersion, ".", "")) >= 2000 Then
                    .intDispSort_03 = gintDispSort_03
                    .intDispSort_07 = gintDispSort_07
                    .intDispSort_06 = gintDispSort_06
                    .intDispSort_05 = gintDispSort_05
                    .intDispSort_08 = gintDispSort_08
                    .intDispSort_09 = gintDispSort_09
                    .intDispSort_14 = gintDispSort_14
                    .intDispSort_22 = gintDispSort_22
                    .intDispSort_23 = gintDispSort_23
                    .intDispSort_1308 = gintDispSort_1308
                    .intDispSort_1306 = gintDispSort_1306
                    .intDispSort_1303 = gintDispSort_1303
                    .intDispSort_10 = gintDispSort_10
                    .intDispSort_04 = gintDispSort_04
                End If
            End With

        End If

        ' Reached whenever the connection opened and the system parameter was read; failed
        ' other-name lookups do not stop initialisation.
        Return ""

    End Function

    ''' <summary>
    ''' 次の特売伝票番号を返す
    ''' </summary>
    ''' <param name="intTenpo">店番</param>
    ''' <returns>次の特売伝票番号</returns>
    ''' <remarks></remarks>
    Public Function GetMaxCD(ByVal intTenpo As Integer) As Integer
        ' -1 marks failure and stays -1 if the query throws.
        Dim rtn As Integer = -1
        Dim strSQL As String = ""
        Dim strErrMsg As String = "予約番号の自動取得に失敗しました"

        ' Returns the current highest code for this company and store, not the next free one. Max
        ' over no rows is null and coalesce turns it into 0, so a store with no rows returns 0.
        strSQL = "select coalesce(max(CD),0) from BAIHN_K "
        strSQL = strSQL & " where KAISYA = " & gintIni会社.ToString
        strSQL = strSQL & "   and TENPO  = " & intTenpo.ToString

        Try

            Using cmdTmp As OracleCommand = gobjCommDB.mcnnMate.CreateCommand

                cmdTmp.CommandText = strSQL        'SQL 文の設定

                Using dtrTmp As OracleDataReader = cmdTmp.ExecuteReader()

                    With dtrTmp

                        'データが有る場合

                        ' 次呼び出しでエラーにならないよう
                        While .Read()

                            ' Item(0) is converted implicitly to Integer.
                            rtn = .Item(0)
                            Exit While

                        End While

                    End With

                End Using

            End Using

        Catch ex As Exception

            ' On error the SQL is logged and a message is shown. rtn stays -1, so the check below
            ' passes it through unchanged.
            gobjCommDB.psbログ出力ERR(Application.ProductName, strSQL)
            Call MessageBox.Show(strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

        ' Codes are capped at 999: a maximum of 999 or above returns -1 with a message. For
        ' example, 998 is returned as it is, while 999 is refused.
        If rtn >= 999 Then
            strErrMsg = "予約番号の自動取得値が最大値(999)に達しています"
            Call MessageBox.Show(strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            rtn = -1
        End If

        Return rtn

    End Function

    ''' <summary>
    ''' 指定された部門に登録されている商品リスト作成
    ''' </summary>
    ''' <param name="intTenpo">取得元店番</param>
    ''' <param name="strBumonList">部門のリスト</param>
    ''' <returns>状態</returns>
    ''' <remarks></remarks>
    Public Function GetSyohnInBumon(ByVal intTenpo As Integer, ByVal strBumonList As String) As Integer
        ' Returns 1 when at least one product was found, and -1 when there are no rows or an error
        ' occurs.
        Dim rtn As Integer = -1
        Dim strSQL As String = ""
        Dim lstBumon As New List(Of String)
        Dim lstParamName As New List(Of String)

        ' The comma list becomes one bind parameter per department, each trimmed of spaces and
        ' single quotes. For example, "'10', 20,," gives :BUMON0 = 10 and :BUMON1 = 20, and empty
        ' items are skipped.
        If strBumonList IsNot Nothing Then
            For Each strItem As String In strBumonList.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim strValue As String = strItem.Trim(" "c, "'"c)
                If strValue.Length > 0 Then
                    lstParamName.Add(":BUMON" & lstBumon.Count.ToString)
                    lstBumon.Add(strValue)
                End If
            Next
        End If

        strSQL = "select coalesce(CD, 0) from SYOHN " 'add 2009/04/08 インデックスを利用する為に頭に追加
        strSQL = strSQL & " where KAISYA  = " & gintIni会社.ToString
        ' A zero lock reads the given store's products; any other value reads the rows under TENPO
        ' 0 and ignores intTenpo.
        If gintSyohnTenpoLock = 0 Then
            strSQL = strSQL & "   and TENPO   = " & intTenpo.ToString
        Else
            strSQL += "   and TENPO   = 0"
        End If
        ' Placeholder names are joined into the IN list and bound below in the same order, so
        ' names and values must stay aligned by index.
        strSQL = strSQL & "   and BUMON in ( " & String.Join(",", lstParamName) & ")"
        strSQL += "   and DELDATE = 0"
        ' Ordering by the first column returns product codes in ascending order.
        strSQL += " order by 1 "

        Try

            Using cmdTmp As OracleCommand = gobjCommDB.mcnnMate.CreateCommand

                cmdTmp.CommandText = strSQL        'SQL 文の設定
                For i As Integer = 0 To lstBumon.Count - 1
                    cmdTmp.Parameters.AddWithValue(lstParamName(i), lstBumon(i))
                Next

                Using dtrTmp As OracleDataReader = cmdTmp.ExecuteReader()

                    With dtrTmp

                        'データが有る場合
                        While .Read()
                            ' Appends without clearing, so codes from earlier calls stay in
                            ' glstJan; every row read sets rtn to 1.
                            glstJan.Add(.Item(0))
                            rtn = 1
                        End While

                    End With

                End Using

            End Using

        Catch ex As Exception

            ' Errors are only logged. Codes appended before the failure remain in glstJan, and rtn
            ' may already be 1.
            gobjCommDB.psbログ出力ERR(Application.ProductName, strSQL)

        End Try

        Return rtn
    End Function

    ''' <summary>
    ''' Looks up the sales and purchase tax codes of one product. It returns 1 with the codes in the
    ''' ByRef arguments, or -1 with the arguments left as the caller passed them.
    ''' </summary>
    Public Function GetTaxKubn(ByVal intTenpo As Integer, ByVal lngJan As Long, ByRef intURITAX As Integer, ByRef intSIRTAX As Integer) As Integer

        Dim rtn As Integer = -1

        Dim strSQL As String = ""

        strSQL = "select "
        strSQL += " case "
        ' A product tax code of 9 takes the department's value instead. For example, S.URITAX 9
        ' with B.URITAX 2 gives 2, and 9 with no department row gives 0. A null product code fails
        ' the 9 test and falls through to COALESCE, which gives 0.
        strSQL += "   when S.URITAX = 9 THEN COALESCE(B.URITAX, 0) "
        strSQL += "   else COALESCE(S.URITAX, 0) "
        strSQL += "   end URITAX "
        strSQL += ",case "
        strSQL += "   when S.SIRTAX = 9 THEN COALESCE(B.SIRTAX, 0) "
        strSQL += "   else COALESCE(S.SIRTAX, 0) "
        strSQL += "   end SIRTAX "
        strSQL += " from SYOHN S "
        strSQL += "   left join BUMON B ON (S.KAISYA = B.KAISYA AND S.BUMON = B.CD) "
        strSQL = strSQL & " where S.KAISYA  = " & gintIni会社.ToString

        ' Store selection follows the same lock rule as GetSyohnInBumon.
        If gintSyohnTenpoLock = 0 Then
            strSQL = strSQL & "   and S.TENPO   = " & intTenpo.ToString
        Else
            strSQL += "   and S.TENPO   = 0"
        End If

        strSQL = strSQL & "   and S.CD = " & lngJan
        strSQL += "   and S.DELDATE = 0"

        Try

            Using cmdTmp As OracleCommand = gobjCommDB.mcnnMate.CreateCommand

                cmdTmp.CommandText = strSQL        'SQL 文の設定

                Using dtrTmp As OracleDataReader = cmdTmp.ExecuteReader()

                    With dtrTmp

                        'データが有る場合
                        While .Read()
                            ' Only the first matching row is used.
                            intURITAX = .Item("URITAX")
                            intSIRTAX = .Item("SIRTAX")
                            rtn = 1
                            Exit While
                        End While

                    End With

                End Using

            End Using

        Catch ex As Exception

            ' Failures are logged but not shown to the user; the caller only sees -1.
            gobjCommDB.psbログ出力ERR(Application.ProductName, strSQL)

        End Try

        Return rtn

    End Function

    ''' <summary>
    ''' 書き込み系SQLの実行
    ''' </summary>
    ''' <param name="strSQL">SQL文字列</param>
    ''' <param name="dbCnn">コネクション</param>
    ''' <param name="dbTransaction">トランザクション</param>
    ''' <returns>処理件数</returns>
    ''' <remarks></remarks>
    Public Function dbWrite(ByVal strSQL As String, ByVal dbCnn As OracleConnection, Optional ByVal dbTransaction As OracleTransaction = Nothing) As Integer

        ' Returns the affected row count from ExecuteNonQuery, or -1 when the command throws. The
        ' exception is logged with the SQL and not rethrown, so callers must check for -1
        ' themselves.
        Dim intCnt As Integer = -1

        Try

            ' The command is disposed on exit, but the connection stays open and remains the
            ' caller's to manage.
            Using cmdTmp As OracleCommand = dbCnn.CreateCommand

                cmdTmp.CommandText = strSQL

                ' The command joins the transaction only when one is passed; otherwise it runs on
                ' the connection alone.
                If dbTransaction IsNot Nothing Then cmdTmp.Transaction = dbTransaction

                intCnt = cmdTmp.ExecuteNonQuery

            End Using

        Catch ex As Exception
            gobjCommDB.psbログ出力ERR(Application.ProductName, vbCrLf & strSQL)
        End Try

        Return intCnt

    End Function

#End Region

End Module
