' Runs the quick stock list screen as a controller behind the shared range-entry form. Load
' prepares the common objects, the database connection and the settings. It then reads or creates
' a Shift_JIS screen definition XML, whose comma-separated lines fill the global item, check box,
' radio box and report header arrays. Shown configures the range form, routes its events to the
' handlers here and shows it modally; this form closes when that dialog returns. On F12 the
' handlers validate the store choice, optionally rebuild stored stock through the aggregation
' form, then read stock into gdtbSyohn_H, spread it by store into gdtbMain, sort it and open the
' display form.
Imports System.Xml.Serialization
Imports System.Text
Imports System.IO

Public Class mFrmMT2451

    '*********************************************************************************
    '　処理概要：メニュー画面
    '　関数名　：
    '　引数　　：なし
    '　戻値　　：なし
    '*********************************************************************************
    Private mblnDBOpen As Boolean '           //DBオープンフラグ OPEN_ｽﾙ=ﾄﾙｰ OPEN_ｼﾅｲ=ﾌｫｰﾙｽ

    ''' <summary>
    ''' Relative path that subXml_画面定義_Read appends to the startup folder; Shown hands the same
    ''' value to the range form.
    ''' </summary>
    ReadOnly mstr画面定義_File As String = "\INI\MT2451_速報在庫一覧表.xml"
    ''' <summary>
    ''' Full path built at read time; subXML_NoFile writes its defaults to this path, so it must be
    ''' set before that call.
    ''' </summary>
    Private mstrXml画面定義_File As String
    ''' <summary>
    ''' Reading and writing the definition file both use this encoding, so a file saved in another
    ''' encoding would load with garbled captions.
    ''' </summary>
    Private ReadOnly Shift_JIS As Encoding = Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' Holds the definition as deserialized or as filled with defaults; subXml_to_項目Data parses it
    ''' and Shown reads its printer field.
    ''' </summary>
    Public mXml画面定義 As XmlData = New XmlData
    ''' <summary>
    ''' One serializer instance serves both Deserialize in subXml_画面定義_Read and Serialize in
    ''' subXML_NoFile.
    ''' </summary>
    Dim serializer As New XmlSerializer(GetType(XmlData))

    ''' <summary>
    ''' Row count of gdtbMain after sorting in Fncデータ取得実行; zero there leads to the no-data message.
    ''' </summary>
    Dim mdecRec_Cnt As Decimal                              ' 該当データを格納。
    Dim mdecRec_Cnt_M As Decimal                              ' 該当データを格納。
    Dim mdecRec_Cnt_T As Decimal                              ' 該当データを格納。

    Dim mTxtBox As NnsTextBox.NnsTextBox
    Dim mintTag As Integer
    Dim mstrCommand As String
    ''' <summary>
    ''' Last item code passed to gFrmプリント範囲_Got; the same code arriving again returns at once.
    ''' </summary>
    Dim mintBakGot_e As Integer                             'BACK UP
    Dim mblnBumonFree_Get As Boolean
    Dim mblnMakerFree_Get As Boolean
    ''' <summary>
    ''' Set once the free season selection has been opened, so later focus on that item does not
    ''' open it again.
    ''' </summary>
    Dim mblnkisetFree_Get As Boolean

#Region "Xml画面情報"
    ''' <summary>
    ''' Each field holds one comma-separated definition line. XmlSerializer maps public fields to
    ''' elements of the same name, so renaming a field stops an existing file's value from loading.
    ''' A missing element stays Nothing, Split turns it into one empty field, and indexing field 1
    ''' then throws inside the Try of subXml_画面定義_Read.
    ''' </summary>
    Public Structure XmlData
        ''' <summary>
        ''' Header line naming the fields of the item lines; subXml_to_項目Data does not parse it.
        ''' </summary>
        Public Xml名称 As String
        Public Xmlタイトル As String
        Public Xml店舗 As String
        Public Xml年月 As String
        Public Xml日付 As String
        Public Xml大分類 As String
        Public Xml分類 As String
        Public Xml部門 As String
        Public Xml仕入先 As String
        Public Xmlメーカー As String
        Public Xml商品 As String
        Public Xml得意先 As String
        Public Xml担当者 As String
        Public Xmlクラス As String
        Public Xml委託 As String
        Public Xmlレポート As String        ' 2016/06/06 add
        Public Xmlレジ As String        ' 2016/06/06 add
        Public Xml品番 As String
        Public Xmlカラー As String
        Public Xmlサイズ As String
        Public Xml季節 As String
        Public Xml年月日 As String        ' 2016/06/06 add
        Public Xml年月日２ As String        ' 2016/06/06 add
        Public Xml年月日３ As String        ' 2016/06/06 add
        Public Xml年月日４ As String        ' 2016/06/06 add
        ''' <summary>
        ''' Check and radio lines use their own layout: flag, group caption, X, Y, width, height,
        ''' then eight groups of flag, X, Y and caption.
        ''' </summary>
        Public Xmlチェック1 As String
        Public Xmlチェック2 As String
        Public Xmlラジオ1 As String
        Public Xmlラジオ2 As String
        Public Xmlラジオ3 As String
        ''' <summary>
        ''' Report header lines: after the leading Dummy field, fields 1 to 30 become header names.
        ''' </summary>
        Public Xml帳票ヘッダーA As String
        Public Xml帳票ヘッダーB As String
        Public Xml帳票ヘッダーC As String
        Public Xml帳票ヘッダーD As String
        ''' <summary>
        ''' Shown puts a non-empty value into header slot 11, and subXml_to_項目Data copies it to
        ''' gstrPrinterNm.
        ''' </summary>
        Public Xmlプリンター As String   '//
    End Structure
#End Region

    '*********************************************************************************
    '　処理概要：メニュー画面
    '　関数名　：FrmMT2451_FormClosed
    '　引数　：なし
    '　戻値　：なし
    '*********************************************************************************
    Private Sub mFrmMT2451_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Saves the current operator as five digits, e.g. 123 becomes "00123", plus the level and
        ' last CSV write path, into the shared settings before psb共通終了 runs.
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        '共通変数の解放
        gobjCommDB.psb共通終了()
        ' Closes the connection only when Load opened it; a connection that was already open stays
        ' open.
        If mblnDBOpen Then
            gobjCommDB.mcnnMate.Close()
        End If

        '共通クラスの解放
        gobjCommDB = Nothing
        ' With gobjCommDB above, every shared helper and form is released. Code that still reaches
        ' these globals after close sees Nothing, which the Shown and Lost handlers check for.
        gobjTenpo = Nothing
        gobjBunri = Nothing
        gobjBumon = Nothing
        gobjTanto = Nothing
        gobjSystm = Nothing
        gobjSiire = Nothing
        gobjMaker = Nothing
        gobjSyohn = Nothing
        gobjSyohn_h = Nothing
        gFrmMs_Get = Nothing
        gFrm集計明細 = Nothing
        gFrmプリント範囲 = Nothing
        gobjSNAME = Nothing
    End Sub

    '*********************************************************************************
    '　処理概要：メニュー画面
    '　関数名　：mFrmMT2451_Load
    '　引数　：なし
    '　戻値　：なし
    '*********************************************************************************
    Private Sub mFrmMT2451_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' gstrAPL_PATH also becomes the base of the definition file path built in
        ' subXml_画面定義_Read.
        gstrVER = "Ver " & Me.ProductVersion
        gstrAPL_PATH = Application.StartupPath
        gobjCommDB.mstrPATH = gstrAPL_PATH

        '共通クラスの初期処理
        If gobjCommDB.pfc共通開始(Nothing) = False Then
            ' On a failed common start the message is shown and End stops the process at once, so
            ' no later Load step runs.
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
        End If

        ''初期処理 オラクル接続 ----------------------------------------------->>>>>
        If mcnnMate.State = ConnectionState.Closed Then
            ' The module-level mcnnMate was closed, so gobjCommDB opens its own connection. That
            ' connection then replaces mcnnMate and is owned by this form.
            If gobjCommDB.pfcDBOpen() = False Then
                'メッセージ出力
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
            End If
            mcnnMate = gobjCommDB.mcnnMate
            mblnDBOpen = True
        Else
            ' An already open mcnnMate is shared with gobjCommDB and is not closed by this form.
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False
        End If

        ''初期処理 オラクル接続 -----------------------------------------------<<<<<
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        ' Every helper object and form gets the same connection, so their queries and the
        ' transaction begun on mcnnMate in SubZAIKO_GET_Main use one session.
        gobjBunri.mcnnMate = gobjCommDB.mcnnMate
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate
        gobjMaker.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn_h.mcnnMate = gobjCommDB.mcnnMate
        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
        gFrm集計明細.gcnnMate = gobjCommDB.mcnnMate
        gFrmプリント範囲.mcnnMate = gobjCommDB.mcnnMate
        gobjSNAME.mcnnMate = gobjCommDB.mcnnMate

        '使用クラスの初期処理
        gobjTenpo.mobjcommDB = gobjCommDB
        ' Helpers also receive gobjCommDB itself; gobjSystm, gFrmMs_Get and gFrm集計明細 get only the
        ' connection in the block above.
        gobjBunri.mobjcommDB = gobjCommDB
        gobjBumon.mobjcommDB = gobjCommDB
        gobjTanto.mobjcommDB = gobjCommDB
        gobjSiire.mobjcommDB = gobjCommDB
        gobjMaker.mobjcommDB = gobjCommDB
        gobjSyohn.mobjcommDB = gobjCommDB
        gobjSyohn_h.mobjcommDB = gobjCommDB
        gFrmプリント範囲.gobjCommDB = gobjCommDB
        gobjSNAME.mobjcommDB = gobjCommDB

        ''システム日付取得
        gobjCommDB.pfcGetSysdate()
        ' Start date and time come from the database clock here, but the end of Load overwrites
        ' both with values from the local clock.
        gintSTART_Date = gobjCommDB.mintSYSDATE      '　初期月計セット
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        ''初期情報取得 ---------------------------------------------------------->>>>>
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        ' Settings loaded by pfc共通開始 are copied into globals; gintIni処理店舗 read here is replaced by
        ' 99999 in Shown.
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
        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック '2016/04/29 add
        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索
        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日
        gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示
        gintIniTotalPage = gobjCommDB.Xml初期設定.XmlTotalPage

        ' Defaults to 0 and is replaced only when the lookup with main code 999 and sub code 40
        ' succeeds. Convert.ToInt32 rounds a fractional VALUE1 to the nearest whole number.
        gintSyohnTenpoLock = 0
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 40

            If .fncその他名_get() = True Then
                gintSyohnTenpoLock = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)    '在庫の表示方法
            End If
        End With
        gobjSyohn.mintSyohnTenpoLock = gintSyohnTenpoLock

        ' The same lookup with sub code 80 selects the stock rebuild mode used by Fncデータ取得開始 and
        ' SubZAIKO_GET_Main. Mode 1 rebuilds without asking, 2 asks first, and any other value
        ' skips the rebuild.
        gintZAIKO_GET = 0
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 80

            If .fncその他名_get() = True Then
                gintZAIKO_GET = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)    '在庫の表示方法
            End If
        End With

        ' The raw command line must be stored before subXml_画面定義_Read, because subXml_to_項目Data
        ' splits mstrCommand at its end.
        mstrCommand = Command()

        ' After this call the item arrays are filled. If reading failed, the form has already been
        ' asked to close, but Load still runs its remaining steps.
        subXml_画面定義_Read()

        ''初期情報取得 ----------------------------------------------------------<<<<<
        ' 初期設定情報  READ
        gobjSystm.subシステム_Clear_All()
        ' System settings are cleared, keyed by company and read; the fiscal start and closing day
        ' go to gobj日付管理 together with the week start day.
        gobjSystm.mudtSYSTM(0).mintKAISYA = gintIni会社
        gobjSystm.fncシステム_get()
        gint期首 = gobjSystm.mudtSYSTM(0).mintHAJIME
        gint締日 = gobjSystm.mudtSYSTM(0).mintSIME
        gobj日付管理.mint週開始 = gintIni週開始曜日
        gobj日付管理.mint期首 = gint期首
        gobj日付管理.mint締日 = gint締日
        ' Overwrites the database date and time with the local clock as yyyyMMdd and HHmmss
        ' numbers.
        gintSTART_Date = Format(Now, "yyyyMMdd")   '　初期月計セット
        gintSTART_Time = Format(Now, "HHmmss")   '　初期月計セット

        ' Builds gdtbMain's columns and key; this may run only once per table instance, since
        ' adding an existing column name throws.
        subMainDataTable_Set()
    End Sub

    Private Sub FrmMT2451_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Mono raises Shown even after Load closed the form (message 90), when FormClosed has set the global to Nothing.
        If gFrmプリント範囲 Is Nothing Then Exit Sub
        With gFrmプリント範囲
            ' Every range-form event is routed to a handler in this class; they run while the
            ' ShowDialog at the end of Shown is open.
            AddHandler .Frmプリント範囲_ShownGo, AddressOf gFrmプリント範囲_ShownGo
            AddHandler .Frmプリント範囲_Disp_New_Go, AddressOf gFrmプリント範囲_Disp_New_Go
            AddHandler .Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out
            AddHandler .Frmプリント範囲_TxtIn, AddressOf gFrmプリント範囲_TxtIn
            AddHandler .Frmプリント範囲_Lost, AddressOf gFrmプリント範囲_Lost
            AddHandler .Frmプリント範囲_Got, AddressOf gFrmプリント範囲_Got
            AddHandler .Frmプリント範囲_Txtchg, AddressOf gFrmプリント範囲_TxtChg
            AddHandler .Frmプリント範囲_Rbn1Chg, AddressOf gFrmプリント範囲_Rbn1Chg
            AddHandler .Frmプリント範囲_Rbn2Chg, AddressOf gFrmプリント範囲_Rbn2Chg
            AddHandler .Frmプリント範囲_Rbn3Chg, AddressOf gFrmプリント範囲_Rbn3Chg
            AddHandler .Frmプリント範囲_Chk1Chg, AddressOf gFrmプリント範囲_Chk1Chg
            AddHandler .Frmプリント範囲_Chk2chg, AddressOf gFrmプリント範囲_Chk2Chg

            .mstr画面定義_File = mstr画面定義_File

            ReDim .gudtCommandData(gudtCommandData.Length)
            ' Each assignment makes the range form use the same array object as the global. Later
            ' changes through either name, such as the radio default set below, are seen by both.
            .gudtCommandData = gudtCommandData

            ReDim .gudtチェックボックス項目Data(gudtチェックボックス項目Data.Length)
            .gudtチェックボックス項目Data = gudtチェックボックス項目Data

            ReDim .gudtラジオボックス項目Data(gudtラジオボックス項目Data.Length)
            .gudtラジオボックス項目Data = gudtラジオボックス項目Data

            ReDim .gudt項目Data(gudt項目Data.Length)
            .gudt項目Data = gudt項目Data

            ' The title comes from Memo1 of item 0 with trailing spaces removed. The window
            ' caption also strips every full-width and half-width space, e.g. "速報在庫 一覧表" becomes
            ' "速報在庫一覧表" after the program id.
            gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd        'タイトル設定
            .Text = gstrPGMID & Replace(Replace(gHeaderTitle, "　", ""), " ", "")        '2017/04/1 mod   'タイトル設定

            ' Header slots: 0 title, 1 configured name, 2 version, 3 to 8 the store, terminal and
            ' operator labels and values, 11 the printer name when one is defined.
            .CntHP.mcntHP_Init()
            .CntHP.mcntHP_NAME(0) = gHeaderTitle
            .CntHP.mcntHP_NAME(1) = gstrIni名称
            .CntHP.mcntHP_NAME(2) = gstrVER

            .CntHP.mcntHP_NAME(3) = "店舗番号:"
            ' "####0" prints at least one digit with no padding, e.g. 7 gives "7"; slot 8 is
            ' redone later with "00000" padding.
            .CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
            .CntHP.mcntHP_NAME(5) = "端末番号:"
            .CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
            .CntHP.mcntHP_NAME(7) = "担当者:"
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")   '2016/04/18 add
            If Len(mXml画面定義.Xmlプリンター.Trim) > 0 Then '2016/04/07 add
                .CntHP.mcntHP_NAME(11) = mXml画面定義.Xmlプリンター '2016/04/07 add
            End If
            .CntHP.mcntHP_Disp()

            ' ファンクションコントロール設定
            .CntFP.mcntFP_Init()
            ' 使用ファンクションキーFを使用可/不可設定（プログラム専用）
            .CntFP.mcntFPintF_FUNC(0) = True                ' 使用ファンクションキー使用可/不可設定（プログラム専用）

            ''実行キー F1とF5とF10とF12を使用できる様にする。
            ''内容を入れるのと 使用するという設定を行う
            .CntFP.mcntFPintF_FUNC(1) = True                ' F1(終了)
            ' Function key slots: FUNC marks availability, L_NAME the key label, B_NAME the
            ' caption, and the two colors the button colors. Slots 13 and 17 carry the labels "F1
            ' " and "F5 " for the operator and settings buttons.
            .CntFP.mcntFPstrL_NAME(1) = "F1"              ' F1(終了)
            .CntFP.mcntFPstrB_NAME(1) = "終了"              ' F1(終了)
            .CntFP.mcntFPcolBColor(1) = Color.LightCoral      ' F1(終了)
            .CntFP.mcntFPcolFColor(1) = Color.Black         ' F1(終了)

            .CntFP.mcntFPintF_FUNC(3) = False               ' F5([修正])
            .CntFP.mcntFPstrL_NAME(3) = "F3"              ' F5([修正])
            .CntFP.mcntFPstrB_NAME(3) = "中止"              ' F5([修正])
            .CntFP.mcntFPcolBColor(3) = Color.LightPink     ' F5([修正])
            .CntFP.mcntFPcolFColor(3) = Color.Red           ' F5([修正])

            .CntFP.mcntFPintF_FUNC(5) = True                ' F5([修正])
            .CntFP.mcntFPstrL_NAME(5) = "F5"              ' F5([修正])
            .CntFP.mcntFPstrB_NAME(5) = "表示"              ' F5([修正])
            .CntFP.mcntFPcolBColor(5) = gcolB表示                        ' F5([修正])
            .CntFP.mcntFPcolFColor(5) = gcolF表示                         ' F5([修正])

            .CntFP.mcntFPintF_FUNC(6) = True '
            .CntFP.mcntFPstrL_NAME(6) = "F6"              ' F5([修正])
            .CntFP.mcntFPstrB_NAME(6) = "即印字"              ' F5([修正])
            .CntFP.mcntFPcolBColor(6) = gcolB即印字  ' F5([修正])
            .CntFP.mcntFPcolFColor(6) = gcolF即印字   ' F5([修正])

            .CntFP.mcntFPintF_FUNC(7) = True '
            .CntFP.mcntFPstrL_NAME(7) = "F7"              ' F5([修正])
            .CntFP.mcntFPstrB_NAME(7) = "ＰＤＦ"              ' F5([修正])
            .CntFP.mcntFPcolBColor(7) = gcolBＰＤＦ  ' F5([修正])
            .CntFP.mcntFPcolFColor(7) = gcolFＰＤＦ   ' F5([修正])

            .CntFP.mcntFPintF_FUNC(8) = True                ' F5([修正])
            .CntFP.mcntFPstrL_NAME(8) = "F8"              ' F5([修正])
            .CntFP.mcntFPstrB_NAME(8) = "ＣＳＶ"              ' F5([修正])
            .CntFP.mcntFPcolBColor(8) = gcolBＣＳＶ  ' F5([修正])
            .CntFP.mcntFPcolFColor(8) = gcolFＣＳＶ   ' F5([修正])
            .CntFP.mcntFPintF_FUNC(9) = False                ' F5([修正])
            .CntFP.mcntFPstrL_NAME(9) = "F9"              ' F5([修正])
            .CntFP.mcntFPstrB_NAME(9) = "再分析"              ' F5([修正])
            .CntFP.mcntFPcolBColor(9) = gcolBＣＳＶ  ' F5([修正])
            .CntFP.mcntFPcolFColor(9) = gcolFＣＳＶ   ' F5([修正])

            .CntFP.mcntFPintF_FUNC(12) = False                ' F5([修正])
            .CntFP.mcntFPstrL_NAME(12) = "F12"              ' F5([修正])
            .CntFP.mcntFPstrB_NAME(12) = "実行"              ' F5([修正])
            .CntFP.mcntFPcolBColor(12) = Color.White         ' F5([修正])
            .CntFP.mcntFPcolFColor(12) = Color.Black           ' F5([修正])
            .CntFP.mcntFPintF_FUNC(13) = False                ' F5([修正])
            .CntFP.mcntFPstrL_NAME(13) = "F1 "              ' F5([修正])
            .CntFP.mcntFPstrB_NAME(13) = "担当者"              ' F5([修正])
            .CntFP.mcntFPcolBColor(13) = Color.LightGray      ' F5([修正])
            .CntFP.mcntFPcolFColor(13) = Color.Black          ' F5([修正])

            .CntFP.mcntFPintF_FUNC(17) = False                ' F5([修正])
            .CntFP.mcntFPstrL_NAME(17) = "F5 "              ' F5([修正])
            .CntFP.mcntFPstrB_NAME(17) = "設定"              ' F5([修正])
            .CntFP.mcntFPcolBColor(17) = Color.LightGray      ' F5([修正])
            .CntFP.mcntFPcolFColor(17) = Color.Black          ' F5([修正])

            ' Copies the availability set above into Fkey for slots 1 to 24; subFkey_Function
            ' applies the state only after the overrides that follow.
            For intI As Integer = 1 To 24                '//'2013/11/15 change to 24
                .Fkey(intI) = .CntFP.mcntFPintF_FUNC(intI)
            Next

            .CntFP.cntsubFP_Disp(1)
            .mblnChk_Cancel = False

            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")    '2016/04/17 add
            .CntHP.mcntHP_Disp()

            ''初期起動時のセット
            .Fkey(1) = True    'F1 終了
            ' The initial state differs from the availability above. F3, F12 and slots 13 and 17
            ' become enabled although marked unavailable, while F5 to F8 are disabled.
            .Fkey(3) = True    'F3 中止
            .Fkey(5) = False    'F5 表示
            .Fkey(6) = False    'F6 即印字
            .Fkey(7) = False    'F7 PDF
            .Fkey(8) = False    'F8 CSV
            .Fkey(12) = True    'F12 実行
            .Fkey(13) = True    'F12 実行
            .Fkey(17) = True    'F12 実行
            .subFkey_Function()

            ' Turns the first command-line field into gint処理タイプ; this depends on subXml_to_項目Data
            ' having filled gudtCommandData during Load.
            subCommand_処理()
            ' Preselects the first option of radio group 1 through the shared array; gintRbn1_Type
            ' later reads the actual check state.
            .gudtラジオボックス項目Data(1).mblnchkNm1_Chk = True
            ' 99999 marks store processing as unrestricted, so sub集計明細_共通項目作成 builds the store
            ' condition from the typed range or free selection instead of a fixed store.
            .intIn処理店舗 = 99999
            gintIni処理店舗 = 99999

            '2016/10/04 add
            subSyohn_Z_Set()
            subZaikoDataTable_Set()

            ' Blocks until the range form closes. The whole interactive session runs inside this
            ' call through the wired events, and this form closes right after.
            .ShowDialog()
            Me.Close()
        End With
    End Sub

    ''' <summary>
    ''' An empty first command field gives type 0. Otherwise Val reads the leading number, e.g. "2"
    ''' gives 2 and "3A" gives 3, while non-numeric text gives 0.
    ''' </summary>
    Private Sub subCommand_処理()
        If gudtCommandData(1).mstrConnand = "" Then
            gint処理タイプ = 0
        Else
            gint処理タイプ = Val(gudtCommandData(1).mstrConnand)
        End If
    End Sub

    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    '***************************************************************************************
    '　処理概要：画面定義XMLファイルの読込
    '　関数名　：subXml_画面定義_Read()
    '　引　数　：なし
    '　戻り値　：なし
    '***************************************************************************************
    Private Sub subXml_画面定義_Read()
        ' When the file exists it is deserialized and parsed; any exception in either step,
        ' including a line with too few fields, shows message 90 and closes the form. When the
        ' file is missing, the defaults are written to disk first and then parsed, so the next run
        ' reads the file just written.
        Dim objStReader As StreamReader
        mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File

        If (File.Exists(mstrXml画面定義_File)) Then
            objStReader = New StreamReader(mstrXml画面定義_File, Shift_JIS)
            Try
                mXml画面定義 = serializer.Deserialize(objStReader)
                objStReader.Close()

                subXml_to_項目Data()
            Catch ex As Exception
                ''メッセージ出力
                With gobjCommDB
                    If .FncGET_MSG(90, 90) = True Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                objStReader.Close()
                Me.Close()
            End Try

        Else
            subXML_NoFile()

            subXml_to_項目Data()
        End If
    End Sub

    '***************************************************************************************
    '　処理概要：画面定義XMLファイルの初期作成
    '　関数名　：subXML_NoFile()
    '　引　数　：なし
    '　戻り値　：なし
    '***************************************************************************************
    Private Sub subXML_NoFile()
        ' Each default item line follows the order named in Xml名称: Name, Flag, Key, PosX, PosY,
        ' Index, TabStop, Home, Order, note flag, note text, To flag, InitFrom, InitTo, maximum
        ' bytes, copy flag, Memo1 and Memo2. A leading Dummy field comes first and is skipped.
        ' Numbers are zero-padded text that the parser converts, e.g. Flag "0001" becomes 1.
        Dim objStWriter As StreamWriter

        '初期設定
        mXml画面定義.Xml名称 = "Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ,ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ,Meno2             ,"
        mXml画面定義.Xmlタイトル = "Dummy,           ,0001,000,0000,0000,0000,0000,0999,00000,0000,                      ,000000000,0000000000000,0000000000000,0000000000,00000000,速報在庫一覧表                                        ,                  ,"

        ' Traced through the parser, Flag 0001 gives 1, so the To flag 000000001 gives 1 and both
        ' boxes are used. InitFrom 0 and InitTo 99999 equal the bounds that sub集計明細_共通項目作成 treats
        ' as no store condition.
        mXml画面定義.Xml店舗 = "Dummy,店舗*:         ,0001,003,0220,0110,0001,0001,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"
        ' For a line with Flag 0000 like this one, the parser stores a To flag of 0 whatever field
        ' 12 holds.
        mXml画面定義.Xml年月 = "Dummy,基準年月*:     ,0000,000,0220,0160,0000,0000,0900,00000,0002,年月                  ,000000001,0000000000000,0000000999999,0000000008,00000000,年月を設定してください。                                   ,                  ,"
        mXml画面定義.Xml日付 = "Dummy,基準日付*:     ,0000,001,0220,0160,0000,0000,0900,00000,0002,日付                  ,000000000,0000000000000,0000088888888,0000000010,00000000,基準日付を設定してください。                                   ,                  ,"
        mXml画面定義.Xml大分類 = "Dummy,大分類*:     ,0000,004,0220,0215,0000,0000,0007,00000,0000,大分類                ,000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml分類 = "Dummy,分類*:         ,0001,005,0220,0200,0002,0001,0006,00000,0000,分類                  ,000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml部門 = "Dummy,部門*:      　 ,0001,006,0220,0250,0003,0001,0005,00001,0000,部門                  ,000000001,0000000000000,0000000009999,0000000004,00000001,部門を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml仕入先 = "Dummy,仕入先*:     ,0001,007,0220,0300,0004,0001,0008,00001,0000,仕入先                ,000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ,                  ,"
        mXml画面定義.Xmlメーカー = "Dummy,メーカー*: ,0001,008,0220,0350,0005,0001,0009,00001,0000,メーカー              ,000000001,0000000000000,0000999999999,0000000009,00000001,メーカーを設定してください。　０－９９９９９９９９９       ,                  ,"
        mXml画面定義.Xml商品 = "Dummy,商品*:         ,0001,010,0220,0400,0006,0001,0101,00001,0000,商品　　              ,000000001,0000000000000,9999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ,                  ,"
        mXml画面定義.Xml得意先 = "Dummy,得意先*:     ,0000,012,0220,0554,0000,0000,0022,00001,0000,得意先　              ,000000001,0000000000000,0000000999999,0000000005,00000001,得意先を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xml担当者 = "Dummy,担当者*:   　,0000,011,0220,0234,0000,0000,0014,00001,0000,担当者　　            ,000000001,0000000000000,0000000099999,0000000005,00000001,担当者を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xmlクラス = "Dummy,クラス*:   　,0000,009,0220,0498,0000,0000,0023,00001,0000,クラス　　            ,000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml委託 = "Dummy,ランク設定 :   ,0000,019,0220,0480,0000,0000,0999,00001,0001,　　                  ,000000001,0000000000070,0000000000090,0000000002,00000000,ＡＢランクの累積構成比を設定してください。　             　　　,                  ,"
        ' InitFrom here holds a negative value padded with spaces; the ShownGo handler lets the
        ' report From box accept negatives.
        mXml画面定義.Xmlレポート = "Dummy,対象在庫 : ,0000,015,0220,0400,0000,0000,0999,00001,0000,対象在庫　　          ,000000001,         -100,0000000099999,0000000005,00000000,対象在庫数を設定してください。　０－９９９９  　　       ,                  ,"
        mXml画面定義.Xmlレジ = "Dummy,レジ番号 :     ,0000,020,0220,0430,0000,0000,0999,00001,0000,レジ番号　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レジ番号を設定してください。　０－９９９９  　　      　　 ,                  ,"
        ' The part number line has a blank InitFrom and letters in InitTo, which is why
        ' sub各項目定義変換処理 keeps item 16's bounds as text.
        mXml画面定義.Xml品番 = "Dummy,品番*: 　　　　,0000,021,0220,0436,0000,0000,0030,00001,0000,品番番号　            ,000000001,           ,zzzzzzzzzzzzzzz,0000000015,00000001,品番を設定してください。　　　　　　　　　　　　     　　  ,                  ,"
        mXml画面定義.Xmlカラー = "Dummy,カラー*: 　　,0000,021,0220,0436,0000,0000,1308,00001,0000,カラー　　            ,000000001,0000000000000,0000000000999,0000000003,00000001,カラー番号を設定してください。　　　　　　　　　　　　     ,                  ,"
        mXml画面定義.Xmlサイズ = "Dummy,サイズ*: 　　,0000,021,0220,0486,0000,0000,1306,00001,0000,サイズ                ,000000001,0000000000000,0000000000099,0000000003,00000001,サイズ番号を設定してください。　　　　　　　　　　　　     ,                  ,"
        mXml画面定義.Xml季節 = "Dummy,シーズン*: 　　,0000,021,0220,0160,0000,0000,1303,00001,0000,シーズン              ,000000001,0000000000000,0000000000009,0000000001,00000001,シーズン番号を設定してください。　　　　　　　　　　　　   ,                  ,"

        '//'2016/06/06 add
        mXml画面定義.Xml年月日 = "Dummy,  仕入期間*: ,0000,001,0220,0215,0000,0000,0900,00001,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,仕入対象期間を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日２ = "Dummy,売上期間*: ,0000,001,0220,0265,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,売上対象期間を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日３ = "Dummy,年月日３*: ,0000,001,0220,0486,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日４ = "Dummy,年月日４*: ,0000,001,0220,0536,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"

        ' Check lines: after Dummy come flag, group caption, X, Y, width and height, then eight
        ' groups of flag, X, Y and caption; a group flag of 0 is stored as False.
        mXml画面定義.Xmlチェック1 = "Dummy,0,プリント店舗,220,500,590,062,1,152,024,個別店舗,1,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6            ,0,588,014,box7,0,588,014,box8,"
        mXml画面定義.Xmlチェック2 = "Dummy,1,印刷条件　　,220,500,590,062,1,152,024,在庫０を対象とする,0,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,0,588,014,box7,0,588,014,box8,"
        ' Radio group 1 enables four options, in order product, department, maker and stock count.
        ' These line up with gintRbn1_Type 1 to 4 and the sort keys chosen in Fncデータ取得実行.
        mXml画面定義.Xmlラジオ1 = "　Dummy,1,表示順　　　,820,100,180,250,1,040,050,商品　  ,1,040,090,部門　  ,1,040,130,メーカー,1,040,170,在庫数  ,0,40,210,在庫数　  ,0,040,155,在庫額　        ,0,040,180,粗利益率,0,040,205,粗利益額,"
        mXml画面定義.Xmlラジオ2 = "　Dummy,0,期間指定    ,010,100,200,300,1,040,040,日 次   ,1,040,080,週      ,1,040,120,月　次  ,1,040,160,４半期  ,1,040,200,年　次  ,1,040,240,期間指定        ,0,588,014,box7,0,588,014,box8,"
        mXml画面定義.Xmlラジオ3 = "　Dummy,0,横軸項目    ,820,360,180,250,1,040,030,売上数  ,1,040,055,売上額  ,1,040,080,仕入数  ,1,040,105,仕入額  ,1,040,130,在庫数　,1,040,155,在庫額　        ,1,040,180,粗利益率,1,040,205,粗利益額,"
        ' The numbered comment rows under each header line count the field positions; the parser
        ' reads fields 1 to 30.
        mXml画面定義.Xml帳票ヘッダーA = "Dummy,商品,ﾒｰｶｰ,ﾒｰｶｰ名称,商品名称,部門,,,,,,,,,,,合計,,,,,,,,,,,,,,,,,,,,,,,,,,"
        '        1   2     3         4        5    6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4
        mXml画面定義.Xml帳票ヘッダーB = "Dummy,商品,ﾒｰｶｰ,ﾒｰｶｰ名称,商品名称,部門,在庫数,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
        '        1   2     3         4        5    6     7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4
        mXml画面定義.Xml帳票ヘッダーC = "Dummy,部門,部門名称,売上点数,売上金額,構成比,前年比,売上点数,売上金額,構成比,前年比,売上点数,売上金額,構成比,前年比,,,,,,,,,,,,,,,,,,"
        '        1   2     3      4      5      6      7      8      9      0      1      2      3      4      5      6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4
        mXml画面定義.Xml帳票ヘッダーD = "Dummy,ｱｲﾃﾑ,ｱｲﾃﾑ名称,ﾌﾞﾗﾝﾄﾞ,ﾌﾞﾗﾝﾄﾞ名称,分類小計,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
        '        1   2     3      4      5      6      7      8      9      0      1      2      3      4      5      6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4 5 6 7 8 9 0 1 2 3 4

        mXml画面定義.Xmlプリンター = ""

        ' Append False replaces any existing file; the path comes from mstrXml画面定義_File, which the
        ' caller sets.
        objStWriter = New StreamWriter(mstrXml画面定義_File, False, Shift_JIS)
        serializer.Serialize(objStWriter, mXml画面定義)
        objStWriter.Close()
    End Sub


    '*********************************************************************************
    '　処理概要：画面定義XMLを項目定義クラス（Data)へ移し変える
    '　関数名　：subXml_to_項目Data
    '　引数    ：なし
    '　戻値    ：なし
    '*********************************************************************************
    Private Sub subXml_to_項目Data()

        gudt項目Data(0).mintHome = 14

        ' Each line is split on commas and placed by index; these indexes are used across the
        ' code, e.g. gudt項目Data(1) is the store line and gudt項目Data(16) the part number line. A
        ' comma inside a caption would shift every later field.
        Dim strWork() As String                 ''
        strWork = Split(mXml画面定義.Xmlタイトル, ",")
        Call sub各項目定義変換処理(strWork, 0)

        strWork = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(strWork, 1)

        strWork = Split(mXml画面定義.Xml年月, ",")
        Call sub各項目定義変換処理(strWork, 2)

        strWork = Split(mXml画面定義.Xml日付, ",")
        Call sub各項目定義変換処理(strWork, 3)

        strWork = Split(mXml画面定義.Xml大分類, ",")
        Call sub各項目定義変換処理(strWork, 4)

        strWork = Split(mXml画面定義.Xml分類, ",")
        Call sub各項目定義変換処理(strWork, 5)

        strWork = Split(mXml画面定義.Xml部門, ",")
        Call sub各項目定義変換処理(strWork, 6)

        strWork = Split(mXml画面定義.Xml仕入先, ",")
        Call sub各項目定義変換処理(strWork, 7)

        strWork = Split(mXml画面定義.Xmlメーカー, ",")
        Call sub各項目定義変換処理(strWork, 8)

        strWork = Split(mXml画面定義.Xml商品, ",")
        Call sub各項目定義変換処理(strWork, 9)

        strWork = Split(mXml画面定義.Xml得意先, ",")
        Call sub各項目定義変換処理(strWork, 10)

        strWork = Split(mXml画面定義.Xml担当者, ",")
        Call sub各項目定義変換処理(strWork, 11)

        strWork = Split(mXml画面定義.Xmlクラス, ",")
        Call sub各項目定義変換処理(strWork, 12)

        strWork = Split(mXml画面定義.Xml委託, ",")
        Call sub各項目定義変換処理(strWork, 13)

        strWork = Split(mXml画面定義.Xmlレポート, ",")
        Call sub各項目定義変換処理(strWork, 14)

        strWork = Split(mXml画面定義.Xmlレジ, ",")
        Call sub各項目定義変換処理(strWork, 15)

        strWork = Split(mXml画面定義.Xml品番, ",")
        Call sub各項目定義変換処理(strWork, 16)

        strWork = Split(mXml画面定義.Xmlカラー, ",")
        Call sub各項目定義変換処理(strWork, 17)

        strWork = Split(mXml画面定義.Xmlサイズ, ",")
        Call sub各項目定義変換処理(strWork, 18)

        strWork = Split(mXml画面定義.Xml季節, ",")
        Call sub各項目定義変換処理(strWork, 19)

        strWork = Split(mXml画面定義.Xml年月日, ",")
        Call sub各項目定義変換処理(strWork, 20)

        strWork = Split(mXml画面定義.Xml年月日２, ",")
        Call sub各項目定義変換処理(strWork, 21)

        strWork = Split(mXml画面定義.Xml年月日３, ",")
        Call sub各項目定義変換処理(strWork, 22)

        strWork = Split(mXml画面定義.Xml年月日４, ",")
        Call sub各項目定義変換処理(strWork, 23)

        strWork = Split(mXml画面定義.Xmlチェック1, ",")
        Call subチェックボックス定義変換処理(strWork, 1)

        strWork = Split(mXml画面定義.Xmlチェック2, ",")
        Call subチェックボックス定義変換処理(strWork, 2)

        strWork = Split(mXml画面定義.Xmlラジオ1, ",")
        Call subラジオボックス定義変換処理(strWork, 1)

        strWork = Split(mXml画面定義.Xmlラジオ2, ",")
        Call subラジオボックス定義変換処理(strWork, 2)

        strWork = Split(mXml画面定義.Xmlラジオ3, ",")
        Call subラジオボックス定義変換処理(strWork, 3)

        strWork = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        Call sub帳票ヘッダー項目定義変換処理(strWork, 1)

        strWork = Split(mXml画面定義.Xml帳票ヘッダーB, ",")
        Call sub帳票ヘッダー項目定義変換処理(strWork, 2)

        strWork = Split(mXml画面定義.Xml帳票ヘッダーC, ",")
        Call sub帳票ヘッダー項目定義変換処理(strWork, 3)

        strWork = Split(mXml画面定義.Xml帳票ヘッダーD, ",")
        Call sub帳票ヘッダー項目定義変換処理(strWork, 4)

        ' Copied whether empty or not.
        gstrPrinterNm = mXml画面定義.Xmlプリンター   '2016/04/07 add

        ' The command line is parsed last; up to five comma-separated values reach
        ' gudtCommandData.
        strWork = Split(mstrCommand, ",")
        Call subＣｏｍｍａｎｄ項目定義変換処理(strWork)
    End Sub

    '*********************************************************************************
    '　処理概要：チェックボックス定義を項目定義へ移し変え
    '　関数名　：subチェックボックス定義変換処理
    '　引数    ：strData() 読込データ,intI 設定場所
    '　戻値    ：なし
    '*********************************************************************************
    Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        ' Fields convert implicitly from text, so "0001" becomes 1 and "0" becomes False;
        ' non-numeric text in a numeric position throws. The line must split into at least 39
        ' fields, and index 0 is ignored.
        gudtチェックボックス項目Data(intI).mintFlag = strData(1)
        gudtチェックボックス項目Data(intI).mstrGbxNm = strData(2)
        gudtチェックボックス項目Data(intI).mintLocationX = strData(3)
        gudtチェックボックス項目Data(intI).mintLocationY = strData(4)
        gudtチェックボックス項目Data(intI).mintSizeWidth = strData(5)
        gudtチェックボックス項目Data(intI).mintSizeHeight = strData(6)
        gudtチェックボックス項目Data(intI).mblnchkNm1Flag = strData(7)
        gudtチェックボックス項目Data(intI).mintchkNm1_X = strData(8)
        gudtチェックボックス項目Data(intI).mintchkNm1_Y = strData(9)
        gudtチェックボックス項目Data(intI).mstrchkNm1 = strData(10).Trim
        gudtチェックボックス項目Data(intI).mblnchkNm2Flag = strData(11)
        gudtチェックボックス項目Data(intI).mintchkNm2_X = strData(12)
        gudtチェックボックス項目Data(intI).mintchkNm2_Y = strData(13)
        gudtチェックボックス項目Data(intI).mstrchkNm2 = strData(14).Trim
        gudtチェックボックス項目Data(intI).mblnchkNm3Flag = strData(15)
        gudtチェックボックス項目Data(intI).mintchkNm3_X = strData(16)
        gudtチェックボックス項目Data(intI).mintchkNm3_Y = strData(17)
        gudtチェックボックス項目Data(intI).mstrchkNm3 = strData(18).Trim

        gudtチェックボックス項目Data(intI).mblnchkNm4Flag = strData(19)
        gudtチェックボックス項目Data(intI).mintchkNm4_X = strData(20)
        gudtチェックボックス項目Data(intI).mintchkNm4_Y = strData(21)
        gudtチェックボックス項目Data(intI).mstrchkNm4 = strData(22).Trim
        gudtチェックボックス項目Data(intI).mblnchkNm5Flag = strData(23)
        gudtチェックボックス項目Data(intI).mintchkNm5_X = strData(24)
        gudtチェックボックス項目Data(intI).mintchkNm5_Y = strData(25)
        gudtチェックボックス項目Data(intI).mstrchkNm5 = strData(26).Trim

        gudtチェックボックス項目Data(intI).mblnchkNm6Flag = strData(27)
        gudtチェックボックス項目Data(intI).mintchkNm6_X = strData(28)
        gudtチェックボックス項目Data(intI).mintchkNm6_Y = strData(29)
        gudtチェックボックス項目Data(intI).mstrchkNm6 = strData(30).Trim
        gudtチェックボックス項目Data(intI).mblnchkNm7Flag = strData(31)
        gudtチェックボックス項目Data(intI).mintchkNm7_X = strData(32)
        gudtチェックボックス項目Data(intI).mintchkNm7_Y = strData(33)
        gudtチェックボックス項目Data(intI).mstrchkNm7 = strData(34).Trim
        gudtチェックボックス項目Data(intI).mblnchkNm8Flag = strData(35)
        gudtチェックボックス項目Data(intI).mintchkNm8_X = strData(36)
        gudtチェックボックス項目Data(intI).mintchkNm8_Y = strData(37)
        gudtチェックボックス項目Data(intI).mstrchkNm8 = strData(38).Trim

    End Sub
    ''' <summary>
    ''' Same field layout as the check box parser, filling the radio array at intI. For example,
    ''' option 5 of the default Xmlラジオ1 has flag 0 and is stored as unused.
    ''' </summary>
    Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        gudtラジオボックス項目Data(intI).mintFlag = strData(1)
        gudtラジオボックス項目Data(intI).mstrGbxNm = strData(2)
        gudtラジオボックス項目Data(intI).mintLocationX = strData(3)
        gudtラジオボックス項目Data(intI).mintLocationY = strData(4)
        gudtラジオボックス項目Data(intI).mintSizeWidth = strData(5)
        gudtラジオボックス項目Data(intI).mintSizeHeight = strData(6)
        gudtラジオボックス項目Data(intI).mblnchkNm1Flag = strData(7)
        gudtラジオボックス項目Data(intI).mintchkNm1_X = strData(8)
        gudtラジオボックス項目Data(intI).mintchkNm1_Y = strData(9)
        gudtラジオボックス項目Data(intI).mstrchkNm1 = strData(10).Trim
        gudtラジオボックス項目Data(intI).mblnchkNm2Flag = strData(11)
        gudtラジオボックス項目Data(intI).mintchkNm2_X = strData(12)
        gudtラジオボックス項目Data(intI).mintchkNm2_Y = strData(13)
        gudtラジオボックス項目Data(intI).mstrchkNm2 = strData(14).Trim
        gudtラジオボックス項目Data(intI).mblnchkNm3Flag = strData(15)
        gudtラジオボックス項目Data(intI).mintchkNm3_X = strData(16)
        gudtラジオボックス項目Data(intI).mintchkNm3_Y = strData(17)
        gudtラジオボックス項目Data(intI).mstrchkNm3 = strData(18).Trim

        gudtラジオボックス項目Data(intI).mblnchkNm4Flag = strData(19)
        gudtラジオボックス項目Data(intI).mintchkNm4_X = strData(20)
        gudtラジオボックス項目Data(intI).mintchkNm4_Y = strData(21)
        gudtラジオボックス項目Data(intI).mstrchkNm4 = strData(22).Trim
        gudtラジオボックス項目Data(intI).mblnchkNm5Flag = strData(23)
        gudtラジオボックス項目Data(intI).mintchkNm5_X = strData(24)
        gudtラジオボックス項目Data(intI).mintchkNm5_Y = strData(25)
        gudtラジオボックス項目Data(intI).mstrchkNm5 = strData(26).Trim

        gudtラジオボックス項目Data(intI).mblnchkNm6Flag = strData(27)
        gudtラジオボックス項目Data(intI).mintchkNm6_X = strData(28)
        gudtラジオボックス項目Data(intI).mintchkNm6_Y = strData(29)
        gudtラジオボックス項目Data(intI).mstrchkNm6 = strData(30).Trim
        gudtラジオボックス項目Data(intI).mblnchkNm7Flag = strData(31)
        gudtラジオボックス項目Data(intI).mintchkNm7_X = strData(32)
        gudtラジオボックス項目Data(intI).mintchkNm7_Y = strData(33)
        gudtラジオボックス項目Data(intI).mstrchkNm7 = strData(34).Trim
        gudtラジオボックス項目Data(intI).mblnchkNm8Flag = strData(35)
        gudtラジオボックス項目Data(intI).mintchkNm8_X = strData(36)
        gudtラジオボックス項目Data(intI).mintchkNm8_Y = strData(37)
        gudtラジオボックス項目Data(intI).mstrchkNm8 = strData(38).Trim

    End Sub
    '*********************************************************************************
    '　処理概要：画面定義データを項目定義へ移し変え
    '　関数名　：sub各項目定義変換処理
    '　引数    ：strData() 読込データ,intI 設定場所
    '　戻値    ：なし
    '*********************************************************************************
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        '＊＊     諸事情によりCSVファイルから定義数を取得出来ない為、暗黙取得
        gudt項目Data(intI).mstrName = strData(1)
        ' Flag values used elsewhere: 0 leaves the item out of the query conditions, 1 uses typed
        ' boxes, and for store, department, supplier and maker 10 and 11 use the free selection
        ' lists.
        gudt項目Data(intI).mintFlag = strData(2)
        gudt項目Data(intI).mintKey = strData(3)
        gudt項目Data(intI).mintPosX = strData(4)
        gudt項目Data(intI).mintPosY = strData(5)
        gudt項目Data(intI).mintIndex = strData(6)
        gudt項目Data(intI).mintTabStop = strData(7)
        gudt項目Data(intI).mintHome = strData(8)
        gudt項目Data(intI).mintOrder = strData(9)
        gudt項目Data(intI).mintNoteFlag = strData(10)
        gudt項目Data(intI).mstrNoteContents = strData(11)
        ' The To flag is read only for Flag 1; any other flag forces 0, so such items use the From
        ' box as both bounds when they take typed ranges.
        If gudt項目Data(intI).mintFlag = 1 Then
            gudt項目Data(intI).mintToTxtFlag = strData(12)
        Else
            gudt項目Data(intI).mintToTxtFlag = 0
        End If
        ' Item 16 keeps its bounds as text, with To trimmed, because its default bounds are blank
        ' and letters. Every other item converts fields 13 and 14 to Long, e.g. "0000000099999"
        ' becomes 99999.
        If intI = 16 Then
            gudt項目Data(intI).mstrInitFrom = strData(13)
            gudt項目Data(intI).mstrInitTo = strData(14).Trim
        Else
            gudt項目Data(intI).mlngInitFrom = strData(13)
            gudt項目Data(intI).mlngInitTo = strData(14)
        End If
        gudt項目Data(intI).mintNnsMaxByte = strData(15)
        gudt項目Data(intI).mintCopyFlag = strData(16)
        gudt項目Data(intI).mstrMemo1 = strData(17)
        gudt項目Data(intI).mstrMemo2 = strData(18)
    End Sub

    '*********************************************************************************
    '　処理概要：コマンドライン情報を項目定義へ移し変え
    '　関数名　：subＣｏｍｍａｎｄ項目定義変換処理
    '　引数    ：strData() 読込データ
    '　戻値    ：なし
    '*********************************************************************************
    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)
        ' Copies field n to gudtCommandData(n+1) for the first five fields and ignores the rest.
        ' For example "2,X" sets (1) to "2" and (2) to "X" and leaves 3 to 5 unchanged; an empty
        ' command line still sets (1) to "".
        Dim intI As Integer
        For intI = 0 To strData.GetUpperBound(0)
            Select Case intI
                Case 0
                    gudtCommandData(1).mstrConnand = strData(0)
                Case 1
                    gudtCommandData(2).mstrConnand = strData(1)
                Case 2
                    gudtCommandData(3).mstrConnand = strData(2)
                Case 3
                    gudtCommandData(4).mstrConnand = strData(3)
                Case 4
                    gudtCommandData(5).mstrConnand = strData(4)
            End Select

        Next
    End Sub

    '*********************************************************************************
    '　処理概要：帳票ヘッダー情報をXMLへ移し変え
    '　関数名　：sub帳票ヘッダー項目定義変換処理
    '　引数    ：strData() 読込データ,intI 設定場所
    '　戻値    ：なし
    '*********************************************************************************
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        ' Needs at least 31 fields; empty positions are stored as empty strings.
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm1 = strData(1)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm2 = strData(2)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm3 = strData(3)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm4 = strData(4)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm5 = strData(5)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm6 = strData(6)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm7 = strData(7)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm8 = strData(8)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm9 = strData(9)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm10 = strData(10)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm11 = strData(11)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm12 = strData(12)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm13 = strData(13)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm14 = strData(14)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm15 = strData(15)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm16 = strData(16)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm17 = strData(17)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm18 = strData(18)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm19 = strData(19)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm20 = strData(20)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm21 = strData(21)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm22 = strData(22)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm23 = strData(23)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm24 = strData(24)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm25 = strData(25)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm26 = strData(26)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm27 = strData(27)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm28 = strData(28)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm29 = strData(29)
        gudt帳票ヘッダー項目Data(intI).mstrHeaderNm30 = strData(30)
    End Sub

    '***************************************************************************************
    '　機能　：在庫データ取得処理
    '　関数名：SubZAIKO_GET_Main
    '　引数　：
    '　戻り値：なし
    '　備考　：
    '*************************************************************************************
    Private Sub SubZAIKO_GET_Main()
        ' Rebuilds stored stock in two aggregation passes. subSyohn_Get_TANAKAN first loads the
        ' current store/product pairs into gdtbZAIKO with FLAG True. The second pass sums quantity
        ' and amounts per store and product, and each row is then written through Fnc商品在庫_設定
        ' inside one transaction, committed only when every row succeeds.
        Dim dROW As DataRow
        Dim Bln登録 As Boolean = True

        '' フラグエリアにデータのセット -------------------------------->>>>>
        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 0
        gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
        gFrmプリント範囲.CntFP.mcntFPstrMsg = "在庫データ取得中です。"
        gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
        gFrmプリント範囲.CntFP.Refresh()

        ' Both key tables are emptied first; the columns set up in Shown stay.
        gdtbZAIKO.Clear()
        gdtbSyohn_Z.Clear()
        subSyohn_Get_TANAKAN()

        With gFrm集計明細
            ' subPara_new resets the aggregation parameters; sub集計明細_共通項目作成 then applies the
            ' screen filters before the date and grouping settings below override theirs.
            .subPara_new()

            .gintDataTableNo = 1
            .gintBaraType = 1
            .gblnFrmDisp = True
            .gintTanaDate = 0
            .gblnTanaJanFlag = True

            ' Optimizer hint text for three index choices, handed to the aggregation form as is.
            .gParaヒント(4).strHinto = " /*+ INDEX(urtzm urtzm_idx_3) */ "    '2017/07/19 add
            .gParaヒント(6).strHinto = " /*+ INDEX(sitzm sitzm_idx_3) */ "    '2017/07/19 add
            .gParaヒント(8).strHinto = " /*+ INDEX(idotz idotz_idx_3) */ "    '2017/07/19 add

            Call sub集計明細_共通項目作成()
            ' From and To are both today's date as a yyyyMMdd number, with the date condition
            ' switched off.
            .gPara基本(1).lngFrom = Format(Now, "yyyyMMdd")
            .gPara基本(1).lngTo = Format(Now, "yyyyMMdd")
            .gPara基本(1).blnWhereFlag = False
            '2021/02/25 add
            Select Case gintZAIKO_GET
                Case 1, 2
                    .gPara基本(3).blnWhereFlag = False
                    .gPara基本(5).blnWhereFlag = False
                    .gPara基本(6).blnWhereFlag = False
                    .gPara基本(7).blnWhereFlag = False
                    .gPara基本(8).blnWhereFlag = False
            End Select
            '2021/02/25 add

            .gPara基本(3).intGroup = 0
            .gPara基本(10).intGroup = 1

            .gPara取得(1).blnGetFlag = True
            .gPara取得(1).intTotal41 = 1
            .gPara取得(7).blnGetFlag = True
            .gPara取得(7).intTotal41 = 1
            .gPara取得(8).blnGetFlag = True
            .gPara取得(8).intTotal41 = 1
            .gPara取得(9).blnGetFlag = True
            .gPara取得(9).intTotal41 = 1
            .gPara取得(10).blnGetFlag = True
            .gPara取得(10).intTotal41 = 1
            .gPara取得(11).blnGetFlag = True
            .gPara取得(11).intTotal41 = -1

            .gPara取得(41).blnGetFlag = True
            .gPara明細(1).blnGetFlag = True
            .gPara明細(2).blnGetFlag = True
            .gPara明細(3).blnGetFlag = True

            ' The aggregation runs while this dialog is shown; its result is read from
            ' gudtOutTable_1 after it returns.
            .ShowDialog()
        End With

        ' Merges the second-pass rows into gdtbZAIKO, adding to first-pass rows or creating rows
        ' with FLAG False.
        subdtbData_To_dtbZAIKO_Syori()

        If gdtbZAIKO.Rows.Count > 0 Then
            With gobjSyohn
                ' The transaction is begun on mcnnMate, the same connection gobjSyohn received in
                ' Load.
                .mtrnOracle = mcnnMate.BeginTransaction
                .mintKaisya = gintIni会社
                .sub商品_Clear_All()
                .mudtSYOHN(0).mintTNMTNO = gintIni端末
                .mudtSYOHN(0).mstrPGMID = gstrPGMID

                ' The progress maximum is the last row index, and the bar moves to each row's
                ' index as it is written.
                gFrmプリント範囲.CntFP.mcntFPintPbar(0) = gdtbZAIKO.Rows.Count - 1
                For intI As Integer = 0 To gdtbZAIKO.Rows.Count - 1
                    gFrmプリント範囲.CntFP.mcntFPintPbar(1) = intI
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
                    dROW = gdtbZAIKO.Rows(intI)
                    ' On the first failing row Bln登録 becomes False and the loop stops, so the
                    ' Commit below is skipped.
                    If .Fnc商品在庫_設定(dROW) = False Then
                        Bln登録 = False
                        Exit For
                    End If
                Next

                If Bln登録 Then
                    .mtrnOracle.Commit()
                End If
            End With
        End If

        ' Clears progress and message even when no rows were written.
        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 0
        gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
        gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
        gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
        gFrmプリント範囲.CntFP.Refresh()

    End Sub

    Private Sub subdtbData_To_dtbZAIKO_Syori()
        ' Passes each aggregation output row, in order, to subZaikoData_Syori; the output table is
        ' the one left by the dialog in SubZAIKO_GET_Main.
        Dim intI As Integer
        Dim intCount As Integer
        With gFrm集計明細
            intCount = .gudtOutTable_1.Rows.Count
            For intI = 0 To intCount - 1
                Call subZaikoData_Syori(.gudtOutTable_1.Rows(intI))
            Next
        End With
    End Sub

    ''//商品別に合計を作る
    '商品配列を検索して同じだったら、総数と金額に加算する
    Private Sub subZaikoData_Syori(ByVal dROW As DataRow)
        ' Looks up gdtbZAIKO by store then product code; this key order must match the PrimaryKey
        ' built in subZaikoDataTable_Set. Example: output rows (store 3, product 100, TOT1_KOSU 5)
        ' and (3, 100, -2) leave one row with ZKOSU 3 when none existed before.
        Dim dRowFind As DataRow
        Dim TENCD As Integer
        Dim SYCD As Long
        Dim Bln登録 As Boolean = True

        Dim strKEY(1) As Object               '検索用文字型キーエリアの設定

        TENCD = dROW("GTENPO")
        SYCD = dROW("GSYOHN")

        strKEY(0) = TENCD
        strKEY(1) = SYCD

        dRowFind = gdtbZAIKO.Rows.Find(strKEY)

        If dRowFind Is Nothing Then
            subZaiko_Insert(TENCD, SYCD, dROW)
        Else
            Call subZaiko_Update(dRowFind, dROW)

        End If

    End Sub

    Private Sub subZaiko_Insert(ByVal intTenpo As Integer, ByVal lngCD As Long, ByVal drow As DataRow)
        ' NewRow fills ZKOSU, ZDKEI and ZUKEI with their default 0, so the sums in subZaiko_Update
        ' start from zero; the row is added only after they are set.
        Dim newRow As DataRow = gdtbZAIKO.NewRow()

        newRow("TENPO") = intTenpo
        newRow("CD") = lngCD
        newRow("FLAG") = False
        Call subZaiko_Update(newRow, drow)

        gdtbZAIKO.Rows.Add(newRow)
    End Sub

    Private Sub subZaiko_Update(ByVal Findrow As DataRow, ByVal drow As DataRow)
        ' Adds the TOT1 quantity and the two amounts to the stored row; these input columns must
        ' not be DBNull, since CDec of DBNull throws.
        Findrow("ZKOSU") = CDec(Findrow("ZKOSU")) + CDec(drow("TOT1_KOSU"))         ' 総数
        Findrow("ZDKEI") = CDec(Findrow("ZDKEI")) + CDec(drow("TOT1_DKEI"))         ' 粗利
        Findrow("ZUKEI") = CDec(Findrow("ZUKEI")) + CDec(drow("TOT1_UKEI"))         ' 粗利
    End Sub

    '***************************************************************************************
    '　処理概要：全翻用在庫一覧表の取得
    '　関数名　：subSyohn_Get_TANAKAN
    '　引　数　：なし
    '　戻り値　：なし
    '***************************************************************************************

    Private Sub subSyohn_Get_TANAKAN()
        ' First pass of the rebuild runs the aggregation form with only value request 68 enabled.
        ' Each returned store/product pair becomes a row of gdtbSyohn_Z and gdtbZAIKO, and
        ' gdtbSyohn_Z then goes to FncTANAKAN_SET_MT0714_Go with company, store and terminal set.
        Dim objTana As clsTANAKAN_SUB.mclsTANAKAN_SUB

        With gFrm集計明細
            .subPara_new()

            .gintDataTableNo = 1
            .gintBaraType = 1
            .gblnFrmDisp = True
            .gintTanaDate = 0
            .gParaヒント(4).strHinto = " /*+ INDEX(urtzm urtzm_idx_3) */ "    '2017/07/19 add
            .gParaヒント(6).strHinto = " /*+ INDEX(sitzm sitzm_idx_3) */ "    '2017/07/19 add
            .gParaヒント(8).strHinto = " /*+ INDEX(idotz idotz_idx_3) */ "    '2017/07/19 add

            ' Same filters, hints, date and grouping as SubZAIKO_GET_Main, but without the
            ' mode-dependent removal of conditions.
            Call sub集計明細_共通項目作成()
            .gPara基本(1).lngFrom = Format(Now, "yyyyMMdd")
            .gPara基本(1).lngTo = Format(Now, "yyyyMMdd")
            .gPara基本(1).blnWhereFlag = False

            .gPara基本(3).intGroup = 0
            .gPara基本(10).intGroup = 1

            .gPara取得(68).blnGetFlag = True

            .ShowDialog()
        End With

        subDatatable_To_Syohn_H()

        ' A new helper instance per call, released after use.
        objTana = New clsTANAKAN_SUB.mclsTANAKAN_SUB
        objTana.mintKAISYA = gintIni会社
        objTana.mintTENPO = gintIni店舗
        objTana.mintTNMTNO = gintIni端末

        Call objTana.FncTANAKAN_SET_MT0714_Go(gdtbSyohn_Z)
        objTana = Nothing

    End Sub

    Private Sub subDatatable_To_Syohn_H()
        ' For each output row, adds a key-only row to gdtbSyohn_Z and a zero-stock row with FLAG
        ' True to gdtbZAIKO. Rows.Add throws on a repeated store/product pair, so the output must
        ' hold each pair once. subZaikoData_Syori later finds these FLAG True rows and adds to
        ' them.
        Dim dROW_H As DataRow
        Dim intI As Integer
        Dim intCount As Integer
        Dim intTenpo As Integer
        Dim lngShohn As Long
        Dim strKEY(1) As Object               '検索用文字型キーエリアの設定

        With gFrm集計明細
            intCount = .gudtOutTable_1.Rows.Count
            For intI = 0 To intCount - 1
                intTenpo = .gudtOutTable_1.Rows(intI)("GTENPO")
                lngShohn = .gudtOutTable_1.Rows(intI)("GSYOHN")

                ' Key情報の設定（全翻用在庫一覧表）
                dROW_H = gdtbSyohn_Z.NewRow

                dROW_H("TENPO") = intTenpo
                dROW_H("SYOHN") = lngShohn
                gdtbSyohn_Z.Rows.Add(dROW_H)

                dROW_H = gdtbZAIKO.NewRow()

                dROW_H("TENPO") = intTenpo
                dROW_H("CD") = lngShohn
                dROW_H("FLAG") = True
                gdtbZAIKO.Rows.Add(dROW_H)

            Next
        End With

    End Sub

    '---------------------------------------------
    '   店舗選択
    '---------------------------------------------

    '*****************************************
    '   外部画面説定子
    '*****************************************
    Public Sub gFrmプリント範囲_TxtIn(ByVal e As Integer)


    End Sub

    Public Sub gFrmプリント範囲_ShownGo()
        ' Runs when the range form is shown: lets the report From box accept negatives down to
        ' -9999, restores the title in header slot 0 and focuses the store From box.
        With gFrmプリント範囲
            .txtレポートFrom.NnsMinValue = -9999
            .txtレポートFrom.Nnsﾏｲﾅｽ = True

            .CntHP.mcntHP_NAME(0) = gHeaderTitle
            .CntHP.mcntHP_Disp()

            .txt店舗From.Focus()
        End With
    End Sub
    Public Sub gFrmプリント範囲_Disp_New_Go()
        ' Derives the day and month range around the start date through gobj日付管理, then fills both
        ' date range pairs with the month bounds formatted "0000/00/00", e.g. 12345678 shows as
        ' "1234/56/78".
        With gobj日付管理
            .mintStartDate = gintSTART_Date
            .mintEndDate = gintSTART_Date
            Call .Fnc日付範囲取得()
            Call .Fnc年月範囲取得()
        End With

        With gFrmプリント範囲
            gFrmプリント範囲.txt年月日From.text = Format(gobj日付管理.mintStart月日付, "0000/00/00")
            gFrmプリント範囲.txt年月日２From.text = Format(gobj日付管理.mintStart月日付, "0000/00/00")
            gFrmプリント範囲.txt年月日To.text = Format(gobj日付管理.mintEnd月日付, "0000/00/00")
            gFrmプリント範囲.txt年月日２To.text = Format(gobj日付管理.mintEnd月日付, "0000/00/00")

            ' Focus goes to store From when the store item has Flag 1; otherwise it goes to the
            ' date From box and the free store selection opens.
            If .gudt項目Data(1).mintFlag = 1 Then
                .txt店舗From.Focus()
            Else
                .txt年月日From.Focus()
                .Sub店舗自由選択()
            End If
        End With
    End Sub
    Public Sub gFrmプリント範囲_TxtChg(ByVal e As Integer)
        With gFrmプリント範囲

        End With
    End Sub
    Public Sub gFrmプリント範囲_Lost(ByVal e As Integer)
        ' Returns when the range form is already gone; the cancel flag is reset after every
        ' lost-focus event, so it affects only one.
        If gFrmプリント範囲 Is Nothing Then Exit Sub
        With gFrmプリント範囲
            If Not .mblnChk_Cancel Then

            End If
            .mblnChk_Cancel = False
        End With
    End Sub

    Public Sub gFrmプリント範囲_Rbn1Chg(ByVal e As Integer)
        With gFrmプリント範囲
            Select Case e
                Case 1
                Case 2
                Case 3
                Case 4
                Case 5
            End Select
        End With
    End Sub

    Public Sub gFrmプリント範囲_Rbn2Chg(ByVal e As Integer)
        With gFrmプリント範囲
            Select Case e
                Case 1
                Case 2
                Case 3
                Case 4
                Case 5
            End Select
        End With
    End Sub

    Public Sub gFrmプリント範囲_Rbn3Chg(ByVal e As Integer)
        With gFrmプリント範囲
            Select Case e
                Case 1
                Case 2
                Case 3
                Case 4
                Case 5
            End Select
        End With
    End Sub

    Public Sub gFrmプリント範囲_Chk1Chg(ByVal e As Integer)
        With gFrmプリント範囲
            Select Case e
                Case 1
                Case 2
                Case 3
                Case 4
                Case 5
            End Select
        End With
    End Sub

    Public Sub gFrmプリント範囲_Chk2Chg(ByVal e As Integer)
        With gFrmプリント範囲
            Select Case e
                Case 1
                Case 2
                Case 3
                Case 4
                Case 5
            End Select
        End With
    End Sub
    Public Sub gFrmプリント範囲_Got(ByVal e As Integer)
        ' A repeated code does nothing. Code 105 opens the free season selection only the first
        ' time, tracked by mblnkisetFree_Get.
        If mintBakGot_e = e Then Exit Sub
        mintBakGot_e = e
        With gFrmプリント範囲
            Select Case e
                Case 105
                    If mblnkisetFree_Get = True Then Exit Sub
                    Call .Sub季節自由選択
                    mblnkisetFree_Get = True

            End Select
        End With
    End Sub
    Private Sub subdtbData_To_dtbMain_Syori(ByVal intType As Integer)
        ' Feeds every row of gdtbSyohn_H, as read by Fnc商品速報在庫取得, to subRowData_Syori.
        Dim intI As Integer
        Dim intCount As Integer
        '               　元配列
        '   ┌────────────────┬───────┐
        '   │   商品        │商品小計    .│
        '   └────────────────┴───────┘
        '       配列追加
        intCount = gdtbSyohn_H.Rows.Count
        For intI = 0 To intCount - 1
            subRowData_Syori(gdtbSyohn_H.Rows(intI))

        Next
    End Sub

    '商品別に合計を作る
    '商品配列を検索して同じだったら、総数と金額に加算する
    Private Sub subRowData_Syori(ByVal dROW As DataRow)
        ' gdtbMain is keyed by product alone, so rows of one product from different stores merge
        ' into one line, spread across the store columns by subMain_Update.
        Dim dRowFind As DataRow
        Dim lngShohn As Long
        Dim strKEY(0) As Object               '検索用文字型キーエリアの設定

        lngShohn = dROW("CD")

        strKEY(0) = lngShohn

        dRowFind = gdtbMain.Rows.Find(strKEY)

        If dRowFind Is Nothing Then
            subMain_Insert(dROW)
        Else
            Call subMain_Update(dRowFind, dROW)

        End If

    End Sub
    Private Sub subMain_Insert(ByVal dRow As DataRow)
        ' Descriptive columns come from the first row seen for a product; later rows of that
        ' product only add quantities. SIIRE keeps its default 0, and MAKERNM takes the result of
        ' fncMaker_Nm_Get.
        Dim drowNew As DataRow = gdtbMain.NewRow()

        drowNew("SYOHN") = CLng(dRow("CD"))
        drowNew("SNAME") = CStr(dRow("NM"))
        drowNew("BUNRI") = CInt(dRow("BUNRI"))
        drowNew("BUMON") = CInt(dRow("BUMON"))
        drowNew("MAKER") = CInt(dRow("MAKER"))

        drowNew("MAKERNM") = fncMaker_Nm_Get(dRow("MAKER"))

        Call subMain_Update(drowNew, dRow)
        gdtbMain.Rows.Add(drowNew)

    End Sub
    Private Sub subMain_Update(ByVal rowFind As DataRow, ByVal dRow As DataRow)
        ' The store's position n in gudtTenpo, from 1 to gintTenpo_Max with at most 10, picks
        ' column KOSUn, and KOSU0 keeps the total. Example: with gudtTenpo(1) = 3 and gudtTenpo(2)
        ' = 7, a row for store 7 with ZKOSU 4 adds 4 to KOSU2 and KOSU0; a row for a store not in
        ' the list adds nothing.
        Dim intI As Integer
        Dim intTenpo As Integer
        Dim intTenpo_W As Integer

        intTenpo = dRow("TENPO")

        For intI = 1 To gintTenpo_Max
            intTenpo_W = gudtTenpo(intI).intTenpo
            If intTenpo = intTenpo_W Then
                Select Case intI
                    Case 1
                        rowFind("KOSU1") = CDec(rowFind("KOSU1")) + CDec(dRow("ZKOSU"))
                    Case 2
                        rowFind("KOSU2") = CDec(rowFind("KOSU2")) + CDec(dRow("ZKOSU"))
                    Case 3
                        rowFind("KOSU3") = CDec(rowFind("KOSU3")) + CDec(dRow("ZKOSU"))
                    Case 4
                        rowFind("KOSU4") = CDec(rowFind("KOSU4")) + CDec(dRow("ZKOSU"))
                    Case 5
                        rowFind("KOSU5") = CDec(rowFind("KOSU5")) + CDec(dRow("ZKOSU"))
                    Case 6
                        rowFind("KOSU6") = CDec(rowFind("KOSU6")) + CDec(dRow("ZKOSU"))
                    Case 7
                        rowFind("KOSU7") = CDec(rowFind("KOSU7")) + CDec(dRow("ZKOSU"))
                    Case 8
                        rowFind("KOSU8") = CDec(rowFind("KOSU8")) + CDec(dRow("ZKOSU"))
                    Case 9
                        rowFind("KOSU9") = CDec(rowFind("KOSU9")) + CDec(dRow("ZKOSU"))
                    Case 10
                        rowFind("KOSU10") = CDec(rowFind("KOSU10")) + CDec(dRow("ZKOSU"))
                End Select
                ' Inside the match, so only stores listed in gudtTenpo count toward the total.
                rowFind("KOSU0") = CDec(rowFind("KOSU0")) + CDec(dRow("ZKOSU"))
                Exit For

            End If
        Next
    End Sub
    Private Sub subMainDataTable_Set()

        ' SYOHN is the primary key used by Rows.Find in subRowData_Syori. KOSU0 holds the total
        ' and KOSU1 to KOSU10 one column per selected store, matching the ten-store limit in
        ' Fnc店舗数_Check; the 0 defaults let subMain_Update add to fresh rows.
        gdtbMain.Clear()
        Dim kye(0) As DataColumn '主キー用の列配列　※めっちゃ重要！！

        kye(0) = gdtbMain.Columns.Add("SYOHN", GetType(Long))
        gdtbMain.Columns("SYOHN").DefaultValue = 0
        gdtbMain.PrimaryKey = kye

        gdtbMain.Columns.Add("SNAME", GetType(String))
        gdtbMain.Columns("SNAME").DefaultValue = ""
        gdtbMain.Columns.Add("BUNRI", GetType(Integer))
        gdtbMain.Columns("BUNRI").DefaultValue = 0
        gdtbMain.Columns.Add("BUMON", GetType(Integer))
        gdtbMain.Columns("BUMON").DefaultValue = 0
        gdtbMain.Columns.Add("SIIRE", GetType(Integer))
        gdtbMain.Columns("SIIRE").DefaultValue = 0
        gdtbMain.Columns.Add("MAKER", GetType(Integer))
        gdtbMain.Columns("MAKER").DefaultValue = 0
        gdtbMain.Columns.Add("MAKERNM", GetType(String))
        gdtbMain.Columns("MAKERNM").DefaultValue = ""
        gdtbMain.Columns.Add("KOSU0", GetType(Decimal))
        gdtbMain.Columns("KOSU0").DefaultValue = 0

        gdtbMain.Columns.Add("KOSU1", GetType(Decimal))
        gdtbMain.Columns("KOSU1").DefaultValue = 0
        gdtbMain.Columns.Add("KOSU2", GetType(Decimal))
        gdtbMain.Columns("KOSU2").DefaultValue = 0
        gdtbMain.Columns.Add("KOSU3", GetType(Decimal))
        gdtbMain.Columns("KOSU3").DefaultValue = 0
        gdtbMain.Columns.Add("KOSU4", GetType(Decimal))
        gdtbMain.Columns("KOSU4").DefaultValue = 0
        gdtbMain.Columns.Add("KOSU5", GetType(Decimal))
        gdtbMain.Columns("KOSU5").DefaultValue = 0

        gdtbMain.Columns.Add("KOSU6", GetType(Decimal))
        gdtbMain.Columns("KOSU6").DefaultValue = 0
        gdtbMain.Columns.Add("KOSU7", GetType(Decimal))
        gdtbMain.Columns("KOSU7").DefaultValue = 0
        gdtbMain.Columns.Add("KOSU8", GetType(Decimal))
        gdtbMain.Columns("KOSU8").DefaultValue = 0
        gdtbMain.Columns.Add("KOSU9", GetType(Decimal))
        gdtbMain.Columns("KOSU9").DefaultValue = 0
        gdtbMain.Columns.Add("KOSU10", GetType(Decimal))
        gdtbMain.Columns("KOSU10").DefaultValue = 0

    End Sub

    Private Sub subSyohn_Z_Set()
        ' Gives gdtbSyohn_Z a key of store and product, which makes subDatatable_To_Syohn_H reject
        ' repeated pairs; gdtbSyohn_H is emptied here as well.
        Dim kye(1) As DataColumn '主キー用の列配列　※めっちゃ重要！！

        gdtbSyohn_H.Clear()

        kye(0) = gdtbSyohn_Z.Columns.Add("TENPO", GetType(Integer))
        kye(1) = gdtbSyohn_Z.Columns.Add("SYOHN", GetType(Long))
        gdtbSyohn_Z.PrimaryKey = kye

        gdtbSyohn_Z.Columns("TENPO").DefaultValue = 0
        gdtbSyohn_Z.Columns("SYOHN").DefaultValue = 0

    End Sub

    Private Sub subZaikoDataTable_Set()
        ' Key order, store then CD, must match the key array built in subZaikoData_Syori. FLAG
        ' defaults to False and the sums to 0, so additions work on fresh rows.
        Dim kye(1) As DataColumn '主キー用の列配列　※めっちゃ重要！！

        gdtbZAIKO.Clear()

        kye(0) = gdtbZAIKO.Columns.Add("TENPO", GetType(Integer))
        kye(1) = gdtbZAIKO.Columns.Add("CD", GetType(Long))
        gdtbZAIKO.PrimaryKey = kye

        gdtbZAIKO.Columns("TENPO").DefaultValue = 0
        gdtbZAIKO.Columns("CD").DefaultValue = 0

        gdtbZAIKO.Columns.Add("FLAG", GetType(Boolean))
        gdtbZAIKO.Columns.Add("ZKOSU", GetType(Decimal))
        gdtbZAIKO.Columns.Add("ZDKEI", GetType(Decimal))
        gdtbZAIKO.Columns.Add("ZUKEI", GetType(Decimal))

        gdtbZAIKO.Columns("FLAG").DefaultValue = False
        gdtbZAIKO.Columns("ZKOSU").DefaultValue = 0
        gdtbZAIKO.Columns("ZDKEI").DefaultValue = 0
        gdtbZAIKO.Columns("ZUKEI").DefaultValue = 0

    End Sub


    Private Sub gFrmプリント範囲_Out(ByVal e As Integer)
        ' Dispatches key codes from the range form. 17 opens the settings dialog and redraws the
        ' keys; 1 copies back the operator and closes both forms; 12 validates, optionally
        ' rebuilds stock, reads the data and shows the result.
        Dim objRptPrint As New mFrmRptPrint

        '' フラグエリアにデータのセット -------------------------------->>>>>
        With gFrmプリント範囲
            ' Progress maximum 20 and an empty message are set before any key action.
            .CntFP.mcntFPintPbar(0) = 20
            .CntFP.mcntFPintPbar(1) = 0
            .CntFP.cntsubFP_Disp(6)

            .CntFP.mcntFPstrMsg = ""
            .CntFP.cntsubFP_Disp(5)

            Select Case e
                Case 17
                    Dim objFrm As New FrmMT2451_設定
                    ''更新画面は表示するだけ

                    Call objFrm.ShowDialog
                    objFrm.Dispose()
                    objFrm = Nothing
                    .CntFP.cntsubFP_Disp(1)

                Case 1
                    '担当Start
                    glngIni担当者 = .glngIni担当者
                    ' The operator from the range form is copied first, so FormClosed saves it;
                    ' closing the range form also ends its ShowDialog in Shown.
                    .Close()
                    Me.Close()

                Case 12
                    ' The display form opens only when validation passes and Fncデータ取得開始 returns
                    ' True, meaning gdtbMain holds at least one row.
                    If fnc実行条件チェック() Then
                        If Fncデータ取得開始() Then
                            '''1 データはある・・呼び出し再検索
                            Call sub表示実行()
                        End If
                    End If
            End Select
        End With
        objRptPrint.Dispose()
        e = Nothing
    End Sub

    Private Function Fncデータ取得開始() As Boolean
        '' フラグエリアにデータのセット -------------------------------->>>>>
        Dim MESSAGE As String = "商品在庫を再計算しますか" & vbCrLf & vbCrLf
        Dim result As DialogResult

        ' The result comes only from Fncデータ取得実行, which always runs. Declining the question in mode
        ' 2, or any mode other than 1 and 2, skips just the rebuild and reads the stored stock.
        Fncデータ取得開始 = False

        Select Case gintZAIKO_GET
            Case 1
                Call SubZAIKO_GET_Main()
            Case 2
                result = MessageBox.Show(MESSAGE, "確認", MessageBoxButtons.YesNo)
                If result = DialogResult.Yes Then
                    Call SubZAIKO_GET_Main()
                End If

        End Select

        'ここで在庫集計
        Fncデータ取得開始 = Fncデータ取得実行()

    End Function

    Private Function fnc実行条件チェック() As Boolean
        ' An input error on the range form stops at once, with message 17 in the function panel.
        ' Otherwise the result is the store check's, and the zero-stock option and display order
        ' are stored either way. gintRbn1_Type keeps its earlier value when none of the four
        ' buttons is checked.
        fnc実行条件チェック = True
        With gFrmプリント範囲
            If .mblnERR_On = True Then
                '//'2014/11/19 add
                With gobjCommDB
                    If .FncGET_MSG(17, 17) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                fnc実行条件チェック = False
                Exit Function
            End If


            fnc実行条件チェック = Fnc店舗数_Check()

            gblnChk2_1 = .chk2_1.Checked

            ''表示順指定
            If .rbn1_1.Checked = True Then
                gintRbn1_Type = 1
            ElseIf .rbn1_2.Checked = True Then
                gintRbn1_Type = 2
            ElseIf .rbn1_3.Checked = True Then
                gintRbn1_Type = 3
            ElseIf .rbn1_4.Checked = True Then
                gintRbn1_Type = 4
            End If

        End With
    End Function

    Private Function Fnc店舗数_Check() As Boolean
        ' Rebuilds gudtTenpo from scratch as a list from index 1 of at most ten stores, with index
        ' 0 unused. Flag 1 uses the typed range against the range form's store table, 10 and 11
        ' the free selection, and any other flag returns False; every False result shows the same
        ' message.
        Fnc店舗数_Check = True
        ReDim gudtTenpo(-1)
        gintTenpo_Max = 0

        Select Case gudt項目Data(1).mintFlag
            Case 1
                Fnc店舗数_Check = Fnc店舗_Chk_FromTo()
            Case 10, 11
                Fnc店舗数_Check = Fnc店舗_Chk_Free()
            Case Else
                Fnc店舗数_Check = False
        End Select
        If Fnc店舗数_Check = False Then
            MsgBox("在庫対象店舗が、１０店舗を超えています。" & vbCrLf & vbCrLf & "指定は、１０店舗以内にしてください。")
        End If
    End Function
    Private Function Fnc店舗_Chk_FromTo() As Boolean
        ' Counts stores in gdtbTenpo whose CD lies within From to To inclusive; the eleventh match
        ' returns False with ten stores already stored. Example: From 1, To 5 with stores 1, 2 and
        ' 4 gives gintTenpo_Max 3 and gudtTenpo(1 to 3) = 1, 2, 4.
        Dim dRow As DataRow
        Dim intI As Integer, intMax As Integer
        Dim intTenp_F As Integer
        Dim intTenp_To As Integer
        Fnc店舗_Chk_FromTo = True
        With gFrmプリント範囲

            intTenp_F = .txt店舗From.Text
            intTenp_To = .txt店舗To.Text
            ''1 FromToの間をセットする
            '''MAXの取得エリアデータに対してFromToの値をいれていく 
            intMax = .gdtbTenpo.Rows.Count - 1
            gintTenpo_Max = 0
            For intI = 0 To intMax
                dRow = .gdtbTenpo.Rows(intI)
                If CInt(dRow("CD")) >= intTenp_F AndAlso CInt(dRow("CD")) <= intTenp_To Then
                    gintTenpo_Max = gintTenpo_Max + 1
                    If gintTenpo_Max > 10 Then
                        Fnc店舗_Chk_FromTo = False
                        Exit Function

                    End If
                    ' ReDim Preserve keeps the earlier entries while adding index n.
                    ReDim Preserve gudtTenpo(gintTenpo_Max)  '//
                    gudtTenpo(gintTenpo_Max).intTenpo = dRow("CD")
                    gudtTenpo(gintTenpo_Max).strTenpoNM = dRow("NM")
                End If
            Next
        End With
    End Function
    Private Function Fnc店舗_Chk_Free() As Boolean
        ' Same ten-store limit for the free selection: selected entries of the store selection
        ' form, indexed from 0, are copied to gudtTenpo from index 1 with names trimmed.
        Dim intI As Integer


        Fnc店舗_Chk_Free = True

        With gFrmプリント範囲.gFrm店舗選択
            gintTenpo_Max = 0
            For intI = 0 To .mintTenpo_Max - 1
                If .mudtTENPO_SET(intI).blnTSEL = True Then     'ON
                    gintTenpo_Max = gintTenpo_Max + 1
                    If gintTenpo_Max > 10 Then
                        Fnc店舗_Chk_Free = False
                        Exit Function

                    End If
                    ReDim Preserve gudtTenpo(gintTenpo_Max)  '//
                    gudtTenpo(gintTenpo_Max).intTenpo = .mudtTENPO_SET(intI).intCd
                    gudtTenpo(gintTenpo_Max).strTenpoNM = .mudtTENPO_SET(intI).strTNM.Trim

                End If
            Next
        End With
    End Function

    Private Sub sub集計明細_共通項目作成()

        ' Applies each screen filter to gPara基本 of the aggregation form. For typed ranges, From 0
        ' with To at or above the item's maximum means no condition; otherwise the condition is
        ' on, using both boxes when the To flag is 1 and From as both bounds when not. Example:
        ' department From 12, To 9999, To flag 0 gives 12 to 12. Item and parameter indexes
        ' differ, e.g. class code item 12 goes to parameter 9 and register 15 to 20.
        With gFrm集計明細

            If gudt項目Data(1).mintFlag <> 0 Then
                ' 99999 means no fixed processing store, so the free list or typed range decides;
                ' any other value restricts to that one store.
                If gintIni処理店舗 = 99999 Then
                    If gudt項目Data(1).mintFlag = 10 Or gudt項目Data(1).mintFlag = 11 Then
                        sub店舗_範囲_To_集計()
                    Else
                        ' Store From 0 with To 99999 or more switches the store condition off.
                        If CLng(gFrmプリント範囲.txt店舗From.text) = 0 And CLng(gFrmプリント範囲.txt店舗To.text) >= 99999 Then
                            .gPara基本(3).blnWhereFlag = False
                        Else
                            .gPara基本(3).blnWhereFlag = True
                            .gPara基本(3).lngFrom = gFrmプリント範囲.txt店舗From.text
                            .gPara基本(3).lngTo = gFrmプリント範囲.txt店舗To.text

                        End If
                    End If
                Else
                    .gPara基本(3).blnWhereFlag = True
                    .gPara基本(3).lngFrom = gintIni処理店舗
                    .gPara基本(3).lngTo = gintIni処理店舗
                End If
            End If

            ' Major class, class, class code, operator, customer, register, part number, color and
            ' size apply only for Flag exactly 1; department, supplier, maker and product apply
            ' for any nonzero flag.
            If gudt項目Data(4).mintFlag = 1 Then         ''    '2013/11/15 change
                If CLng(gFrmプリント範囲.txt大分類From.text) = 0 And CLng(gFrmプリント範囲.txt大分類To.text) >= 9999 Then
                Else
                    .gPara基本(4).blnWhereFlag = True
                    If gudt項目Data(4).mintToTxtFlag = 1 Then
                        .gPara基本(4).lngFrom = gFrmプリント範囲.txt大分類From.text
                        .gPara基本(4).lngTo = gFrmプリント範囲.txt大分類To.text
                    Else
                        .gPara基本(4).lngFrom = gFrmプリント範囲.txt大分類From.text
                        .gPara基本(4).lngTo = gFrmプリント範囲.txt大分類From.text
                    End If
                End If
            End If

            If gudt項目Data(5).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txt分類From.text) = 0 And CLng(gFrmプリント範囲.txt分類To.text) >= 9999 Then
                Else
                    .gPara基本(5).blnWhereFlag = True
                    If gudt項目Data(5).mintToTxtFlag = 1 Then
                        .gPara基本(5).lngFrom = gFrmプリント範囲.txt分類From.text
                        .gPara基本(5).lngTo = gFrmプリント範囲.txt分類To.text
                    Else
                        .gPara基本(5).lngFrom = gFrmプリント範囲.txt分類From.text
                        .gPara基本(5).lngTo = gFrmプリント範囲.txt分類From.text
                    End If
                End If
            End If

            If gudt項目Data(6).mintFlag <> 0 Then
                If gudt項目Data(6).mintFlag = 10 Or gudt項目Data(6).mintFlag = 11 Then
                    sub部門_範囲_To_集計()
                Else
                    If CLng(gFrmプリント範囲.txt部門From.text) = 0 And CLng(gFrmプリント範囲.txt部門To.text) >= 9999 Then
                    Else
                        .gPara基本(6).blnWhereFlag = True
                        If gudt項目Data(6).mintToTxtFlag = 1 Then
                            .gPara基本(6).lngFrom = gFrmプリント範囲.txt部門From.text
                            .gPara基本(6).lngTo = gFrmプリント範囲.txt部門To.text
                        Else
                            .gPara基本(6).lngFrom = gFrmプリント範囲.txt部門From.text
                            .gPara基本(6).lngTo = gFrmプリント範囲.txt部門From.text
                        End If
                    End If
                End If
            End If

            If gudt項目Data(7).mintFlag <> 0 Then
                If gudt項目Data(7).mintFlag = 10 Or gudt項目Data(7).mintFlag = 11 Then
                    sub仕入先_範囲_To_集計()
                Else
                    If CLng(gFrmプリント範囲.txt仕入先From.text) = 0 And CLng(gFrmプリント範囲.txt仕入先To.text) >= 999999 Then
                    Else
                        .gPara基本(7).blnWhereFlag = True
                        If gudt項目Data(7).mintToTxtFlag = 1 Then
                            .gPara基本(7).lngFrom = gFrmプリント範囲.txt仕入先From.text
                            .gPara基本(7).lngTo = gFrmプリント範囲.txt仕入先To.text
                        Else
                            .gPara基本(7).lngFrom = gFrmプリント範囲.txt仕入先From.text
                            .gPara基本(7).lngTo = gFrmプリント範囲.txt仕入先From.text
                        End If
                    End If
                End If

            End If

            If gudt項目Data(8).mintFlag <> 0 Then
                If gudt項目Data(8).mintFlag = 10 Or gudt項目Data(8).mintFlag = 11 Then
                    subメーカー_範囲_To_集計()
                Else
                    If CLng(gFrmプリント範囲.txtメーカーFrom.text) = 0 And CLng(gFrmプリント範囲.txtメーカーTo.text) >= 999999999 Then
                    Else
                        .gPara基本(8).blnWhereFlag = True
                        If gudt項目Data(8).mintToTxtFlag = 1 Then
                            .gPara基本(8).lngFrom = gFrmプリント範囲.txtメーカーFrom.text
                            .gPara基本(8).lngTo = gFrmプリント範囲.txtメーカーTo.text
                        Else
                            .gPara基本(8).lngFrom = gFrmプリント範囲.txtメーカーFrom.text
                            .gPara基本(8).lngTo = gFrmプリント範囲.txtメーカーFrom.text
                        End If
                    End If
                End If

            End If

            If gudt項目Data(12).mintFlag = 1 Then      ''            '2013/11/15 change
                If CLng(gFrmプリント範囲.txtクラスFrom.text) = 0 And CLng(gFrmプリント範囲.txtクラスTo.text) >= 9999 Then
                Else
                    .gPara基本(9).blnWhereFlag = True
                    If gudt項目Data(12).mintToTxtFlag = 1 Then
                        .gPara基本(9).lngFrom = gFrmプリント範囲.txtクラスFrom.text
                        .gPara基本(9).lngTo = gFrmプリント範囲.txtクラスTo.text
                    Else
                        .gPara基本(9).lngFrom = gFrmプリント範囲.txtクラスFrom.text
                        .gPara基本(9).lngTo = gFrmプリント範囲.txtクラスFrom.text
                    End If
                End If
            End If


            If gudt項目Data(9).mintFlag <> 0 Then
                If CLng(gFrmプリント範囲.txt商品From.text) = 0 And CLng(gFrmプリント範囲.txt商品To.text) >= 9999999999999 Then
                Else
                    .gPara基本(10).blnWhereFlag = True
                    If gudt項目Data(9).mintToTxtFlag = 1 Then
                        .gPara基本(10).lngFrom = gFrmプリント範囲.txt商品From.text
                        .gPara基本(10).lngTo = gFrmプリント範囲.txt商品To.text
                    Else
                        .gPara基本(10).lngFrom = gFrmプリント範囲.txt商品From.text
                        .gPara基本(10).lngTo = gFrmプリント範囲.txt商品From.text
                    End If
                End If
            End If

            If gudt項目Data(11).mintFlag = 1 Then          '2016/04/26 mod start
                If CLng(gFrmプリント範囲.txt担当者From.text) = 0 And CLng(gFrmプリント範囲.txt担当者To.text) >= 9999999999999 Then
                Else
                    .gPara基本(11).blnWhereFlag = True
                    If gudt項目Data(11).mintToTxtFlag = 1 Then
                        .gPara基本(11).lngFrom = gFrmプリント範囲.txt担当者From.text
                        .gPara基本(11).lngTo = gFrmプリント範囲.txt担当者To.text
                    Else
                        .gPara基本(11).lngFrom = gFrmプリント範囲.txt担当者From.text
                        .gPara基本(11).lngTo = gFrmプリント範囲.txt担当者From.text
                    End If
                End If
            End If
            '2016/04/26 mod end


            If gudt項目Data(10).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txt得意先From.text) = 0 And CLng(gFrmプリント範囲.txt得意先To.text) >= 9999999999999 Then
                Else
                    .gPara基本(12).blnWhereFlag = True
                    If gudt項目Data(10).mintToTxtFlag = 1 Then
                        .gPara基本(12).lngFrom = gFrmプリント範囲.txt得意先From.text
                        .gPara基本(12).lngTo = gFrmプリント範囲.txt得意先To.text
                    Else
                        .gPara基本(12).lngFrom = gFrmプリント範囲.txt得意先From.text
                        .gPara基本(12).lngTo = gFrmプリント範囲.txt得意先From.text
                    End If
                End If
            End If
            If gudt項目Data(15).mintFlag = 1 Then

                If CLng(gFrmプリント範囲.txtレジFrom.text) = 0 And CLng(gFrmプリント範囲.txtレジTo.text) >= 9999 Then
                Else
                    .gPara基本(20).blnWhereFlag = True
                    If gudt項目Data(15).mintToTxtFlag = 1 Then
                        .gPara基本(20).lngFrom = gFrmプリント範囲.txtレジFrom.text
                        .gPara基本(20).lngTo = gFrmプリント範囲.txtレジTo.text
                    Else
                        .gPara基本(20).lngFrom = gFrmプリント範囲.txtレジFrom.text
                        .gPara基本(20).lngTo = gFrmプリント範囲.txtレジFrom.text
                    End If
                End If
            End If

            If gudt項目Data(16).mintFlag = 1 Then
                ' Part number compares as text: a blank From and a To at or above fifteen "z"
                ' characters means no condition, and the bounds go to gstrHINBANFrom and
                ' gstrHINBANTo instead of lngFrom and lngTo.
                If gFrmプリント範囲.txt品番From.Text.Trim = "" And gFrmプリント範囲.txt品番to.Text >= "zzzzzzzzzzzzzzz" Then
                Else
                    .gPara基本(26).blnWhereFlag = True
                    If gudt項目Data(16).mintToTxtFlag = 1 Then
                        .gstrHINBANFrom = gFrmプリント範囲.txt品番From.Text
                        .gstrHINBANTo = gFrmプリント範囲.txt品番to.Text
                    Else
                        .gstrHINBANFrom = gFrmプリント範囲.txt品番From.Text
                        .gstrHINBANTo = gFrmプリント範囲.txt品番From.Text
                    End If
                End If
            End If

            If gudt項目Data(17).mintFlag = 1 Then         '        '2013/11/15 change
                If CLng(gFrmプリント範囲.txtカラーFrom.text) = 0 And CLng(gFrmプリント範囲.txtカラーTo.text) >= 999 Then
                Else
                    .gPara基本(27).blnWhereFlag = True
                    If gudt項目Data(17).mintToTxtFlag = 1 Then
                        .gPara基本(27).lngFrom = gFrmプリント範囲.txtカラーFrom.text
                        .gPara基本(27).lngTo = gFrmプリント範囲.txtカラーTo.text
                    Else
                        .gPara基本(27).lngFrom = gFrmプリント範囲.txtカラーFrom.text
                        .gPara基本(27).lngTo = gFrmプリント範囲.txtカラーFrom.text
                    End If
                End If
            End If

            If gudt項目Data(18).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txtサイズFrom.text) = 0 And CLng(gFrmプリント範囲.txtサイズTo.text) >= 999 Then
                Else
                    .gPara基本(28).blnWhereFlag = True
                    If gudt項目Data(18).mintToTxtFlag = 1 Then
                        .gPara基本(28).lngFrom = gFrmプリント範囲.txtサイズFrom.text
                        .gPara基本(28).lngTo = gFrmプリント範囲.txtサイズTo.text
                    Else
                        .gPara基本(28).lngFrom = gFrmプリント範囲.txtサイズFrom.text
                        .gPara基本(28).lngTo = gFrmプリント範囲.txtサイズFrom.text
                    End If
                End If
            End If

        End With
    End Sub

    Private Sub sub店舗_範囲_To_集計()
        ' Compacts the selected entries of the store selection form into mudtTENPO_SET and turns
        ' the store condition on in free mode. intC starts at -1, so the first match lands at
        ' index 0 and the count is intC + 1. Example: flags True, False, True over codes 5, 6, 9
        ' give {5, 9} and count 2.
        Dim intI As Integer, intC As Integer, intMax As Integer

        intMax = gFrmプリント範囲.gFrm店舗選択.mintTenpo_Max

        With gFrm集計明細
            intC = -1
            .gPara基本(3).blnWhereFlag = True
            ' ReDim to -1 empties the array so no codes from an earlier run remain.
            ReDim .mudtTENPO_SET(-1)
            .mintTENPO_Free_MAX = 0
            .mblnTenpoFree = True
            ''//選択された店番号を抽出する
            For intI = 0 To intMax - 1
                If gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(intI).blnTSEL = True Then

                    intC = intC + 1
                    .mintTENPO_Free_MAX = intC + 1
                    ReDim Preserve .mudtTENPO_SET(intC)  '2016/04/14 add
                    .mudtTENPO_SET(intC) = gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(intI).intCd
                End If
            Next
        End With
    End Sub

    Private Sub sub部門_範囲_To_集計()
        ' Same compaction for the department selection into mudtBUMON_SET, parameter 6; with
        ' nothing selected the condition is still on with a count of 0.
        Dim intI As Integer, intC As Integer, intMax As Integer

        intMax = gFrmプリント範囲.gFrm部門選択.mintBumon_Max

        With gFrm集計明細
            intC = -1
            .gPara基本(6).blnWhereFlag = True
            ReDim .mudtBUMON_SET(-1)
            .mintBUMON_Free_MAX = 0
            .mblnBumonFree = True
            ''//選択された部門番号を抽出する
            For intI = 0 To intMax - 1
                If gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(intI).blnBSEL = True Then

                    intC = intC + 1
                    .mintBUMON_Free_MAX = intC + 1
                    ReDim Preserve .mudtBUMON_SET(intC)  '2016/04/14 add
                    .mudtBUMON_SET(intC) = gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(intI).intCd
                End If
            Next
        End With
    End Sub

    Private Sub sub仕入先_範囲_To_集計()
        ' Same compaction for the supplier selection into mudtSIIRE_SET, parameter 7.
        Dim intI As Integer, intC As Integer, intMax As Integer

        intMax = gFrmプリント範囲.gFrm仕入選択.mintSiire_Max

        With gFrm集計明細
            intC = -1
            .gPara基本(7).blnWhereFlag = True
            ReDim .mudtSIIRE_SET(-1)
            .mintSIIRE_Free_MAX = 0
            .mblnSiireFree = True
            ''//選択された仕入先番号を抽出する
            For intI = 0 To intMax - 1
                If gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(intI).blnSEL = True Then

                    intC = intC + 1
                    .mintSIIRE_Free_MAX = intC + 1
                    ReDim Preserve .mudtSIIRE_SET(intC)  '2016/04/14 add
                    .mudtSIIRE_SET(intC) = gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(intI).intCd
                End If
            Next
        End With
    End Sub

    Private Sub subメーカー_範囲_To_集計()
        ' Same compaction for the maker selection into mudtMAKER_SET, parameter 8.
        Dim intI As Integer, intC As Integer, intMax As Integer

        intMax = gFrmプリント範囲.gFrmメーカー選択.mintmaker_Max

        With gFrm集計明細
            intC = -1
            .gPara基本(8).blnWhereFlag = True
            ReDim .mudtMAKER_SET(-1)
            .mintMAKER_Free_MAX = 0
            .mblnMakerFree = True
            ''//選択されたメーカー番号を抽出する
            For intI = 0 To intMax - 1
                If gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(intI).blnSEL = True Then

                    intC = intC + 1
                    .mintMAKER_Free_MAX = intC + 1
                    ReDim Preserve .mudtMAKER_SET(intC)  '2016/04/14 add
                    .mudtMAKER_SET(intC) = gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(intI).intCd
                End If
            Next
        End With

    End Sub

    Private Sub sub季節_範囲_To_集計()
        ' Same compaction for the season selection into mudtKISETU_SET, parameter 29.
        Dim intI As Integer, intC As Integer, intMax As Integer

        intMax = gFrmプリント範囲.gFrm季節選択.mintKisetu_Max

        With gFrm集計明細
            intC = -1
            .gPara基本(29).blnWhereFlag = True
            ReDim .mudtKISETU_SET(-1)
            .mintKISETU_Free_MAX = 0
            .mblnKisetuFree = True
            ''//選択された季節番号を抽出する
            For intI = 0 To intMax - 1
                If gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(intI).blnSEL = True Then

                    intC = intC + 1
                    .mintKISETU_Free_MAX = intC + 1
                    ReDim Preserve .mudtKISETU_SET(intC)  '2016/04/14 add
                    .mudtKISETU_SET(intC) = gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(intI).intCd
                End If
            Next
        End With
    End Sub

    '*********************************************************************************
    '　処理概要：抽出表示
    '　関数名　：sub表示実行()
    '　引数　　：なし
    '　戻値　　：なし
    '*********************************************************************************
    Private Sub sub表示実行()
        ' A new display form is created for each run and disposed when its dialog closes; gFrm抽出表示
        ' still refers to the disposed object afterwards.
        gFrm抽出表示 = New FrmMT2451_抽出表示
        With gFrm抽出表示
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub SubNo_Data()
        ' Shows message 15 and returns focus to store From, or to date From when the store box is
        ' disabled, then clears the progress bar; nothing happens when the message cannot be read.
        With gobjCommDB
            If .FncGET_MSG(15, 15) = True Then
                MsgBox(.mstrMsg_1)

                If gFrmプリント範囲.txt店舗From.Enabled Then
                    gFrmプリント範囲.txt店舗From.Focus()
                Else
                    gFrmプリント範囲.txt日付From.Focus()
                End If
                gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 0
                gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
            End If
        End With
    End Sub


    Private Function Fncデータ取得実行() As Boolean
        ' ●商品別に調査
        Dim strSort As String = " "
        Dim Bln取得 As Boolean = True

        With gobjCommDB
            If .FncGET_MSG(37, 37) = True Then
                gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
            End If
            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
        End With

        gFrmプリント範囲.CntFP.mcntFPintPbar(0) = 5
        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 0
        gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
        ''1 データの取得---------------------- START
        gFrmプリント範囲.CntFP.Refresh()
        mdecRec_Cnt = 0

        ' Both tables are emptied so each run starts fresh; their columns stay.
        gdtbSyohn_H.Clear()
        gdtbMain.Clear()

        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 1
        gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
        gFrmプリント範囲.CntFP.Refresh()

        ' Spreading by store is skipped when the read fails or returns no rows.
        Bln取得 = Fnc商品速報在庫取得()

        '2016/09/30 add start
        If Bln取得 AndAlso gdtbSyohn_H.Rows.Count > 0 Then

            gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 2
            gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
            gFrmプリント範囲.CntFP.Refresh()

            Call subdtbData_To_dtbMain_Syori(1)
        End If

        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 4
        gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
        gFrmプリント範囲.CntFP.Refresh()
        If Bln取得 Then

            ' Sort keys follow the display order, with SYOHN last so ties fall in product order;
            ' e.g. type 4 sorts by total stock KOSU0 descending, then product.
            Select Case gintRbn1_Type
                Case 1                                                                                ''商品別
                    strSort = " SYOHN "
                Case 2                                                                                ''部門別
                    strSort = " BUMON , SYOHN "
                Case 3                                                                                ''メーカー別
                    strSort = " MAKER , SYOHN "
                Case 4                                                                                ''在庫数順
                    strSort = " KOSU0 DESC , SYOHN "
            End Select


            ' A DataView only orders a view, so the rows are imported into a Clone, which copies
            ' columns and key, to make the order physical. gdtbMain then refers to the new table
            ' and the old one is emptied.
            Dim dtvSort As DataView = gdtbMain.DefaultView
            Dim dtb As DataTable = gdtbMain.Clone   'テーブル定義のコピーを作成する。
            Dim drv As DataRowView
            dtvSort.Sort = strSort                'テーブル内容を指定順に並べかえる。

            For Each drv In dtvSort     'データローの登録
                dtb.ImportRow(drv.Row)
            Next

            gdtbMain.Clear()
            gdtbMain = dtb
        End If
        If Bln取得 Then
            ' An empty result shows the no-data message and returns False, so no display form
            ' opens.
            mdecRec_Cnt = gdtbMain.Rows.Count
            If mdecRec_Cnt = 0 Then
                SubNo_Data()
                Bln取得 = False
            Else
                gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 5
                gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
                gFrmプリント範囲.CntFP.Refresh()
            End If
        End If

        gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
        gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
        gFrmプリント範囲.CntFP.Refresh()

        Fncデータ取得実行 = Bln取得
    End Function

    Private Function Fnc商品速報在庫取得() As Boolean
        ' Starts every bound at its full range and narrows only items with Flag 1, then calls
        ' Fnc商品速報在庫取得_CLASS to fill gdtbSyohn_H. The data bounds 0 to 99999 are passed unchanged.
        Dim Bln5_Chk As Boolean
        Dim intI As Integer
        Dim intDATA_F As Integer
        Dim intDATA_T As Integer
        Dim intBunrui_F As Integer
        Dim intBunrui_T As Integer
        Dim intBumon_F As Integer
        Dim intBumon_T As Integer
        Dim intSyu_F As Integer
        Dim intSyu_T As Integer
        Dim intMaker_F As Integer
        Dim intMaker_T As Integer
        Dim lngSyohn_F As Long
        Dim lngSyohn_T As Long
        Dim intClass_F As Integer
        Dim intClass_T As Integer
        Dim strTENPO As String = ""

        intDATA_F = 0
        intDATA_T = 99999

        intBunrui_F = 0
        intBunrui_T = 9999
        intBumon_F = 0
        intBumon_T = 9999
        intSyu_F = 0
        intSyu_T = 999999
        intMaker_F = 0
        intMaker_T = 999999999
        lngSyohn_F = 0
        lngSyohn_T = 9999999999999
        Bln5_Chk = False

        intClass_F = 0
        intClass_T = 9999

        With gFrmプリント範囲
            ' Single-value mode: To first copies From, and the To box replaces it only when
            ' visible. Example: department From 12 with the To box hidden gives 12 to 12.
            If gudt項目Data(5).mintFlag = 1 Then
                intBunrui_F = .txt分類From.Text
                intBunrui_T = .txt分類From.Text
                If .txt分類To.Visible = True Then
                    intBunrui_T = .txt分類To.Text
                End If
            End If
            If gudt項目Data(6).mintFlag = 1 Then
                intBumon_F = .txt部門From.Text
                intBumon_T = .txt部門From.Text
                If .txt部門To.Visible = True Then
                    intBumon_T = .txt部門To.Text
                End If
            End If
            If gudt項目Data(7).mintFlag = 1 Then
                intSyu_F = .txt仕入先From.Text
                intSyu_T = .txt仕入先From.Text
                If .txt仕入先To.Visible = True Then
                    intSyu_T = .txt仕入先To.Text
                End If
            End If

            If gudt項目Data(8).mintFlag = 1 Then
                intMaker_F = .txtメーカーFrom.Text
                intMaker_T = .txtメーカーFrom.Text
                If .txtメーカーTo.Visible = True Then
                    intMaker_T = .txtメーカーTo.Text
                End If
            End If
            If gudt項目Data(9).mintFlag = 1 Then
                lngSyohn_F = .txt商品From.Text
                lngSyohn_T = .txt商品From.Text
                If .txt商品To.Visible = True Then
                    lngSyohn_T = .txt商品To.Text
                End If
            End If

            If gudt項目Data(12).mintFlag = 1 Then
                intClass_F = .txtクラスFrom.Text
                intClass_T = .txtクラスFrom.Text
                If .txtクラスTo.Visible = True Then
                    intClass_T = .txtクラスTo.Text
                End If
            End If

            ''店舗番号のセット
            strTENPO = " IN ( 0 "
            For intI = 1 To gintTenpo_Max
                strTENPO = strTENPO & "," & Format(gudtTenpo(intI).intTenpo, "#0")
            Next intI
            strTENPO = strTENPO & " )"
            ' The zero-stock option read in fnc実行条件チェック is passed as the third argument.
            Bln5_Chk = gblnChk2_1     ''5_Chk

        End With

        '       ****************************************************
        '       **              在庫テーブルからの読込            **
        '       ****************************************************

        With gobjSyohn
            ' The result comes straight from the class method, called with True as its second
            ' argument.
            .mintKaisya = gintIni会社

            '2016/08/24 mod start
            Fnc商品速報在庫取得 = .Fnc商品速報在庫取得_CLASS(gdtbSyohn_H, True, Bln5_Chk, strTENPO, intDATA_F, intDATA_T, intBunrui_F, intBunrui_T, intBumon_F, intBumon_T, intSyu_F, intSyu_T, intMaker_F, intMaker_T, lngSyohn_F, lngSyohn_T, intClass_F, intClass_T)

            '2016/08/24 mod end
        End With

    End Function

#Region "項目クラスのインスタンス"
#End Region

End Class
