''' <summary>
''' Runs the purchase history inquiry. Load opens or reuses the database connection, shares it with
''' the lookup objects, copies settings into globals and loads the screen definition XML, writing a
''' default file when none exists. Shown wires the shared range dialog gFrmプリント範囲 to this form's
''' handlers, sets its header and function keys, and blocks in ShowDialog. When the dialog returns,
''' this form closes, and FormClosed writes settings back and releases the globals. Key 12 in
''' gFrmプリント範囲_Out turns the enabled ranges into parameters on the monitor detail form and shows it
''' to fetch rows. It then copies them into gdtbMain with looked-up names, sorts them and shows the
''' result form.
''' </summary>
Public Class mFrmMT5041

    ''' <summary>
    ''' Relative path that begins with a separator, so subXml_画面定義_Read appends it directly to the
    ''' startup path. Shown also passes the same relative value on to the range dialog.
    ''' </summary>
    Private mstr画面定義_File As String = "\INI\MT5041_仕入履歴問合せ.xml"    '画面定義ファイル

    ''' <summary>
    ''' True only when Load opened the connection itself. FormClosed closes the connection only in
    ''' that case, so a connection that was already open when Load ran is left open for its owner.
    ''' </summary>
    Private mblnDBOpen As Boolean
    ''' <summary>
    ''' Set by subXml_画面定義_Read before anything else uses it. subXML_NoFile writes the default
    ''' definition to this same path, so the read routine must run first.
    ''' </summary>
    Dim mstrXml画面定義_File As String                      '画面情報XML読取ファイル名
    ''' <summary>
    ''' One encoding is used for both deserializing and serializing, so a default file written by
    ''' subXML_NoFile reads back with the same characters.
    ''' </summary>
    Dim Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")   'xml文字コード指定
    ''' <summary>
    ''' XmlData is a Structure, so assigning Nothing gives a default instance whose string fields
    ''' are Nothing. That lets subXML_NoFile set fields directly without creating an instance first.
    ''' </summary>
    Public mXml画面定義 As XmlData = Nothing                '画面定義
    ''' <summary>
    ''' Built once for XmlData and shared by the read in subXml_画面定義_Read and the write in
    ''' subXML_NoFile.
    ''' </summary>
    Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(XmlData))
    ''' <summary>
    ''' Row count of gdtbMain after the last successful fetch in Fncデータ取得実行. Key 12 opens the result
    ''' form only when it is above zero.
    ''' </summary>
    Dim mdecRec_Cnt As Decimal = 0
    Dim mdecRec_Cnt_M As Decimal = 0
    Dim mdecRec_Cnt_T As Decimal = 0
    Dim mTxtBox As NnsTextBox.NnsTextBox

    Dim mintTag As Integer
    ''' <summary>
    ''' Raw command line, captured in Load before the screen definition is read, because
    ''' subXml_to_項目Data splits it on commas into gudtCommandData at the end of that read.
    ''' </summary>
    Dim mstrCommand As String

    Private mintBakGot_e As Integer
    Dim mblnBumonFree_Get As Boolean = False
    Dim mblnMakerFree_Get As Boolean = False
    Dim mblnkisetFree_Get As Boolean = False

    ''' <summary>
    ''' Start of the date range as an integer of the digits left after the "/" separators are
    ''' removed from the dialog's date text, for example text in the form yyyy/mm/dd becomes
    ''' yyyymmdd.
    ''' </summary>
    Dim mlngDate_S As Long
    ''' <summary>
    ''' End of the date range. Fncデータ取得実行 sets it equal to mlngDate_S when the To date box is
    ''' hidden, so the range then covers a single day.
    ''' </summary>
    Dim mlngDate_E As Long


#Region " Windows フォーム デザイナーで生成されたコード "

    ''' <summary>
    ''' Only builds the designer controls; all database, settings and dialog setup waits for Load
    ''' and Shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

    ''' <summary>
    ''' フォーム終了
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mFrmMT5041_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '初期設定の記録
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        ' The operator code above uses format "00000", so 42 is stored as "00042", and the level
        ' uses "0". These and the last CSV write path go back into the settings object before
        ' psb共通終了 is called.
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        '共通関数の終了処理
        gobjCommDB.psb共通終了()

        'データベースを閉じる
        If mblnDBOpen Then gobjCommDB.mcnnMate.Close()

        'クラス解放
        gobjCommDB = Nothing
        ' Releasing these module globals is what the other handlers test for: Load checks
        ' gobjSystm and gFrmプリント範囲_Lost checks gFrmプリント範囲 for Nothing to see that the form has
        ' already closed.
        gobjTenpo = Nothing
        gobjDbnri = Nothing
        gobjBunri = Nothing
        gobjBumon = Nothing
        gobjTanto = Nothing
        gobjSiire = Nothing
        gobjMaker = Nothing
        gobjRegmf = Nothing
        gobjSystm = Nothing
        gobjClass = Nothing
        'クラス(共通)解放
        gFrmMs_Get = Nothing
        ' Clearing gFrmプリント範囲 here is the condition gFrmプリント範囲_Lost and Shown rely on when they
        ' find it Nothing.
        gFrmモニター明細 = Nothing
        gFrmプリント範囲 = Nothing
    End Sub

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mFrmMT5041_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'アプリケーションパスをセット
        gstrAPL_PATH = Application.StartupPath
        'パスを設定
        gobjCommDB.mstrPATH = gstrAPL_PATH
        '共通関数の初期処理
        If Not gobjCommDB.pfc共通開始() Then
            ' End stops the whole process at once, so no further Load step or FormClosed cleanup
            ' runs after this message.
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
        End If

        'データベースのオープン
        If mcnnMate.State = ConnectionState.Closed Then
            ' The connection is opened through the common object only when the shared mcnnMate is
            ' closed. The result is then copied back to mcnnMate and this form records that it
            ' owns it.
            If Not gobjCommDB.pfcDBOpen() Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
            End If
            ' From here on, mcnnMate and gobjCommDB.mcnnMate refer to the same connection.
            mcnnMate = gobjCommDB.mcnnMate()
            mblnDBOpen = True
        Else
            ' The connection was already open, so the common object adopts it, and mblnDBOpen
            ' stays False so FormClosed will not close it.
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False
        End If

        ' Every lookup object and both shared dialogs get the same connection. This has to happen
        ' before the fncその他名_get and fncシステム_get calls below, which query through these objects.
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        gobjDbnri.mcnnMate = gobjCommDB.mcnnMate
        gobjBunri.mcnnMate = gobjCommDB.mcnnMate
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate
        gobjMaker.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
        gobjKmf.mcnnMate = gobjCommDB.mcnnMate
        gobjClass.mcnnMate = gobjCommDB.mcnnMate
        gobjSNAME.mcnnMate = gobjCommDB.mcnnMate
        gobjRegmf.mcnnMate = gobjCommDB.mcnnMate
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate
        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
        gFrmモニター明細.gcnnMate = gobjCommDB.mcnnMate
        gFrmプリント範囲.mcnnMate = gobjCommDB.mcnnMate


        ' The lookup objects and the range dialog also share the one common object, so messages
        ' and settings come from a single place.
        gobjTenpo.mobjcommDB = gobjCommDB
        gobjDbnri.mobjcommDB = gobjCommDB
        gobjBunri.mobjcommDB = gobjCommDB
        gobjBumon.mobjcommDB = gobjCommDB
        gobjTanto.mobjcommDB = gobjCommDB
        gobjSiire.mobjcommDB = gobjCommDB
        gobjMaker.mobjcommDB = gobjCommDB
        gobjRegmf.mobjcommDB = gobjCommDB
        gobjSystm.mobjcommDB = gobjCommDB
        gobjSyohn.mobjcommDB = gobjCommDB
        gobjKmf.mobjcommDB = gobjCommDB
        gobjClass.mobjcommDB = gobjCommDB
        gobjSNAME.mobjcommDB = gobjCommDB

        gFrmプリント範囲.gobjCommDB = gobjCommDB

        '日付を取得する
        gobjCommDB.pfcGetSysdate()
        ' Start date and time are taken once from the common object right after pfcGetSysdate
        ' refreshes them.
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        '初期設定の展開
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        ' Settings are copied into globals that the rest of the form reads. For example,
        ' gintIni処理店舗 equal to 99999 leaves the store range to the user, while any other value
        ' pins the store range to that single store.
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者
        gintInt複数起動 = gobjCommDB.Xml初期設定.Xml複数起動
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
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日
        gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示
        gintIniTotalPage = gobjCommDB.Xml初期設定.XmlTotalPage

        'その他名称取得
        gintSyohnTenpoLock = 0
        ' Each of the four lookups reuses element 0 of mudtSNAME, so company, main and sub codes
        ' are reassigned every time. A failed lookup leaves the global at the 0 it was reset to.
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 40
            If .fncその他名_get = True Then
                ' VALUE1 is assigned to an Integer global, so any fractional part is rounded by
                ' the implicit conversion.
                gintSyohnTenpoLock = .mudtSNAME(0).mdecVALUE1
            End If

        End With
        ' Handed to the product lookup object before any product name is fetched in Fnc商品名称取得.
        gobjSyohn.mintSyohnTenpoLock = gintSyohnTenpoLock
        ' These defaults of 0 stay in place when the matching lookup fails, so the optional
        ' behaviour keyed on them stays off.
        gintSENMON = 0
        gintColor_Select = 0
        gintSize_Select = 0
        'その他名称取得
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            ' Same lookup pattern as above with sub code 49; a success sets gintColor_Select.
            .mudtSNAME(0).mlngSUB = 49
            If .fncその他名_get = True Then
                gintColor_Select = .mudtSNAME(0).mdecVALUE1
            End If
        End With
        'その他名称取得
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            ' Same lookup pattern with sub code 50; a success sets gintSize_Select.
            .mudtSNAME(0).mlngSUB = 50
            If .fncその他名_get = True Then
                gintSize_Select = .mudtSNAME(0).mdecVALUE1
            End If
        End With

        'その他名称取得
        With gobjSNAME
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            ' Same lookup pattern with sub code 52. The value read here decides whether maker
            ' columns are filled in subMain_Insert and requested in Fnc明細取得.
            .mudtSNAME(0).mlngSUB = 52

            If .fncその他名_get = True Then
                ' Only the value 1 is tested later, both in subMain_Insert and in Fnc明細取得.
                gintSENMON = .mudtSNAME(0).mdecVALUE1
            End If
        End With

        'コマンドライン変数の取得
        mstrCommand = Command()
        'xmlファイルの読み込み
        subXml_画面定義_Read()
        ' On Mono the read's Close (message 90) has already run FormClosed, which released the objects.
        If gobjSystm Is Nothing Then Exit Sub
        '
        gobjSystm.subシステム_Clear_All()
        ' The system record is cleared first, and only the company key is set before the read. Its
        ' start month and closing day become global values.
        gobjSystm.mudtSYSTM(0).mintKAISYA = gintIni会社
        gobjSystm.fncシステム_get()
        gint期首 = gobjSystm.mudtSYSTM(0).mintHAJIME
        gint締日 = gobjSystm.mudtSYSTM(0).mintSIME

        ' DataTable.Clear removes rows only, so these routines add their columns to tables that
        ' must not already have them. They therefore run once per Load, after the definition read
        ' succeeded.
        subMainDataTable_Set()
        subSyohn_Sub_DataTable_Set()
        SubgdtbTanto_Set()
    End Sub

    ''' <summary>
    ''' フォームShow
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mFrmMT5041_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' This local shadows the module-level gFrmプリント範囲, so every reference below in this method
        ' goes through the local.
        Dim gFrmプリント範囲 As Frmプリント範囲.mFrmプリント範囲

        ' Mono still raises Shown after Load has closed the form (a screen definition that fails to
        ' read), when FormClosed has already released the dialog.
        If ModMT5041_Main.gFrmプリント範囲 Is Nothing Then Exit Sub
        gFrmプリント範囲 = ModMT5041_Main.gFrmプリント範囲

        ' Shown is raised once for a form, so each dialog event is subscribed once and routed to
        ' the handlers in this form.
        AddHandler gFrmプリント範囲.Frmプリント範囲_ShownGo, AddressOf gFrmプリント範囲_ShownGo
        AddHandler gFrmプリント範囲.Frmプリント範囲_Disp_New_Go, AddressOf gFrmプリント範囲_Disp_New_Go
        AddHandler gFrmプリント範囲.Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out
        AddHandler gFrmプリント範囲.Frmプリント範囲_TxtIn, AddressOf gFrmプリント範囲_TxtIn
        AddHandler gFrmプリント範囲.Frmプリント範囲_Lost, AddressOf gFrmプリント範囲_Lost
        AddHandler gFrmプリント範囲.Frmプリント範囲_Got, AddressOf gFrmプリント範囲_Got
        AddHandler gFrmプリント範囲.Frmプリント範囲_Txtchg, AddressOf gFrmプリント範囲_TxtChg
        AddHandler gFrmプリント範囲.Frmプリント範囲_Rbn1Chg, AddressOf gFrmプリント範囲_Rbn1Chg
        AddHandler gFrmプリント範囲.Frmプリント範囲_Rbn2Chg, AddressOf gFrmプリント範囲_Rbn2Chg
        AddHandler gFrmプリント範囲.Frmプリント範囲_Rbn3Chg, AddressOf gFrmプリント範囲_Rbn3Chg
        AddHandler gFrmプリント範囲.Frmプリント範囲_Chk1Chg, AddressOf gFrmプリント範囲_Chk1Chg
        AddHandler gFrmプリント範囲.Frmプリント範囲_Chk2chg, AddressOf gFrmプリント範囲_Chk2Chg
        ' The dialog receives the same relative definition path that this form used to read its
        ' layout.
        gFrmプリント範囲.mstr画面定義_File = mstr画面定義_File

        ' After the assignment on the next line, the dialog field refers to this module's array
        ' object, so both sides see the same command, checkbox, radio and item entries.
        ReDim gFrmプリント範囲.gudtCommandData(gudtCommandData.Length)
        gFrmプリント範囲.gudtCommandData = gudtCommandData

        ReDim gFrmプリント範囲.gudtチェックボックス項目Data(gudtチェックボックス項目Data.Length)
        gFrmプリント範囲.gudtチェックボックス項目Data = gudtチェックボックス項目Data


        ReDim gFrmプリント範囲.gudtラジオボックス項目Data(gudtラジオボックス項目Data.Length)
        gFrmプリント範囲.gudtラジオボックス項目Data = gudtラジオボックス項目Data

        ReDim gFrmプリント範囲.gudt項目Data(gudt項目Data.Length)
        gFrmプリント範囲.gudt項目Data = gudt項目Data

        ' Item 0 is the title row, and its Memo1 holds the screen title. The default "仕 入 履 歴 問 合
        ' せ" is padded with trailing spaces, which TrimEnd removes.
        gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd


        ' Both full-width and half-width spaces are removed for the caption, so "仕 入 履 歴 問 合 せ"
        ' appears as "仕入履歴問合せ" after the program id.
        gFrmプリント範囲.Text = gstrPGMID + Replace(Replace(gHeaderTitle, "　", ""), " ", "")

        'クラス初期化
        With gFrmプリント範囲.CntHP
            ' Header slots 0 to 8 hold title, name, version and the store, terminal and operator
            ' labels with their values. Slot 11 is set only when the definition names a printer.
            .mcntHP_Init()
            .mcntHP_NAME(0) = gHeaderTitle
            .mcntHP_NAME(1) = gstrName
            .mcntHP_NAME(2) = gstrVER
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = Format(gintIni店舗, "####0")
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = Format(gintIni端末, "####0")
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = Format(glngIni担当者, "####0")
            ' An empty or blank printer name leaves slot 11 as mcntHP_Init left it.
            If Len(mXml画面定義.Xmlプリンター.Trim) > 0 Then
                .mcntHP_NAME(11) = mXml画面定義.Xmlプリンター
            End If
            .mcntHP_Disp()
        End With

        ' For each key index the panel gets an enabled flag, a key label, a caption and two
        ' colours. Index 17, labelled "F5 ", is what gFrmプリント範囲_Out receives as e = 17 to open the
        ' settings form.
        With gFrmプリント範囲.CntFP
            .mcntFP_Init()
            .mcntFPintF_FUNC(0) = True      '表示
            .mcntFPintF_FUNC(1) = True
            .mcntFPstrL_NAME(1) = "F1" 'ラベル設定(F1ボタン)
            .mcntFPstrB_NAME(1) = "終了" '名前設定(F1ボタン)
            .mcntFPcolBColor(1) = System.Drawing.Color.LightCoral
            .mcntFPcolFColor(1) = System.Drawing.Color.Black
            .mcntFPintF_FUNC(3) = False
            .mcntFPstrL_NAME(3) = "F3" 'ラベル設定(F3ボタン)
            .mcntFPstrB_NAME(3) = "中止" '名前設定(F3ボタン)
            .mcntFPcolBColor(3) = System.Drawing.Color.LightPink
            .mcntFPcolFColor(3) = System.Drawing.Color.Red
            '
            .mcntFPintF_FUNC(5) = True
            .mcntFPstrL_NAME(5) = "F5" 'ラベル設定(F5ボタン)
            .mcntFPstrB_NAME(5) = "表示" '名前設定(F5ボタン)
            .mcntFPcolBColor(5) = gcolB表示
            .mcntFPcolFColor(5) = gcolF表示
            '
            .mcntFPintF_FUNC(6) = True
            .mcntFPstrL_NAME(6) = "F6"          '即印字
            .mcntFPstrB_NAME(6) = "即印字"      '即印字
            .mcntFPcolBColor(6) = gcolB即印字
            .mcntFPcolFColor(6) = gcolF即印字
            '
            .mcntFPintF_FUNC(7) = True
            .mcntFPstrL_NAME(7) = "F7"          'ＰＤＦ
            .mcntFPstrB_NAME(7) = "ＰＤＦ"      'ＰＤＦ
            .mcntFPcolBColor(7) = gcolBＰＤＦ
            .mcntFPcolFColor(7) = gcolFＰＤＦ
            '
            .mcntFPintF_FUNC(8) = True
            .mcntFPstrL_NAME(8) = "F8"          'ＣＳＶ
            .mcntFPstrB_NAME(8) = "ＣＳＶ"      'ＣＳＶ
            .mcntFPcolBColor(8) = gcolBＣＳＶ
            .mcntFPcolFColor(8) = gcolFＣＳＶ
            '追加20180801
            .mcntFPintF_FUNC(9) = True
            .mcntFPstrL_NAME(9) = "F9"          '再分析
            .mcntFPstrB_NAME(9) = "再分析"      '再分析
            .mcntFPcolBColor(9) = gcolBＣＳＶ
            .mcntFPcolFColor(9) = gcolFＣＳＶ
            '
            .mcntFPintF_FUNC(12) = True
            .mcntFPstrL_NAME(12) = "F12"
            .mcntFPstrB_NAME(12) = "実行"
            .mcntFPcolBColor(12) = System.Drawing.Color.White
            .mcntFPcolFColor(12) = System.Drawing.Color.Black
            '
            .mcntFPintF_FUNC(13) = False
            .mcntFPstrL_NAME(13) = "F1 "
            .mcntFPstrB_NAME(13) = "担当者"
            .mcntFPcolBColor(13) = Color.LightGray
            .mcntFPcolFColor(13) = Color.Black
            '
            .mcntFPintF_FUNC(17) = False
            .mcntFPstrL_NAME(17) = "F5 "
            .mcntFPstrB_NAME(17) = "設定"
            .mcntFPcolBColor(17) = Color.LightGray
            .mcntFPcolFColor(17) = Color.Black
            '
            'Fkey
            '
            Dim intI As Integer
            ' Copies the panel's enabled flags for keys 1 to 24 into the dialog. The explicit
            ' assignments below then override several of them.
            For intI = 1 To 24
                gFrmプリント範囲.Fkey(intI) = .mcntFPintF_FUNC(intI)
            Next intI
            .cntsubFP_Disp(1)
        End With
        '
        gFrmプリント範囲.mblnChk_Cancel = False

        '初期設定の展開
        gFrmプリント範囲.CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")

        '設定後の　再表示
        gFrmプリント範囲.CntHP.mcntHP_Disp()
        'コマンドボタン初期設定
        gFrmプリント範囲.Fkey(1) = True
        ' Starting key state: exit, cancel, run and indexes 13 and 17 are on, while display,
        ' print, PDF, CSV and reanalysis keys 5 to 9 start off even though the panel marked them
        ' enabled.
        gFrmプリント範囲.Fkey(3) = True
        gFrmプリント範囲.Fkey(5) = False
        gFrmプリント範囲.Fkey(6) = False
        gFrmプリント範囲.Fkey(7) = False
        gFrmプリント範囲.Fkey(8) = False
        gFrmプリント範囲.Fkey(9) = False
        gFrmプリント範囲.Fkey(12) = True
        gFrmプリント範囲.Fkey(13) = True
        gFrmプリント範囲.Fkey(17) = True

        'ファンクションセット
        gFrmプリント範囲.subFkey_Function()
        'コマンドライン処理
        subCommand_処理()

        ' ShowDialog blocks here, and all query work happens in the dialog's events handled below.
        ' Once it returns, this form closes, which raises FormClosed and releases the globals.
        gFrmプリント範囲.ShowDialog()       '画面表示
        Me.Close()

        ' Only the local reference is cleared; the module-level dialog stays until FormClosed.
        gFrmプリント範囲 = Nothing


    End Sub

#Region " 自分で記述したコード "

    ''' <summary>
    ''' Sets the processing type from the first command-line field. gudtCommandData is already
    ''' filled because subXml_to_項目Data ran during Load, before Shown calls this.
    ''' </summary>
    Private Sub subCommand_処理()
        ' An empty first field gives type 0. Otherwise Val reads the leading digits, so "2x" gives
        ' 2 and "abc" gives 0.
        If gudtCommandData(1).mstrConnand = "" Then
            gint処理タイプ = 0
        Else
            gint処理タイプ = CInt(Val(gudtCommandData(1).mstrConnand))
        End If
    End Sub

    Private Sub subXml_画面定義_Read()

        ' Application.StartupPath has no trailing separator, and the stored relative path starts
        ' with one, so the two join into a single full path.
        mstrXml画面定義_File = gstrAPL_PATH + mstr画面定義_File

        ' An existing file is deserialized and converted. A missing one is first created from the
        ' built-in defaults and then converted from memory.
        If System.IO.File.Exists(mstrXml画面定義_File) = True Then

            Dim objStreamReader As New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)

            Try
                ' Conversion runs inside the same Try block. A malformed file, a field that will
                ' not convert to a number, or a row with too few commas all lead to message 90 and
                ' closing the form.
                mXml画面定義 = CType(serializer.Deserialize(objStreamReader), XmlData)
                objStreamReader.Close()
                subXml_to_項目Data()

            Catch ex As System.Exception

                With gobjCommDB
                    ' Message 90 is shown only if the common object can supply its text; the form
                    ' closes either way.
                    If .FncGET_MSG(90, 90) = True Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                objStreamReader.Close()
                ' Closing from inside Load is why Load checks gobjSystm for Nothing right after
                ' this routine returns.
                Me.Close()
            End Try

        Else

            ' Without a file, defaults are put in memory and written out so the next start reads
            ' them. They are then converted the same way as a file that was read.
            subXML_NoFile()
            subXml_to_項目Data()

        End If

    End Sub

    ''' <summary>
    ''' Each row is one comma-separated string whose first field is ignored, because the converters
    ''' start at index 1. Xml名称 is only a header naming the item columns and is never converted.
    ''' </summary>
    Private Sub subXML_NoFile()

        mXml画面定義.Xml名称 = "Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ,ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ,Meno2             ,"
        ' The title row: its Memo1 field holds the screen title, which Shown uses for the caption
        ' and header.
        mXml画面定義.Xmlタイトル = "Dummy,           ,0000,000,0000,0000,0000,0000,0999,00000,0000,                      ,000000000,0000000000000,0000000000000,0000000000,00000000,仕 入 履 歴 問 合 せ                                    ,                  ,"
        ' Item fields follow the header row's order. Flag 0001 enables the store item, InitTo
        ' 0000000099999 converts to 99999, and NnsMaxByte 5 allows five digits.
        mXml画面定義.Xml店舗 = "Dummy,店舗コード*:   ,0001,003,0220,0124,0001,0001,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"
        mXml画面定義.Xml年月 = "Dummy,基準年月*:     ,0000,000,0220,0176,0000,0000,0900,00000,0002,年月                  ,000000001,0000000000000,0000000999999,0000000008,00000000,年月を設定してください。                                   ,                  ,"
        mXml画面定義.Xml日付 = "Dummy,仕入日付*:     ,0001,001,0220,0202,0002,0001,0900,00001,0002,日付                  ,000000001,0000000000000,0000099999999,0000000010,00000000,日付を設定してください。                                   ,                  ,"
        mXml画面定義.Xml大分類 = "Dummy,大分類*:     ,0000,004,0220,0232,0000,0000,0007,00000,0000,大分類                ,000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml分類 = "Dummy,分類*:         ,0000,005,0220,0232,0000,0000,0006,00000,0000,分類                  ,000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml部門 = "Dummy,部門*:         ,0001,006,0220,0252,0003,0001,0005,00001,0000,部門                  ,000000001,0000000000000,0000000009999,0000000004,00000001,部門を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml仕入先 = "Dummy,仕入先*:     ,0001,007,0220,0403,0005,0001,0008,00001,0000,仕入先                ,000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ,                  ,"
        mXml画面定義.Xmlメーカー = "Dummy,メーカー*: ,0000,008,0220,0332,0000,0000,0009,00001,0000,メーカー              ,000000001,0000000000000,0000999999999,0000000009,00000001,メーカーを設定してください。　０－９９９９９９９９９       ,                  ,"
        mXml画面定義.Xml商品 = "Dummy,商品*:         ,0001,010,0220,0302,0004,0001,0101,00001,0000,商品　　              ,000000001,0000000000000,9999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ,                  ,"
        mXml画面定義.Xml得意先 = "Dummy,得意先*:     ,0000,012,0220,0554,0000,0000,0022,00001,0000,得意先　              ,000000001,0000000000000,9999999999999,0000000013,00000001,得意先を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xml担当者 = "Dummy,担当者*:   　,0000,011,0220,0234,0000,0000,0014,00001,0000,担当者　　            ,000000001,0000000000000,0000000099999,0000000005,00000001,担当者を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xmlクラス = "Dummy,クラス*:   　,0000,009,0220,0382,0000,0000,0023,00001,0000,クラス　　            ,000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml委託 = "Dummy,委託   :     　,0000,019,0220,0554,0000,0000,0999,00001,0000,委託　　　            ,000000001,0000000000000,0000000000009,0000000001,00000001,委託を設定してください。　０－９  　　               　　　,                  ,"
        mXml画面定義.Xmlレポート = "Dummy,レポート : ,0000,015,0220,0432,0000,0000,0999,00001,0000,レポート　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レポート番号を設定してください。　０－９９９９  　　       ,                  ,"
        mXml画面定義.Xmlレジ = "Dummy,レジ番号 :     ,0000,020,0220,0480,0000,0000,0999,00001,0000,レジ番号　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レジ番号を設定してください。　０－９９９９  　　      　　 ,                  ,"
        ' The 品番 row has a blank InitFrom and a letter InitTo. This works because sub各項目定義変換処理
        ' stores item 16 in the string range fields instead of the numeric ones.
        mXml画面定義.Xml品番 = "Dummy,品番*: 　　　　,0000,021,0220,0436,0000,0000,0030,00001,0000,品番番号　            ,000000001,           ,zzzzzzzzzzzzzzz,0000000015,00000001,品番を設定してください。　　　　　　　　　　　　     　　  ,                  ,"
        mXml画面定義.Xmlカラー = "Dummy,カラー*: 　　,0000,021,0220,0436,0000,0000,1308,00001,0000,カラー　　            ,000000001,0000000000000,0000000000999,0000000003,00000001,カラー番号を設定してください。　　　　　　　　　　　　     ,                  ,"
        mXml画面定義.Xmlサイズ = "Dummy,サイズ*: 　　,0000,021,0220,0486,0000,0000,1306,00001,0000,サイズ                ,000000001,0000000000000,0000000000099,0000000003,00000001,サイズ番号を設定してください。　　　　　　　　　　　　     ,                  ,"
        mXml画面定義.Xml季節 = "Dummy,シーズン*: 　　,0000,021,0220,0340,0000,0000,1303,00001,0000,シーズン              ,000000001,0000000000000,0000000000009,0000000001,00000001,シーズン番号を設定してください。　　　　　　　　　　　　   ,                  ,"
        mXml画面定義.Xml年月日 = "Dummy,  仕入期間*: ,0000,001,0220,0308,0000,0000,0900,00001,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,仕入期間を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日２ = "Dummy,年月日２*: ,0000,001,0220,0436,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日３ = "Dummy,年月日３*: ,0000,001,0220,0486,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日４ = "Dummy,年月日４*: ,0000,001,0220,0536,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
        'チェックボックス
        mXml画面定義.Xmlチェック1 = "Use     ,0,表示順位　　,220,520,590,062,1,152,024,在庫小順  ,1,388,024,在庫大順  ,0,588,024,NotUse    ,0,788,024,NotUse    ,0,588,024,NotUse    ,0,588,024,box6    ,0,588,014,box7,0,588,014,box8,"
        mXml画面定義.Xmlチェック2 = "使用禁止,0,プリント店舗,222,400,590,062,1,152,024,個別店舗  ,1,388,024,店舗合計  ,0,588,024,NotUse    ,0,788,024,NotUse    ,0,588,024,NotUse    ,0,588,024,box6    ,0,588,014,box7,0,588,014,box8,"
        'ラジオボックス
        mXml画面定義.Xmlラジオ1 = "  Use     ,0,在庫表示順位,220,520,590,062,1,152,024,在庫小順  ,1,388,024,在庫大順  ,0,588,024,NotUse    ,0,788,024,NotUse    ,0,588,024,NotUse    ,0,588,024,box6    ,0,588,014,box7,0,588,014,box8,"
        ' This row has no trailing comma, so it splits into exactly 39 fields, which still reaches
        ' the eighth caption at index 38.
        mXml画面定義.Xmlラジオ2 = "　Use     ,0,期間指定    ,020,114,190,180,0,040,040,NotUse    ,0,040,080,NotUse    ,1,040,040,月　次    ,0,040,160,NotUse    ,1,040,080,年　次    ,1,040,120,期間指定,0,588,014,box7,0,588,014,box8"
        mXml画面定義.Xmlラジオ3 = "　Dummy   ,0,横軸項目    ,820,360,180,250,1,040,030,売上数    ,1,040,055,売上額    ,1,040,080,仕入数    ,1,040,105,仕入額    ,1,040,130,在庫数　  ,1,040,155,在庫額　,1,040,180,粗利益率,1,040,205,粗利益額,        ,1,040,180,粗利益率,1,040,205,粗利益額,"

        'タイトル
        mXml画面定義.Xml帳票ヘッダーA = "Dummy,部門,部門名称,商品,商品名称,店舗,店舗名称,仕入先,仕入先名称,担当,担当者名称,伝票日付,区分名称,仕入伝票,発注伝票,数量,原単価,原金額,売単価,売価金額,備考,品番・カラー・サイズ,ブランド,ブランド名称,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
        'ヘッダーＢ
        mXml画面定義.Xml帳票ヘッダーB = "Dummy,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
        'ヘッダーＣ
        mXml画面定義.Xml帳票ヘッダーC = "Dummy,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
        'ヘッダーＤ
        mXml画面定義.Xml帳票ヘッダーD = "Dummy,部門,商品,商品名称,日付,仕入先,店舗,区分,伝票,数量,原単価,原価計,備考,発注,担当,売単価,売価計,部門名称,仕入先名称,店舗名称,担当者名称,品番・カラー・サイズ,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"

        ' An empty printer leaves the default printer slot in the header untouched in Shown.
        mXml画面定義.Xmlプリンター = ""

        'ファイルストリームオブジェクトを生成.
        Dim objstreamwriter As New System.IO.StreamWriter(mstrXml画面定義_File, False, Shift_JIS)

        'Serialize メソッド：シリアル化する
        serializer.Serialize(objstreamwriter, mXml画面定義)
        ' The writer was opened with append False, so any earlier file at this path is replaced.
        ' Closing it flushes the serialized XML to disk.
        objstreamwriter.Close()
    End Sub

    ''' <summary>
    ''' Converts each definition row into the global arrays by position. Other code depends on those
    ''' fixed indexes, so reordering the calls breaks the range handling in subモニター明細_共通項目作成.
    ''' </summary>
    Private Sub subXml_to_項目Data()
        Dim arrData() As String '要素データ格納先


        gudt項目Data(0).mintHome = 14
        '項目名称,
        arrData = Split(mXml画面定義.Xmlタイトル, ",")
        ' Item index 0 is the title, and indexes 1 to 23 below are the input items. In the range
        ' code, 1 is store, 4 and 5 are classifications, 6 department, 7 supplier, 8 maker, 9
        ' product, 11 staff, 12 class and 16 品番.
        sub各項目定義変換処理(arrData, 0)

        '店舗
        arrData = Split(mXml画面定義.Xml店舗, ",")
        ' Each row is split once and passed with its fixed item index; the same array variable is
        ' reused for every row.
        sub各項目定義変換処理(arrData, 1)

        '年月
        arrData = Split(mXml画面定義.Xml年月, ",")
        sub各項目定義変換処理(arrData, 2)

        '
        arrData = Split(mXml画面定義.Xml日付, ",")
        sub各項目定義変換処理(arrData, 3)

        arrData = Split(mXml画面定義.Xml大分類, ",")
        sub各項目定義変換処理(arrData, 4)

        arrData = Split(mXml画面定義.Xml分類, ",")
        sub各項目定義変換処理(arrData, 5)

        arrData = Split(mXml画面定義.Xml部門, ",")
        sub各項目定義変換処理(arrData, 6)

        arrData = Split(mXml画面定義.Xml仕入先, ",")
        sub各項目定義変換処理(arrData, 7)

        arrData = Split(mXml画面定義.Xmlメーカー, ",")
        sub各項目定義変換処理(arrData, 8)

        arrData = Split(mXml画面定義.Xml商品, ",")
        sub各項目定義変換処理(arrData, 9)

        arrData = Split(mXml画面定義.Xml得意先, ",")
        sub各項目定義変換処理(arrData, 10)

        arrData = Split(mXml画面定義.Xml担当者, ",")
        sub各項目定義変換処理(arrData, 11)

        arrData = Split(mXml画面定義.Xmlクラス, ",")
        sub各項目定義変換処理(arrData, 12)

        arrData = Split(mXml画面定義.Xml委託, ",")
        sub各項目定義変換処理(arrData, 13)

        arrData = Split(mXml画面定義.Xmlレポート, ",")
        sub各項目定義変換処理(arrData, 14)

        arrData = Split(mXml画面定義.Xmlレジ, ",")
        sub各項目定義変換処理(arrData, 15)

        arrData = Split(mXml画面定義.Xml品番, ",")
        sub各項目定義変換処理(arrData, 16)

        arrData = Split(mXml画面定義.Xmlカラー, ",")
        sub各項目定義変換処理(arrData, 17)

        arrData = Split(mXml画面定義.Xmlサイズ, ",")
        sub各項目定義変換処理(arrData, 18)

        arrData = Split(mXml画面定義.Xml季節, ",")
        sub各項目定義変換処理(arrData, 19)

        arrData = Split(mXml画面定義.Xml年月日, ",")
        sub各項目定義変換処理(arrData, 20)

        arrData = Split(mXml画面定義.Xml年月日２, ",")
        sub各項目定義変換処理(arrData, 21)

        arrData = Split(mXml画面定義.Xml年月日３, ",")
        sub各項目定義変換処理(arrData, 22)

        arrData = Split(mXml画面定義.Xml年月日４, ",")
        sub各項目定義変換処理(arrData, 23)


        'チェックボックス
        arrData = Split(mXml画面定義.Xmlチェック1, ",")
        ' Checkbox groups fill slots 1 and 2, and radio groups fill slots 1 to 3, so slot 0 of
        ' those arrays is not filled here.
        subチェックボックス定義変換処理(arrData, 1)

        'チェックボックス
        arrData = Split(mXml画面定義.Xmlチェック2, ",")
        subチェックボックス定義変換処理(arrData, 2)

        'ラジオボックス
        arrData = Split(mXml画面定義.Xmlラジオ1, ",")
        subラジオボックス定義変換処理(arrData, 1)

        'ラジオボックス
        arrData = Split(mXml画面定義.Xmlラジオ2, ",")
        subラジオボックス定義変換処理(arrData, 2)

        'ラジオボックス
        arrData = Split(mXml画面定義.Xmlラジオ3, ",")
        subラジオボックス定義変換処理(arrData, 3)

        arrData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")
        ' The four report header rows fill header slots 1 to 4.
        sub帳票ヘッダー項目定義変換処理(arrData, 1)

        arrData = Split(mXml画面定義.Xml帳票ヘッダーB, ",")
        sub帳票ヘッダー項目定義変換処理(arrData, 2)

        arrData = Split(mXml画面定義.Xml帳票ヘッダーC, ",")
        sub帳票ヘッダー項目定義変換処理(arrData, 3)

        arrData = Split(mXml画面定義.Xml帳票ヘッダーD, ",")
        sub帳票ヘッダー項目定義変換処理(arrData, 4)

        ' The printer name is passed to the global as a plain string; it is not split on commas.
        gstrPrinterNm = mXml画面定義.Xmlプリンター
        ' An empty command line splits into one empty field, so gudtCommandData(1) becomes "" and
        ' subCommand_処理 later chooses type 0.
        arrData = Split(mstrCommand, ",")

        subＣｏｍｍａｎｄ項目定義変換処理(arrData)

    End Sub

    ''' <summary>
    ''' Copies a checkbox group by position. Assigning the string fields to numeric and Boolean
    ''' members relies on implicit conversion, so "062" becomes 62 and "1" becomes True. A
    ''' non-numeric field throws, which the read's Catch handles.
    ''' </summary>
    Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim intM As Integer

        intM = intI


        gudtチェックボックス項目Data(intM).mintFlag = strData(1)               '有効項目
        gudtチェックボックス項目Data(intM).mstrGbxNm = strData(2)               '項目名称
        gudtチェックボックス項目Data(intM).mintLocationX = strData(3)
        gudtチェックボックス項目Data(intM).mintLocationY = strData(4)
        gudtチェックボックス項目Data(intM).mintSizeWidth = strData(5)
        gudtチェックボックス項目Data(intM).mintSizeHeight = strData(6)
        gudtチェックボックス項目Data(intM).mblnchkNm1Flag = strData(7)
        gudtチェックボックス項目Data(intM).mintchkNm1_X = strData(8)
        gudtチェックボックス項目Data(intM).mintchkNm1_Y = strData(9)
        ' Captions are trimmed of padding, while the group name at index 2 keeps its spaces.
        gudtチェックボックス項目Data(intM).mstrchkNm1 = strData(10).Trim
        gudtチェックボックス項目Data(intM).mblnchkNm2Flag = strData(11)
        gudtチェックボックス項目Data(intM).mintchkNm2_X = strData(12)
        gudtチェックボックス項目Data(intM).mintchkNm2_Y = strData(13)
        gudtチェックボックス項目Data(intM).mstrchkNm2 = strData(14).Trim
        gudtチェックボックス項目Data(intM).mblnchkNm3Flag = strData(15)
        gudtチェックボックス項目Data(intM).mintchkNm3_X = strData(16)
        gudtチェックボックス項目Data(intM).mintchkNm3_Y = strData(17)
        gudtチェックボックス項目Data(intM).mstrchkNm3 = strData(18).Trim
        gudtチェックボックス項目Data(intM).mblnchkNm4Flag = strData(19)
        gudtチェックボックス項目Data(intM).mintchkNm4_X = strData(20)
        gudtチェックボックス項目Data(intM).mintchkNm4_Y = strData(21)
        gudtチェックボックス項目Data(intM).mstrchkNm4 = strData(22).Trim
        gudtチェックボックス項目Data(intM).mblnchkNm5Flag = strData(23)
        gudtチェックボックス項目Data(intM).mintchkNm5_X = strData(24)
        gudtチェックボックス項目Data(intM).mintchkNm5_Y = strData(25)
        gudtチェックボックス項目Data(intM).mstrchkNm5 = strData(26).Trim
        gudtチェックボックス項目Data(intM).mblnchkNm6Flag = strData(27)
        gudtチェックボックス項目Data(intM).mintchkNm6_X = strData(28)
        gudtチェックボックス項目Data(intM).mintchkNm6_Y = strData(29)
        gudtチェックボックス項目Data(intM).mstrchkNm6 = strData(30).Trim
        gudtチェックボックス項目Data(intM).mblnchkNm7Flag = strData(31)
        gudtチェックボックス項目Data(intM).mintchkNm7_X = strData(32)
        gudtチェックボックス項目Data(intM).mintchkNm7_Y = strData(33)
        gudtチェックボックス項目Data(intM).mstrchkNm7 = strData(34).Trim
        gudtチェックボックス項目Data(intM).mblnchkNm8Flag = strData(35)
        gudtチェックボックス項目Data(intM).mintchkNm8_X = strData(36)
        gudtチェックボックス項目Data(intM).mintchkNm8_Y = strData(37)
        gudtチェックボックス項目Data(intM).mstrchkNm8 = strData(38).Trim

    End Sub

    ''' <summary>
    ''' Same layout and conversion as the checkbox routine, written into the radio array instead.
    ''' Index 38 must exist, or the access throws.
    ''' </summary>
    Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim intM As Integer

        intM = intI


        gudtラジオボックス項目Data(intM).mintFlag = strData(1)               '有効項目
        gudtラジオボックス項目Data(intM).mstrGbxNm = strData(2)               '項目名称
        gudtラジオボックス項目Data(intM).mintLocationX = strData(3)
        gudtラジオボックス項目Data(intM).mintLocationY = strData(4)
        gudtラジオボックス項目Data(intM).mintSizeWidth = strData(5)
        gudtラジオボックス項目Data(intM).mintSizeHeight = strData(6)
        gudtラジオボックス項目Data(intM).mblnchkNm1Flag = strData(7)
        gudtラジオボックス項目Data(intM).mintchkNm1_X = strData(8)
        gudtラジオボックス項目Data(intM).mintchkNm1_Y = strData(9)
        gudtラジオボックス項目Data(intM).mstrchkNm1 = strData(10).Trim
        gudtラジオボックス項目Data(intM).mblnchkNm2Flag = strData(11)
        gudtラジオボックス項目Data(intM).mintchkNm2_X = strData(12)
        gudtラジオボックス項目Data(intM).mintchkNm2_Y = strData(13)
        gudtラジオボックス項目Data(intM).mstrchkNm2 = strData(14).Trim
        gudtラジオボックス項目Data(intM).mblnchkNm3Flag = strData(15)
        gudtラジオボックス項目Data(intM).mintchkNm3_X = strData(16)
        gudtラジオボックス項目Data(intM).mintchkNm3_Y = strData(17)
        gudtラジオボックス項目Data(intM).mstrchkNm3 = strData(18).Trim
        gudtラジオボックス項目Data(intM).mblnchkNm4Flag = strData(19)
        gudtラジオボックス項目Data(intM).mintchkNm4_X = strData(20)
        gudtラジオボックス項目Data(intM).mintchkNm4_Y = strData(21)
        gudtラジオボックス項目Data(intM).mstrchkNm4 = strData(22).Trim
        gudtラジオボックス項目Data(intM).mblnchkNm5Flag = strData(23)
        gudtラジオボックス項目Data(intM).mintchkNm5_X = strData(24)
        gudtラジオボックス項目Data(intM).mintchkNm5_Y = strData(25)
        gudtラジオボックス項目Data(intM).mstrchkNm5 = strData(26).Trim
        gudtラジオボックス項目Data(intM).mblnchkNm6Flag = strData(27)
        gudtラジオボックス項目Data(intM).mintchkNm6_X = strData(28)
        gudtラジオボックス項目Data(intM).mintchkNm6_Y = strData(29)
        gudtラジオボックス項目Data(intM).mstrchkNm6 = strData(30).Trim
        gudtラジオボックス項目Data(intM).mblnchkNm7Flag = strData(31)
        gudtラジオボックス項目Data(intM).mintchkNm7_X = strData(32)
        gudtラジオボックス項目Data(intM).mintchkNm7_Y = strData(33)
        gudtラジオボックス項目Data(intM).mstrchkNm7 = strData(34).Trim
        gudtラジオボックス項目Data(intM).mblnchkNm8Flag = strData(35)
        gudtラジオボックス項目Data(intM).mintchkNm8_X = strData(36)
        gudtラジオボックス項目Data(intM).mintchkNm8_Y = strData(37)
        gudtラジオボックス項目Data(intM).mstrchkNm8 = strData(38).Trim

    End Sub

    ''' <summary>
    ''' Maps one item row onto gudt項目Data by position: index 1 name, 2 flag, 3 key, and so on
    ''' through 18, matching the column order of the Xml名称 header row.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim intM As Integer

        intM = intI


        gudt項目Data(intM).mstrName = strData(1)               '項目定義Name
        gudt項目Data(intM).mintFlag = strData(2)               '有効項目
        gudt項目Data(intM).mintKey = strData(3)                'iniキー
        gudt項目Data(intM).mintPosX = strData(4)
        gudt項目Data(intM).mintPosY = strData(5)
        gudt項目Data(intM).mintIndex = strData(6)
        gudt項目Data(intM).mintTabStop = strData(7)
        gudt項目Data(intM).mintHome = strData(8)
        gudt項目Data(intM).mintOrder = strData(9)
        gudt項目Data(intM).mintNoteFlag = strData(10)
        gudt項目Data(intM).mstrNoteContents = strData(11)
        ' ToTxtFlag is kept only for items whose flag is exactly 1. The 委託 row has flag 0000, so
        ' its 000000001 becomes 0.
        If gudt項目Data(intM).mintFlag = 1 Then
            gudt項目Data(intM).mintToTxtFlag = strData(12)
        Else
            gudt項目Data(intM).mintToTxtFlag = 0
        End If
        ' Item 16 keeps its range as text, with the To value trimmed. Every other item converts to
        ' Long, so "0000000099999" becomes 99999.
        If intI = 16 Then
            gudt項目Data(intM).mstrInitFrom = strData(13)
            gudt項目Data(intM).mstrInitTo = strData(14).Trim
        Else
            gudt項目Data(intM).mlngInitFrom = strData(13)
            gudt項目Data(intM).mlngInitTo = strData(14)
        End If
        gudt項目Data(intM).mintNnsMaxByte = strData(15)
        gudt項目Data(intM).mintCopyFlag = strData(16)
        gudt項目Data(intM).mstrMemo1 = strData(17)
        gudt項目Data(intM).mstrMemo2 = strData(18)

    End Sub

    ''' <summary>
    ''' Copies the first five command-line fields into slots 1 to 5. Extra fields are ignored, and
    ''' missing ones leave their slots with whatever they held.
    ''' </summary>
    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)

        Dim intLoop_Max As Integer
        Dim intI As Integer

        ' For "3,A" the upper bound is 1, so slot 1 gets "3" and slot 2 gets "A".
        intLoop_Max = strData.GetUpperBound(0)

        For intI = 0 To intLoop_Max
            Select Case intI
                Case 0
                    gudtCommandData(1).mstrConnand = strData(0)       '処理コード
                Case 1
                    gudtCommandData(2).mstrConnand = strData(1)       '
                Case 2
                    gudtCommandData(3).mstrConnand = strData(2)       '
                Case 3
                    gudtCommandData(4).mstrConnand = strData(3)       '
                Case 4
                    gudtCommandData(5).mstrConnand = strData(4)       '
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Copies header names 1 to 30 untrimmed. The row must have at least 31 fields, or the index
    ''' access throws.
    ''' </summary>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        Dim intM As Integer

        intM = intI


        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm1 = strData(1)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm2 = strData(2)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm3 = strData(3)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm4 = strData(4)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm5 = strData(5)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm6 = strData(6)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm7 = strData(7)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm8 = strData(8)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm9 = strData(9)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm10 = strData(10)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm11 = strData(11)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm12 = strData(12)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm13 = strData(13)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm14 = strData(14)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm15 = strData(15)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm16 = strData(16)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm17 = strData(17)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm18 = strData(18)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm19 = strData(19)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm20 = strData(20)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm21 = strData(21)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm22 = strData(22)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm23 = strData(23)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm24 = strData(24)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm25 = strData(25)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm26 = strData(26)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm27 = strData(27)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm28 = strData(28)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm29 = strData(29)
        gudt帳票ヘッダー項目Data(intM).mstrHeaderNm30 = strData(30)
    End Sub

    ''' <summary>
    ''' Handles the dialog's TxtIn event; no code value has a case, so the event changes nothing
    ''' here.
    ''' </summary>
    Public Sub gFrmプリント範囲_TxtIn(ByVal e As Integer)

        Select Case e
        End Select
    End Sub

    ''' <summary>
    ''' フォームShow後
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub gFrmプリント範囲_ShownGo()
        ' Shadows the module-level dialog field, which holds the same object, only for the length
        ' of this handler.
        Dim gFrmプリント範囲 As Frmプリント範囲.mFrmプリント範囲

        gFrmプリント範囲 = ModMT5041_Main.gFrmプリント範囲
        ' When the dialog reports it is shown, the title header is redrawn and focus starts on the
        ' store From box.
        gFrmプリント範囲.CntHP.mcntHP_NAME(0) = gHeaderTitle
        gFrmプリント範囲.CntHP.mcntHP_Disp()
        gFrmプリント範囲.txt店舗From.Focus()
        gFrmプリント範囲 = Nothing
    End Sub

    ''' <summary>
    ''' Chooses the starting focus after the dialog resets for new input.
    ''' </summary>
    Public Sub gFrmプリント範囲_Disp_New_Go()
        Dim gFrmプリント範囲 As Frmプリント範囲.mFrmプリント範囲
        gFrmプリント範囲 = ModMT5041_Main.gFrmプリント範囲

        ' In all-store mode, an enabled store item (flag 1) gets focus. Any other flag moves focus
        ' to the period box and starts free store selection. With a fixed store, focus goes to the
        ' date box.
        If gintIni処理店舗 = 99999 Then
            If gFrmプリント範囲.gudt項目Data(1).mintFlag = 1 Then
                gFrmプリント範囲.txt店舗From.Focus()
            Else
                gFrmプリント範囲.txt年月日From.Focus()
                gFrmプリント範囲.Sub店舗自由選択()
            End If

        Else
            gFrmプリント範囲.txt日付From.Focus()
        End If

        gFrmプリント範囲 = Nothing
    End Sub

    ''' <summary>
    ''' Handles the dialog's TxtChg event; code 17 is listed but has no action, and any other code
    ''' falls through.
    ''' </summary>
    Public Sub gFrmプリント範囲_TxtChg(ByVal e As Integer)
        Dim gFrmプリント範囲 As Frmプリント範囲.mFrmプリント範囲
        gFrmプリント範囲 = ModMT5041_Main.gFrmプリント範囲

        Select Case e
            Case 17


        End Select

        gFrmプリント範囲 = Nothing
    End Sub

    ''' <summary>
    ''' フォームラスト
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub gFrmプリント範囲_Lost(ByVal e As Integer)

        ' No local variable here, so this tests the module field that FormClosed sets to Nothing,
        ' and it returns once the form has closed.
        If gFrmプリント範囲 Is Nothing Then
            Exit Sub
        End If
        With gFrmプリント範囲
            ' Only when the dialog did not flag a cancel does the code reach the Select, and no
            ' case there has an action.
            If .mblnChk_Cancel = False Then
                'CopyData送信
                Select Case e
                    Case Else

                End Select
            End If
            ' The cancel flag is cleared after every focus loss, so it affects only the focus loss
            ' that follows it.
            .mblnChk_Cancel = False

        End With
    End Sub

    ''' <summary>
    ''' フォームフォーカスChgR1
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub gFrmプリント範囲_Rbn1Chg(ByVal e As Integer)
        ' Codes 1 to 5 have no actions. gFrmプリント範囲_Out reads the radio states directly from the
        ' dialog's rbn controls instead.
        Select Case e
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub
    ''' <summary>
    ''' フォームフォーカスChgR2
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub gFrmプリント範囲_Rbn2Chg(ByVal e As Integer)
        ' As with the first radio group, no code acts here; the rbn2 buttons are read in
        ' gFrmプリント範囲_Out.
        Select Case e

            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub

    ''' <summary>
    ''' フォームフォーカスChgR3
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub gFrmプリント範囲_Rbn3Chg(ByVal e As Integer)
        ' No code acts for the third radio group.
        Select Case e
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub
    ''' <summary>
    ''' フォームフォーカスChgChk1
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub gFrmプリント範囲_Chk1Chg(ByVal e As Integer)
        ' No code acts here; chk1_1 and chk1_2 are read directly in gFrmプリント範囲_Out.
        Select Case e
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub

    ''' <summary>
    ''' フォームフォーカスChgChk2
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub gFrmプリント範囲_Chk2Chg(ByVal e As Integer)
        ' No code acts for the second checkbox group.
        Select Case e
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
    End Sub

    ''' <summary>
    ''' フォームフォーカスGot
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub gFrmプリント範囲_Got(ByVal e As Integer)

    End Sub

    ''' <summary>
    ''' Walks the monitor form's gdtbOutTableM by index and inserts each row into gdtbMain. An empty
    ''' result table adds nothing.
    ''' </summary>
    Private Sub subdtbData_To_dtbMain_Syori()
        Dim intI As Integer
        Dim intMax As Integer
        Dim gFrmモニター明細 As Frmモニター明細.mFrmモニター明細
        gFrmモニター明細 = ModMT5041_Main.gFrmモニター明細


        ' The count is read once, so rows added to gdtbOutTableM during the loop would not be
        ' visited.
        intMax = gFrmモニター明細.gdtbOutTableM.Rows.Count
        For intI = 0 To intMax - 1
            subRowData_Syori(gFrmモニター明細.gdtbOutTableM.Rows(intI))
        Next

        gFrmモニター明細 = Nothing
    End Sub

    ''' <summary>
    ''' Single step per source row; every row goes to subMain_Insert, with nothing skipped or
    ''' merged.
    ''' </summary>
    Private Sub subRowData_Syori(ByVal dROW As DataRow)

        subMain_Insert(dROW)

    End Sub

    ''' <summary>
    ''' Builds one gdtbMain row from a fetched row, converting each value to the column's type.
    ''' Names for store, kind, supplier, staff, department and product are looked up per row.
    ''' </summary>
    Private Sub subMain_Insert(ByVal drow As DataRow)

        Dim rowAda As DataRow

        rowAda = gdtbMain.NewRow

        ' The source column S_DATE feeds SDATE, which is part of the sort key in Fncデータ取得実行.
        rowAda("SDATE") = CInt(drow("S_DATE"))
        rowAda("TENPO") = CInt(drow("TENPO"))
        rowAda("TENPO_NM") = gFnc店舗名称取得(CInt(drow("TENPO")))
        rowAda("KUBN") = CInt(drow("KUBN"))
        rowAda("KUBN_NM") = Fnc区分名称取得(CInt(drow("KUBN")))
        rowAda("SIIRE") = CInt(drow("SIIRE"))
        rowAda("SIIRE_NM") = gFnc仕入名称取得(CInt(drow("SIIRE")))
        rowAda("SEQ") = CInt(drow("SEQ"))
        rowAda("DENP") = CInt(drow("DENP"))
        rowAda("GYO") = CInt(drow("GYO"))
        rowAda("TANTO") = CLng(drow("TANTO"))
        rowAda("TANTO_NM") = gFnc担当名称取得(CLng(drow("TANTO")))
        rowAda("BUMON") = CInt(drow("BUMON"))
        rowAda("BUMON_NM") = gFnc部門名称取得(CInt(drow("BUMON")))
        rowAda("JAN") = CLng(drow("JAN"))
        ' The product name comes from the store-plus-code cache, so a product that repeats at the
        ' same store is looked up only once.
        rowAda("JAN_NM") = Fnc商品名称取得(CInt(drow("TENPO")), CLng(drow("JAN")))
        rowAda("KOSU") = CDec(drow("KOSU"))
        rowAda("DKINN") = CDec(drow("DKINN"))
        rowAda("UKINN") = CDec(drow("UKINN"))
        rowAda("DKEIN") = CDec(drow("DKEIN"))
        rowAda("UKEIN") = CDec(drow("UKEIN"))
        rowAda("DELDATE") = CDec(drow("DELDATE"))
        rowAda("HDENP") = CDec(drow("HDENP"))
        rowAda("BIKOU") = Fnc備考名称取得(drow)

        ' Maker code, maker name and HINCOSI are filled only when gintSENMON is 1. Otherwise they
        ' keep their column defaults of 0 and "".
        If gintSENMON = 1 Then
            rowAda("MAKER") = CInt(drow("MAKER"))
            rowAda("MAKER_NM") = gFncメーカー名称取得(CInt(drow("MAKER")))
            rowAda("HINCOSI") = FncHINCOSI_GET(CInt(drow("TENPO")), CLng(drow("JAN")))
        End If

        ' The row is added only after every column is set, so a conversion error on a bad source
        ' value stops before the add.
        gdtbMain.Rows.Add(rowAda)
    End Sub
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="intKubn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc区分名称取得(ByVal intKubn As Integer) As String

        ' Kind codes 1 to 4, 11 and 12 get a name; any other code, such as 5, returns "".
        Dim strKName As String = ""

        Select Case intKubn
            Case 1
                strKName = "仕入"
            Case 2
                strKName = "返品"
            Case 3
                strKName = "値引"
            Case 4
                strKName = "売変"
            Case 11
                strKName = "現金仕入"
            Case 12
                strKName = "現金返品"
        End Select

        Return strKName
    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="intTenpo"></param>
    ''' <param name="lngJAN"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc商品名称取得(ByVal intTenpo As Integer, ByVal lngJAN As Long) As String
        ' Caches product names in gdtbSyohn_Sub, keyed by store and product code. A failed lookup
        ' is cached as "" as well, so the same product is not looked up again during this run.
        Dim rowFindA As DataRow
        Dim objKey(1) As Object

        Dim strName As String = ""

        ' Key values must follow the primary key's column order, TENPO then JAN, for Rows.Find to
        ' match.
        objKey(0) = intTenpo
        objKey(1) = lngJAN

        ' Rows.Find works only because subSyohn_Sub_DataTable_Set defines the primary key during
        ' Load.
        rowFindA = gdtbSyohn_Sub.Rows.Find(objKey)

        If rowFindA Is Nothing Then

            ' The new row exists only in memory until Rows.Add below, so its values can be set
            ' before the key constraint is checked.
            rowFindA = gdtbSyohn_Sub.NewRow

            rowFindA("TENPO") = intTenpo
            rowFindA("JAN") = lngJAN

            With gobjSyohn
                '商品名の取得（関数を呼び出す前に必要な情報をセットする）
                .mintKaisya = gintIni会社
                .mintTenpo = intTenpo
                .mlngCd = lngJAN

                ' The product object gets company, store and code before the check, and the name
                ' is read only when the check succeeds.
                If .fncSyohn_Check = True Then
                    rowFindA("JAN_NM") = .mstrSyohn_Name
                Else
                    rowFindA("JAN_NM") = ""
                End If

            End With

            ' The name is read from the new row before it is added; adding cannot raise a
            ' duplicate, because Find just missed this key.
            strName = rowFindA("JAN_NM")
            gdtbSyohn_Sub.Rows.Add(rowFindA)

        Else
            strName = rowFindA("JAN_NM")
        End If

        Return strName

    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="drow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc備考名称取得(ByVal drow As DataRow) As String

        ' Returns the error text for a deleted date of 99999999, and a fixed blank string of
        ' mixed-width spaces for anything else.
        Dim strName As String = ""


        If CInt(drow("DELDATE")) = 99999999 Then
            '削除フラグ値が99999999の場合は、エラー訂正データ
            strName = "エラーデータ"
        Else
            strName = "  　　      "
        End If

        Return strName
    End Function

    ''' <summary>
    ''' For type 1, adds TOT1_KOSU to KOSU and recomputes both totals from the new quantity. For
    ''' example, KOSU 3 plus 2 gives 5, and a DKIN of 100 gives a DKEI of 500. Other types change
    ''' nothing.
    ''' </summary>
    Private Sub subMain_Update(ByVal intType As Integer, ByVal rowFind As DataRow, ByVal dRow As DataRow)

        Select Case intType
            Case 1
                rowFind("KOSU") = CDec(rowFind("KOSU")) + CDec(dRow("TOT1_KOSU"))
                rowFind("DKEI") = CDec(rowFind("KOSU")) * CDec(rowFind("DKIN"))
                rowFind("UKEI") = CDec(rowFind("KOSU")) * CDec(rowFind("UKIN"))
        End Select

    End Sub
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subMainDataTable_Set()

        ' Clear removes rows, not columns, so adding the same column names a second time would
        ' throw a duplicate name error.
        gdtbMain.Clear()
        gdtbMain.Columns.Add("BUMON", GetType(System.Int32))
        gdtbMain.Columns("BUMON").DefaultValue = 0

        gdtbMain.Columns.Add("JAN", GetType(System.Int64))
        gdtbMain.Columns("JAN").DefaultValue = 0

        gdtbMain.Columns.Add("JAN_NM", GetType(System.String))
        gdtbMain.Columns("JAN_NM").DefaultValue = ""

        ' SDATE holds the fetched date as an integer and is the third sort key after department
        ' and product.
        gdtbMain.Columns.Add("SDATE", GetType(System.Int32))
        gdtbMain.Columns("SDATE").DefaultValue = 0
        '※10/05-6 店舗 仕入先からのデータ取得No追加
        gdtbMain.Columns.Add("SIIRE", GetType(System.Int32))
        gdtbMain.Columns("SIIRE").DefaultValue = 0


        gdtbMain.Columns.Add("TENPO", GetType(System.Int32))
        gdtbMain.Columns("TENPO").DefaultValue = 0

        gdtbMain.Columns.Add("KUBN_NM", GetType(System.String))
        gdtbMain.Columns("KUBN_NM").DefaultValue = ""


        gdtbMain.Columns.Add("DENP", GetType(System.Int32))
        gdtbMain.Columns("DENP").DefaultValue = 0

        gdtbMain.Columns.Add("KOSU", GetType(System.Decimal))
        gdtbMain.Columns("KOSU").DefaultValue = 0

        gdtbMain.Columns.Add("DKINN", GetType(System.Decimal))
        gdtbMain.Columns("DKINN").DefaultValue = 0

        gdtbMain.Columns.Add("DKEIN", GetType(System.Decimal))
        gdtbMain.Columns("DKEIN").DefaultValue = 0

        gdtbMain.Columns.Add("BIKOU", GetType(System.String))
        gdtbMain.Columns("BIKOU").DefaultValue = ""

        gdtbMain.Columns.Add("HDENP", GetType(System.Int32))
        gdtbMain.Columns("HDENP").DefaultValue = 0

        gdtbMain.Columns.Add("TANTO", GetType(System.Int64))
        gdtbMain.Columns("TANTO").DefaultValue = 0

        gdtbMain.Columns.Add("UKINN", GetType(System.Decimal))
        gdtbMain.Columns("UKINN").DefaultValue = 0

        gdtbMain.Columns.Add("UKEIN", GetType(System.Decimal))
        gdtbMain.Columns("UKEIN").DefaultValue = 0

        gdtbMain.Columns.Add("BUMON_NM", GetType(System.String))
        gdtbMain.Columns("BUMON_NM").DefaultValue = ""

        gdtbMain.Columns.Add("SIIRE_NM", GetType(System.String))
        gdtbMain.Columns("SIIRE_NM").DefaultValue = ""

        gdtbMain.Columns.Add("TENPO_NM", GetType(System.String))
        gdtbMain.Columns("TENPO_NM").DefaultValue = ""

        gdtbMain.Columns.Add("TANTO_NM", GetType(System.String))
        gdtbMain.Columns("TANTO_NM").DefaultValue = ""

        gdtbMain.Columns.Add("KUBN", GetType(System.Int32))
        gdtbMain.Columns("KUBN").DefaultValue = 0

        gdtbMain.Columns.Add("SEQ", GetType(System.Int32))
        gdtbMain.Columns("SEQ").DefaultValue = 0

        gdtbMain.Columns.Add("GYO", GetType(System.Int32))
        gdtbMain.Columns("GYO").DefaultValue = 0

        gdtbMain.Columns.Add("DELDATE", GetType(System.Int32))
        gdtbMain.Columns("DELDATE").DefaultValue = 0


        ' Maker code, maker name and HINCOSI exist in every run but are filled only when
        ' gintSENMON is 1.
        gdtbMain.Columns.Add("MAKER", GetType(System.Int32))
        gdtbMain.Columns("MAKER").DefaultValue = 0

        gdtbMain.Columns.Add("MAKER_NM", GetType(System.String))
        gdtbMain.Columns("MAKER_NM").DefaultValue = ""

        gdtbMain.Columns.Add("HINCOSI", GetType(System.String))
        gdtbMain.Columns("HINCOSI").DefaultValue = ""

    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subSyohn_Sub_DataTable_Set()
        ' Builds the product name cache table with a two-column primary key. The key must be
        ' defined before any Rows.Find call.
        Dim column(1) As DataColumn

        gdtbSyohn_Sub.Clear()
        'キー項目の定義
        ' PKの定義
        column(0) = gdtbSyohn_Sub.Columns.Add("TENPO", GetType(System.Int32))
        gdtbSyohn_Sub.Columns("TENPO").DefaultValue = 0

        column(1) = gdtbSyohn_Sub.Columns.Add("JAN", GetType(System.Int64))
        gdtbSyohn_Sub.Columns("JAN").DefaultValue = 0

        ' With store and product code as the key, adding a second row for the same pair throws,
        ' which is why Fnc商品名称取得 calls Find first.
        gdtbSyohn_Sub.PrimaryKey = column
        gdtbSyohn_Sub.Columns.Add("JAN_NM", GetType(System.String))
        gdtbSyohn_Sub.Columns("JAN_NM").DefaultValue = 0

    End Sub
    ''' <summary>
    ''' プレビュー画面
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gFrmプリント範囲_Out(ByVal e As Integer)
        ' Local shadow of the dialog. The checks and range routines called below use the module
        ' field, which holds the same object.
        Dim gFrmプリント範囲 As Frmプリント範囲.mFrmプリント範囲


        gFrmプリント範囲 = ModMT5041_Main.gFrmプリント範囲

        ' The progress bar and message line are reset before any key is acted on.
        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 0
        gFrmプリント範囲.CntFP.cntsubFP_Disp(6)
        gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
        gFrmプリント範囲.CntFP.cntsubFP_Disp(5)


        ' Checkbox and radio states go into globals on every key press, before the Select, so
        ' whatever runs next sees the current choices.
        gblnItemTenpo = gFrmプリント範囲.chk1_1.Checked
        gblnAllTenpo = gFrmプリント範囲.chk1_2.Checked

        gintRbnFlag1 = 0

        gintRbnFlag2 = 0


        ' The first checked button in ElseIf order wins; with none checked the flag stays 0.
        If gFrmプリント範囲.rbn1_1.Checked = True Then
            gintRbnFlag1 = 1
        ElseIf gFrmプリント範囲.rbn1_2.Checked = True Then
            gintRbnFlag1 = 2
        ElseIf gFrmプリント範囲.rbn1_3.Checked = True Then
            gintRbnFlag1 = 3
        ElseIf gFrmプリント範囲.rbn1_4.Checked = True Then
            gintRbnFlag1 = 4
        End If

        If gFrmプリント範囲.rbn2_1.Checked = True Then
            gintRbnFlag2 = 1
        ElseIf gFrmプリント範囲.rbn2_2.Checked = True Then
            gintRbnFlag2 = 2
        ElseIf gFrmプリント範囲.rbn2_3.Checked = True Then
            gintRbnFlag2 = 3
        ElseIf gFrmプリント範囲.rbn2_4.Checked = True Then
            gintRbnFlag2 = 4
        ElseIf gFrmプリント範囲.rbn2_5.Checked = True Then
            gintRbnFlag2 = 5
        ElseIf gFrmプリント範囲.rbn2_6.Checked = True Then
            gintRbnFlag2 = 6
        End If

        ' Keys reach here as codes: 17 opens settings, 1 exits and 12 runs the query. Any other
        ' code only gets the resets above.
        Select Case e
            Case 17         'F5
                ' A new settings form is created, shown modally and disposed each time; the
                ' function panel is then redrawn.
                Dim mFrmMT5041_Setting As New FrmMT5041_設定

                mFrmMT5041_Setting.ShowDialog()
                mFrmMT5041_Setting.Dispose()
                mFrmMT5041_Setting = Nothing
                gFrmプリント範囲.CntFP.cntsubFP_Disp(1)

            Case 1              'F1
                ' The operator is taken from the dialog before closing, because FormClosed writes
                ' glngIni担当者 back into the settings.
                glngIni担当者 = gFrmプリント範囲.glngIni担当者

                ' Closing the dialog ends ShowDialog in Shown, which then also closes this form.
                gFrmプリント範囲.Close()

                Me.Close()
            Case 12
                ' Each step runs only when the one before succeeded, and the result form opens
                ' only when at least one row came back.
                If fnc実行条件チェック() = True Then

                    If Fncデータ取得実行() = True Then
                        If mdecRec_Cnt > 0 Then
                            sub明細表示実行()
                        End If
                    End If
                End If
        End Select

        gFrmプリント範囲 = Nothing
        e = 0
    End Sub

    ''' <summary>
    ''' Returns False and shows message 17 in the panel when the dialog has an input error flagged;
    ''' otherwise returns True.
    ''' </summary>
    Private Function fnc実行条件チェック() As Boolean
        Dim blnRetC As Boolean = True

        If gFrmプリント範囲.mblnERR_On = True Then
            With gobjCommDB
                If .FncGET_MSG(17, 17) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            blnRetC = False
            Return blnRetC
        End If

        Return blnRetC
    End Function

    ''' <summary>
    ''' Shows the result form modally and returns when it closes.
    ''' </summary>
    Private Sub sub明細表示実行()

        gFrm問合せ表示.ShowDialog()

    End Sub

    ''' <summary>
    ''' Fills the monitor form's where parameters from the dialog. A range from 0 to its maximum
    ''' means no condition. Flags 10 and 11 use a free selection list. ToTxtFlag 1 uses From to To,
    ''' while any other value uses From alone.
    ''' </summary>
    Private Sub subモニター明細_共通項目作成()

        Dim gFrmモニター明細 As Frmモニター明細.mFrmモニター明細

        gFrmモニター明細 = ModMT5041_Main.gFrmモニター明細


        ' Parameters are reset first, so conditions from an earlier run do not carry over.
        gFrmモニター明細.subPara_new()
        gFrmモニター明細.gblnGeT明細 = True
        gFrmモニター明細.gblnGet合計 = False


        gFrmモニター明細.gintBaraType = 0       '処理始動時は０(全クリア)

        gFrmモニター明細.gblnFrmDisp = True
        gFrmモニター明細.gblnSIIRE_ERR = True  '仮処理中　
        gFrmモニター明細.gintTABLE = 36

        gFrmモニター明細.gblnSort = False

        '店舗
        If gudt項目Data(1).mintFlag = 0 Then
        Else
            ' In all-store mode the user's range or free selection applies; any other setting pins
            ' both ends to that one store.
            If gintIni処理店舗 = 99999 Then
                If gudt項目Data(1).mintFlag = 10 Or _
                    gudt項目Data(1).mintFlag = 11 Then
                    Call sub店舗_範囲_To_集計()       '該当データを集計
                Else
                    ' A From of 0 and a To of 99999 or more means every store, so no store
                    ' condition is set.
                    If CLng(gFrmプリント範囲.txt店舗From.Text) = 0 And _
                        CLng(gFrmプリント範囲.txt店舗To.Text) >= 99999 Then

                        gFrmモニター明細.gPara基本(3).blnWhereFlag = False
                    Else
                        gFrmモニター明細.gPara基本(3).blnWhereFlag = True

                        gFrmモニター明細.gPara基本(3).lngFrom = CLng(gFrmプリント範囲.txt店舗From.Text)
                        gFrmモニター明細.gPara基本(3).lngTo = CLng(gFrmプリント範囲.txt店舗To.Text)
                    End If
                End If
            Else
                gFrmモニター明細.gPara基本(3).blnWhereFlag = True

                gFrmモニター明細.gPara基本(3).lngFrom = gintIni処理店舗
                gFrmモニター明細.gPara基本(3).lngTo = gintIni処理店舗
            End If
        End If

        '大分類
        If gudt項目Data(4).mintFlag = 1 Then

            ' The classification is used only when its flag is exactly 1; flags 10 and 11 have no
            ' selection list for this item.
            If CLng(gFrmプリント範囲.txt大分類From.Text) = 0 And _
                CLng(gFrmプリント範囲.txt大分類To.Text) >= 9999 Then

            Else
                gFrmモニター明細.gPara基本(4).blnWhereFlag = True


                ' With ToTxtFlag 0 only the From box counts, so From "12" gives the single value
                ' 12 to 12.
                If gudt項目Data(4).mintToTxtFlag = 1 Then
                    gFrmモニター明細.gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)
                    gFrmモニター明細.gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類To.Text)
                Else
                    gFrmモニター明細.gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)
                    gFrmモニター明細.gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類From.Text)
                End If
            End If
        End If

        '分類
        If gudt項目Data(5).mintFlag = 1 Then
            If CLng(gFrmプリント範囲.txt分類From.Text) = 0 And _
                CLng(gFrmプリント範囲.txt分類To.Text) >= 9999 Then

            Else
                gFrmモニター明細.gPara基本(5).blnWhereFlag = True


                If gudt項目Data(5).mintToTxtFlag = 1 Then
                    gFrmモニター明細.gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)
                    gFrmモニター明細.gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類To.Text)
                Else
                    gFrmモニター明細.gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)
                    gFrmモニター明細.gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類From.Text)
                End If
            End If
        End If

        '部門
        If gudt項目Data(6).mintFlag = 0 Then
        Else
            ' Flags 10 and 11 mean a department list chosen in the selection form, copied by
            ' sub部門_範囲_To_集計 instead of a range.
            If gudt項目Data(6).mintFlag = 10 Or _
                 gudt項目Data(6).mintFlag = 11 Then
                Call sub部門_範囲_To_集計()               '該当データを集計
            Else
                If CLng(gFrmプリント範囲.txt部門From.Text) = 0 And _
                    CLng(gFrmプリント範囲.txt部門To.Text) >= 9999 Then
                Else
                    gFrmモニター明細.gPara基本(6).blnWhereFlag = True

                    If gudt項目Data(6).mintToTxtFlag = 1 Then
                        gFrmモニター明細.gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)
                        gFrmモニター明細.gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門To.Text)
                    Else
                        gFrmモニター明細.gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)
                        gFrmモニター明細.gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門From.Text)
                    End If
                End If
            End If
        End If


        '仕入先
        If gudt項目Data(7).mintFlag = 0 Then
        Else
            ' Same pattern for suppliers: a free list for flags 10 and 11, otherwise a range that
            ' counts as "all" from 0 to 999999.
            If gudt項目Data(7).mintFlag = 10 Or _
                gudt項目Data(7).mintFlag = 11 Then
                Call sub仕入先_範囲_To_集計()                '該当データを集計
            Else
                If CLng(gFrmプリント範囲.txt仕入先From.Text) = 0 And _
                    CLng(gFrmプリント範囲.txt仕入先To.Text) >= 999999 Then

                Else
                    gFrmモニター明細.gPara基本(7).blnWhereFlag = True
                    If gudt項目Data(7).mintToTxtFlag = 1 Then
                        gFrmモニター明細.gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)
                        gFrmモニター明細.gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先To.Text)
                    Else
                        gFrmモニター明細.gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)
                        gFrmモニター明細.gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先From.Text)
                    End If
                End If
            End If
        End If

        'メーカー
        If gudt項目Data(8).mintFlag = 0 Then
        Else
            ' Same pattern for makers, where 0 to 999999999 or more counts as every maker.
            If gudt項目Data(8).mintFlag = 10 Or _
                gudt項目Data(8).mintFlag = 11 Then
                Call subメーカー_範囲_To_集計()                '該当データを集計
            Else
                If CLng(gFrmプリント範囲.txtメーカーFrom.Text) = 0 And _
                    CLng(gFrmプリント範囲.txtメーカーTo.Text) >= 999999999 Then

                Else
                    gFrmモニター明細.gPara基本(8).blnWhereFlag = True
                    If gudt項目Data(8).mintToTxtFlag = 1 Then
                        gFrmモニター明細.gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
                        gFrmモニター明細.gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーTo.Text)
                    Else
                        gFrmモニター明細.gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
                        gFrmモニター明細.gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
                    End If
                End If
            End If
        End If

        'クラス
        If gudt項目Data(12).mintFlag = 1 Then

            ' Class item 12 writes into parameter slot 9, so item and parameter indexes differ
            ' from here on.
            If CLng(gFrmプリント範囲.txtクラスFrom.Text) = 0 And _
                CLng(gFrmプリント範囲.txtクラスTo.Text) >= 9999 Then

            Else
                gFrmモニター明細.gPara基本(9).blnWhereFlag = True

                If gudt項目Data(12).mintToTxtFlag = 1 Then
                    gFrmモニター明細.gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)
                    gFrmモニター明細.gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスTo.Text)
                Else
                    gFrmモニター明細.gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)
                    gFrmモニター明細.gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスFrom.Text)
                End If
            End If
        End If
        '商品
        If gudt項目Data(9).mintFlag = 0 Then
        Else
            ' Product item 9 writes into slot 10, and 0 to thirteen nines counts as every product.
            If CLng(gFrmプリント範囲.txt商品From.Text) = 0 And _
                CLng(gFrmプリント範囲.txt商品To.Text) >= 9999999999999 Then

            Else
                gFrmモニター明細.gPara基本(10).blnWhereFlag = True

                If gudt項目Data(9).mintToTxtFlag = 1 Then
                    gFrmモニター明細.gPara基本(10).lngFrom = CLng(gFrmプリント範囲.txt商品From.Text)
                    gFrmモニター明細.gPara基本(10).lngTo = CLng(gFrmプリント範囲.txt商品To.Text)
                Else
                    gFrmモニター明細.gPara基本(10).lngFrom = CLng(gFrmプリント範囲.txt商品From.Text)
                    gFrmモニター明細.gPara基本(10).lngTo = CLng(gFrmプリント範囲.txt商品From.Text)
                End If
            End If
        End If

        '担当者
        If gudt項目Data(11).mintFlag = 1 Then
            ' Staff item 11 writes into slot 11, using the same thirteen-nine ceiling as products.
            If CLng(gFrmプリント範囲.txt担当者From.Text) = 0 And _
                CLng(gFrmプリント範囲.txt担当者To.Text) >= 9999999999999 Then
            Else
                gFrmモニター明細.gPara基本(11).blnWhereFlag = True

                If gudt項目Data(11).mintToTxtFlag = 1 Then
                    gFrmモニター明細.gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)
                    gFrmモニター明細.gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者To.Text)
                Else
                    gFrmモニター明細.gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)
                    gFrmモニター明細.gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者From.Text)
                End If
            End If
        End If

        gFrmモニター明細 = Nothing
    End Sub

    ''' <summary>
    ''' Copies the codes picked in the store selection form into the monitor form's list, in their
    ''' original order. For example, with entries 0 to 4 and only 1 and 3 picked, the list holds
    ''' those two codes and the count is 2.
    ''' </summary>
    Private Sub sub店舗_範囲_To_集計()
        Dim intI As Integer
        Dim intC As Integer
        Dim intTenpoCnt_Max As Integer
        Dim gFrmモニター明細 As Frmモニター明細.mFrmモニター明細


        intTenpoCnt_Max = gFrmプリント範囲.gFrm店舗選択.mintTenpo_Max     '該当データを集計


        gFrmモニター明細 = ModMT5041_Main.gFrmモニター明細
        intC = -1

        gFrmモニター明細.gPara基本(3).blnWhereFlag = True

        ' ReDim with -1 gives an empty array, so the list starts with no codes; if none are picked
        ' it stays empty while the store condition is still set.
        ReDim gFrmモニター明細.mudtTENPO_SET(-1)
        gFrmモニター明細.mintTENPO_Free_MAX = 0
        gFrmモニター明細.mblnTenpoFree = True


        For intI = 0 To intTenpoCnt_Max - 1
            If gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(intI).blnTSEL = True Then

                intC = intC + 1

                gFrmモニター明細.mintTENPO_Free_MAX = intC + 1
                ' The array grows by one element per picked code, and Preserve keeps the codes
                ' already copied.
                ReDim Preserve gFrmモニター明細.mudtTENPO_SET(0 To intC)

                gFrmモニター明細.mudtTENPO_SET(intC) = gFrmプリント範囲.gFrm店舗選択.mudtTENPO_SET(intI).intCd

            End If
        Next
        gFrmモニター明細 = Nothing
    End Sub

    ''' <summary>
    ''' Same copy pattern as the store routine, for departments picked in the department selection
    ''' form, into parameter slot 6.
    ''' </summary>
    Private Sub sub部門_範囲_To_集計()
        Dim intI As Integer
        Dim intC As Integer
        Dim intBumon_Max As Integer
        Dim gFrmモニター明細 As Frmモニター明細.mFrmモニター明細


        intBumon_Max = gFrmプリント範囲.gFrm部門選択.mintBumon_Max     '該当データを集計
        gFrmモニター明細 = ModMT5041_Main.gFrmモニター明細

        intC = -1

        gFrmモニター明細.gPara基本(6).blnWhereFlag = True

        ReDim gFrmモニター明細.mudtBUMON_SET(-1)
        gFrmモニター明細.mintBUMON_Free_MAX = 0
        gFrmモニター明細.mblnBumonFree = True

        For intI = 0 To intBumon_Max - 1
            If gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(intI).blnBSEL = True Then

                intC = intC + 1

                gFrmモニター明細.mintBUMON_Free_MAX = intC + 1
                ReDim Preserve gFrmモニター明細.mudtBUMON_SET(0 To intC)

                gFrmモニター明細.mudtBUMON_SET(intC) = gFrmプリント範囲.gFrm部門選択.mudtBUMON_SET(intI).intCd
            End If
        Next
        gFrmモニター明細 = Nothing
    End Sub


    ''' <summary>
    ''' Same copy pattern for suppliers, reading each entry's blnSEL flag and writing into parameter
    ''' slot 7.
    ''' </summary>
    Private Sub sub仕入先_範囲_To_集計()
        Dim intI As Integer
        Dim intC As Integer
        Dim intSiire_Max As Integer
        Dim gFrmモニター明細 As Frmモニター明細.mFrmモニター明細


        intSiire_Max = gFrmプリント範囲.gFrm仕入選択.mintSiire_Max     '該当データを集計

        gFrmモニター明細 = ModMT5041_Main.gFrmモニター明細


        intC = -1

        gFrmモニター明細.gPara基本(7).blnWhereFlag = True

        ReDim gFrmモニター明細.mudtSIIRE_SET(-1)
        gFrmモニター明細.mintSIIRE_Free_MAX = 0
        gFrmモニター明細.mblnSiireFree = True

        For intI = 0 To intSiire_Max - 1
            If gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(intI).blnSEL = True Then

                intC = intC + 1

                gFrmモニター明細.mintSIIRE_Free_MAX = intC + 1
                ReDim Preserve gFrmモニター明細.mudtSIIRE_SET(0 To intC)

                gFrmモニター明細.mudtSIIRE_SET(intC) = gFrmプリント範囲.gFrm仕入選択.mudtSiire_SET(intI).intCd
            End If
        Next
        gFrmモニター明細 = Nothing
    End Sub

    ''' <summary>
    ''' Same copy pattern for makers, into parameter slot 8.
    ''' </summary>
    Private Sub subメーカー_範囲_To_集計()
        Dim intI As Integer
        Dim intC As Integer
        Dim intMaker_Max As Integer
        Dim gFrmモニター明細 As Frmモニター明細.mFrmモニター明細


        intMaker_Max = gFrmプリント範囲.gFrmメーカー選択.mintmaker_Max     '該当データを集計

        gFrmモニター明細 = ModMT5041_Main.gFrmモニター明細


        intC = -1

        gFrmモニター明細.gPara基本(8).blnWhereFlag = True

        ReDim gFrmモニター明細.mudtMAKER_SET(-1)
        gFrmモニター明細.mintMAKER_Free_MAX = 0
        gFrmモニター明細.mblnMakerFree = True

        For intI = 0 To intMaker_Max - 1
            If gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(intI).blnSEL = True Then

                intC = intC + 1

                gFrmモニター明細.mintMAKER_Free_MAX = intC + 1
                ReDim Preserve gFrmモニター明細.mudtMAKER_SET(0 To intC)

                gFrmモニター明細.mudtMAKER_SET(intC) = gFrmプリント範囲.gFrmメーカー選択.mudtmaker_SET(intI).intCd
            End If
        Next
        gFrmモニター明細 = Nothing
    End Sub


    ''' <summary>
    ''' Same copy pattern for seasons, writing into parameter slot 29.
    ''' </summary>
    Private Sub sub季節_範囲_To_集計()
        Dim intI As Integer
        Dim intC As Integer
        Dim intKisetu_Max As Integer
        Dim gFrmモニター明細 As Frmモニター明細.mFrmモニター明細


        intKisetu_Max = gFrmプリント範囲.gFrm季節選択.mintKisetu_Max     '該当データを集計

        gFrmモニター明細 = ModMT5041_Main.gFrmモニター明細


        intC = -1

        gFrmモニター明細.gPara基本(29).blnWhereFlag = True

        ReDim gFrmモニター明細.mudtKISETU_SET(-1)
        gFrmモニター明細.mintKISETU_Free_MAX = 0
        gFrmモニター明細.mblnKisetuFree = True

        For intI = 0 To intKisetu_Max - 1
            If gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(intI).blnSEL = True Then

                intC = intC + 1

                gFrmモニター明細.mintKISETU_Free_MAX = intC + 1
                ReDim Preserve gFrmモニター明細.mudtKISETU_SET(0 To intC)

                gFrmモニター明細.mudtKISETU_SET(intC) = gFrmプリント範囲.gFrm季節選択.mudtKISETU_SET(intI).intCd
            End If
        Next
        gFrmモニター明細 = Nothing
    End Sub
    ''' <summary>
    ''' Runs the fetch in four progress steps: message, date parse, fetch and sort. It returns False
    ''' only when the fetch is cancelled, and an empty result still returns True with mdecRec_Cnt at
    ''' 0.
    ''' </summary>
    Private Function Fncデータ取得実行() As Boolean
        Dim blnRc As Boolean
        Dim strSort As String
        Dim dataviewMain As DataView
        Dim tblTemp As DataTable
        Dim rowDataView As DataRowView

        ' Rows end up ordered by department, product, date, supplier, store, sequence and line.
        strSort = "BUMON , JAN , SDATE , SIIRE , TENPO , SEQ , GYO "
        blnRc = True
        With gFrmプリント範囲
            .CntFP.mcntFPintPbar(0) = 4
            .CntFP.mcntFPintPbar(1) = 1
            .CntFP.cntsubFP_Disp(6)

            With gobjCommDB                         '初期値設定で行う
                If .FncGET_MSG(37, 37) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If

            End With

            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

            gdtbMain.Clear()

            ' The slashes are removed before CLng, so the date text must contain only digits and
            ' "/".
            mlngDate_S = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
            If .txt日付To.Visible = True Then
                mlngDate_E = CLng(Replace(gFrmプリント範囲.txt日付To.Text, "/", ""))

            Else
                mlngDate_E = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
            End If

            .CntFP.mcntFPintPbar(1) = 2
            .CntFP.cntsubFP_Disp(6)

            blnRc = Fnc明細取得()

            If blnRc = True Then
                .CntFP.mcntFPintPbar(1) = 3
                .CntFP.cntsubFP_Disp(6)

                dataviewMain = gdtbMain.DefaultView
                ' Clone copies the columns but no rows, giving an empty table with the same schema
                ' to fill in sorted order.
                tblTemp = gdtbMain.Clone

                dataviewMain.Sort = strSort

                ' Rows are imported in the view's sort order, so the new table is physically
                ' sorted.
                For Each rowDataView In dataviewMain
                    tblTemp.ImportRow(rowDataView.Row)
                Next

                gdtbMain.Clear()
                ' From here gdtbMain is the sorted table, which the result form reads.
                gdtbMain = tblTemp

                .CntFP.mcntFPintPbar(1) = 4
                .CntFP.cntsubFP_Disp(6)
                .CntFP.mcntFPstrMsg = ""
                .CntFP.cntsubFP_Disp(5)

                mdecRec_Cnt = gdtbMain.Rows.Count

                ' With no rows, message 15 is shown and focus returns to the store box, or to the
                ' date box when the store box is disabled.
                If mdecRec_Cnt = 0 Then
                    With gobjCommDB
                        If .FncGET_MSG(15, 15) = True Then
                            MsgBox(.mstrMsg_1)
                        End If
                    End With
                    If .txt店舗From.Enabled = True Then
                        .txt店舗From.Focus()
                    Else
                        .txt日付From.Focus()
                    End If
                    .CntFP.mcntFPintPbar(1) = 0
                    .CntFP.cntsubFP_Disp(6)
                End If
            End If
            ' Progress and message are reset on every path, including a cancelled fetch.
            .CntFP.mcntFPintPbar(1) = 0
            .CntFP.cntsubFP_Disp(6)
            .CntFP.mcntFPstrMsg = ""
            .CntFP.cntsubFP_Disp(5)
        End With
        Return blnRc
    End Function

    ''' <summary>
    ''' Prepares the monitor form and shows it modally so it fetches the rows, then copies its
    ''' results into gdtbMain. Returns False when the monitor form reports a cancel.
    ''' </summary>
    Public Function Fnc明細取得() As Boolean
        Dim gFrmモニター明細 As Frmモニター明細.mFrmモニター明細
        Dim blnRc As Boolean
        blnRc = True

        ' Common conditions are built first, so the date range set below is added on top of them.
        subモニター明細_共通項目作成()

        gFrmモニター明細 = ModMT5041_Main.gFrmモニター明細

        gFrmモニター明細.gPara基本(1).blnWhereFlag = True

        ' Date condition slot 1 always applies, using the range that Fncデータ取得実行 parsed.
        gFrmモニター明細.gPara基本(1).lngFrom = mlngDate_S
        gFrmモニター明細.gPara基本(1).lngTo = mlngDate_E


        ' Each flag marks one retrieval item by index; the maker item 13 is added only when
        ' gintSENMON is 1.
        gFrmモニター明細.gPara取得M(2).blnGetFlag = True
        gFrmモニター明細.gPara取得M(3).blnGetFlag = True   '
        gFrmモニター明細.gPara取得M(4).blnGetFlag = True
        gFrmモニター明細.gPara取得M(6).blnGetFlag = True
        gFrmモニター明細.gPara取得M(7).blnGetFlag = True
        gFrmモニター明細.gPara取得M(9).blnGetFlag = True
        gFrmモニター明細.gPara取得M(10).blnGetFlag = True
        gFrmモニター明細.gPara取得M(12).blnGetFlag = True
        gFrmモニター明細.gPara取得M(14).blnGetFlag = True
        gFrmモニター明細.gPara取得M(15).blnGetFlag = True
        gFrmモニター明細.gPara取得M(20).blnGetFlag = True
        gFrmモニター明細.gPara取得M(23).blnGetFlag = True
        gFrmモニター明細.gPara取得M(26).blnGetFlag = True
        gFrmモニター明細.gPara取得M(29).blnGetFlag = True
        gFrmモニター明細.gPara取得M(32).blnGetFlag = True
        gFrmモニター明細.gPara取得M(36).blnGetFlag = True
        gFrmモニター明細.gPara取得M(51).blnGetFlag = True

        If gintSENMON = 1 Then  'メーカー
            gFrmモニター明細.gPara取得M(13).blnGetFlag = True
        End If

        ' The monitor form runs its fetch while shown. This call blocks until it closes, and the
        ' progress bar moves on afterwards.
        gFrmモニター明細.ShowDialog()       '画面表示

        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = 3
        gFrmプリント範囲.CntFP.cntsubFP_Disp(6)

        ' Rows are copied only when the monitor form was not cancelled.
        If gFrmモニター明細.gblnCancel = False Then
            Call subdtbData_To_dtbMain_Syori()
        Else
            blnRc = False
        End If
        gFrmモニター明細 = Nothing
        Return blnRc
    End Function

#End Region

    ''' <summary>
    ''' XmlSerializer writes each public field as an element named after it, so renaming a field
    ''' stops existing files from filling it. A field missing from the file stays Nothing and splits
    ''' into too few fields, which the read's Catch turns into message 90.
    ''' </summary>
    Public Structure XmlData
        ''' <summary>
        ''' Header row naming the item columns; it is written to the file but never converted.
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
        Public Xmlレポート As String
        Public Xmlレジ As String
        Public Xml品番 As String
        Public Xmlカラー As String
        Public Xmlサイズ As String
        Public Xml季節 As String
        Public Xml年月日 As String
        Public Xml年月日２ As String
        Public Xml年月日３ As String
        Public Xml年月日４ As String
        Public Xmlチェック1 As String
        Public Xmlチェック2 As String
        Public Xmlラジオ1 As String
        Public Xmlラジオ2 As String
        Public Xmlラジオ3 As String
        Public Xml帳票ヘッダーA As String
        Public Xml帳票ヘッダーB As String
        Public Xml帳票ヘッダーC As String
        Public Xml帳票ヘッダーD As String
        ''' <summary>
        ''' Printer name as a plain string, not a comma-delimited row.
        ''' </summary>
        Public Xmlプリンター As String
    End Structure
End Class
