''' <summary>
''' 仕入履歴問合せ: the start (Sub Main), the globals the screens share and the name lookups.
''' </summary>
Public Module ModMT5041_Main

    Public Const gstrPGMID As String = "MT5041"
    ''' <summary>
    ''' Shown in header slot 2 of the settings screen.
    ''' </summary>
    Public gstrVER As String = "Ver 1.00"
    Public gstrName As String = "仕入管理システム"

    '共通クラス
    Public gobjCommDB As clsCommDB.clsCommDB
    ''' <summary>
    ''' Each master object is a single shared instance; the lookup functions below set its key
    ''' properties before each check, so a lookup overwrites the fields left by the previous one.
    ''' </summary>
    Public gobjTenpo As clsMaster.clsTenpo
    Public gobjDbnri As clsMaster.clsDbnri
    Public gobjBunri As clsMaster.clsBunri
    Public gobjBumon As clsMaster.clsBumon
    Public gobjTanto As clsMaster.clsTanto
    Public gobjSiire As clsMaster.clsSiire
    Public gobjMaker As clsMaster.clsMaker
    Public gobjSyohn As clsMaster.clsSyohn
    Public gobjKmf As clsMaster.clsKmf
    Public gobjClass As clsMaster.clsClass
    Public gobjSNAME As clsMaster.clsSNAME
    Public gobjRegmf As clsMaster.clsRegmf
    Public gobjSystm As clsMaster.clsSystm
    Public gFrmMs_Get As clsMaster.clsMs_Get
    Public gFrmプリント範囲 As Frmプリント範囲.mFrmプリント範囲
    Public gFrmモニター明細 As Frmモニター明細.mFrmモニター明細
    Public gFrm問合せ表示 As FrmMT5041_履歴表示
    Public mcnnMate As Npgsql.NpgsqlConnection

    'テーブル
    Public gdtbMain As New DataTable
    Public gdtbSyohn_Sub As New DataTable
    ''' <summary>
    ''' Stays an empty table with no primary key until SubgdtbTanto_Set runs, and Rows.Find throws
    ''' MissingPrimaryKeyException on such a table, so gFnc担当名称取得 needs that load first.
    ''' </summary>
    Private mdtbTanto As New DataTable

    '画面定義
    Public gudt項目Data(23) As Frmプリント範囲.udt項目Data
    Public gudtチェックボックス項目Data(2) As Frmプリント範囲.udtBox項目Data
    Public gudtラジオボックス項目Data(3) As Frmプリント範囲.udtBox項目Data
    Public gudtCommandData(5) As Frmプリント範囲.udtCommandData
    Public gudt帳票ヘッダー項目Data(4) As udt帳票ヘッダー項目Data
    Public gHeaderTitle As String = ""
    ''' <summary>
    ''' mFrmRptPrint prints on this printer when it is not blank, otherwise on gstrIniプリンター,
    ''' otherwise on the default printer.
    ''' </summary>
    Public gstrPrinterNm As String = ""

    'ボタン色
    Public gcolB表示 As Color = Color.LightSkyBlue
    Public gcolF表示 As Color = Color.Black
    Public gcolB即印字 As Color = Color.LightGreen
    Public gcolF即印字 As Color = Color.Black
    Public gcolBＰＤＦ As Color = Color.Khaki
    Public gcolFＰＤＦ As Color = Color.Black
    Public gcolBＣＳＶ As Color = Color.Plum
    Public gcolFＣＳＶ As Color = Color.Black

    '初期設定
    Public gstrAPL_PATH As String
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintInt複数起動 As Integer
    Public gstrIniオラクル As String
    Public gstrIniCSV_READ_PATH As String
    Public gstrIniCSV_READ_PATHLast As String
    Public gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String
    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer
    Public gintIni処理店舗 As Integer
    Public gstrIniプリンター As String
    Public gintIni週開始曜日 As Integer
    Public gintIni下代表示 As Integer
    ''' <summary>
    ''' Edited as digits on the settings screen and converted there with Val and CInt.
    ''' </summary>
    Public gintIniTotalPage As Integer

    '処理
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    Public gint期首 As Integer
    Public gint締日 As Integer
    Public gint処理タイプ As Integer
    ''' <summary>
    ''' mFrmRptPrint reads this value: 1 shows the report, 2 prints it, and 3 writes it as PDF.
    ''' </summary>
    Public gintPrintType As Integer
    Public gintSyohnTenpoLock As Integer
    Public gintSENMON As Integer
    Public gintColor_Select As Integer
    ''' <summary>
    ''' FncHINCOSI_GET adds the colour (gintColor_Select) or the size (gintSize_Select) only when
    ''' the value is exactly 1.
    ''' </summary>
    Public gintSize_Select As Integer
    Public gblnItemTenpo As Boolean
    Public gblnAllTenpo As Boolean
    Public gintRbnFlag1 As Integer
    Public gintRbnFlag2 As Integer
    Public gintRbn3_Type As Integer

    ''' <summary>One report heading line of the screen definition (A to D).</summary>
    Public Structure udt帳票ヘッダー項目Data
        ''' <summary>
        ''' Each declaration list ends in As String, so all thirty heading names are String fields.
        ''' </summary>
        Public mstrHeaderNm1, mstrHeaderNm2, mstrHeaderNm3, mstrHeaderNm4, mstrHeaderNm5, mstrHeaderNm6, mstrHeaderNm7, mstrHeaderNm8, mstrHeaderNm9, mstrHeaderNm10 As String
        Public mstrHeaderNm11, mstrHeaderNm12, mstrHeaderNm13, mstrHeaderNm14, mstrHeaderNm15, mstrHeaderNm16, mstrHeaderNm17, mstrHeaderNm18, mstrHeaderNm19, mstrHeaderNm20 As String
        Public mstrHeaderNm21, mstrHeaderNm22, mstrHeaderNm23, mstrHeaderNm24, mstrHeaderNm25, mstrHeaderNm26, mstrHeaderNm27, mstrHeaderNm28, mstrHeaderNm29, mstrHeaderNm30 As String
    End Structure

    ''' <summary>Creates the shared objects, then runs the host form until the criteria screen closes.</summary>
    Public Sub Main()
        ' EnableVisualStyles has to run before any form is created, which is why it comes ahead of
        ' the form objects built below.
        Application.EnableVisualStyles()
        gobjCommDB = New clsCommDB.clsCommDB
        gobjTenpo = New clsMaster.clsTenpo
        gobjDbnri = New clsMaster.clsDbnri
        gobjBunri = New clsMaster.clsBunri
        gobjBumon = New clsMaster.clsBumon
        gobjTanto = New clsMaster.clsTanto
        gobjSiire = New clsMaster.clsSiire
        gobjMaker = New clsMaster.clsMaker
        gobjSyohn = New clsMaster.clsSyohn
        gobjKmf = New clsMaster.clsKmf
        gobjClass = New clsMaster.clsClass
        gobjSNAME = New clsMaster.clsSNAME
        gobjRegmf = New clsMaster.clsRegmf
        gobjSystm = New clsMaster.clsSystm
        gFrmMs_Get = New clsMaster.clsMs_Get
        gFrmプリント範囲 = New Frmプリント範囲.mFrmプリント範囲
        gFrmモニター明細 = New Frmモニター明細.mFrmモニター明細
        gFrm問合せ表示 = New FrmMT5041_履歴表示
        mcnnMate = New Npgsql.NpgsqlConnection
        gdtbMain = New DataTable
        gdtbSyohn_Sub = New DataTable
        ' The shared objects and tables are all created above, before the host form opens, because
        ' the screens use these globals from their first events.
        Dim frmMain As New mFrmMT5041
        ' The host closes itself when the criteria screen ends, at F1 from inside that screen's
        ' modal loop. Mono ignores Close on a disabled form, and ends a message loop only when its
        ' own form closes, so the host runs enabled and modal; the criteria screen above it is
        ' modal too, so the host still takes no input.
        frmMain.Enabled = True
        frmMain.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each lookup sets the company from gintIni会社 and then the code, runs the master's check, and
    ''' returns the name only when the check succeeds; an unknown code gives "" rather than an
    ''' error.
    ''' </summary>
    Public Function gFnc店舗名称取得(ByVal intTenpo As Integer) As String
        With gobjTenpo
            .mintKaisya = gintIni会社
            .mlngCd = intTenpo
            If .fncTenpo_Check = True Then Return .mstrTenpo_Name
        End With
        Return ""
    End Function

    Public Function gFnc部門名称取得(ByVal intBumon As Integer) As String
        With gobjBumon
            .mintKaisya = gintIni会社
            .mlngCd = intBumon
            If .fncBumon_Check = True Then Return .mstrBumon_Name
        End With
        Return ""
    End Function

    Public Function gFnc仕入名称取得(ByVal intSiire As Integer) As String
        With gobjSiire
            .mintKaisya = gintIni会社
            .mlngCd = intSiire
            If .fncSiire_Check = True Then Return .mstrSiire_Name
        End With
        Return ""
    End Function

    ''' <summary>
    ''' Takes a Long code, while the store, department and supplier lookups take an Integer.
    ''' </summary>
    Public Function gFncメーカー名称取得(ByVal lngMaker As Long) As String
        With gobjMaker
            .mintKaisya = gintIni会社
            .mlngCd = lngMaker
            If .fncMaker_Check = True Then Return .mstrMaker_Name
        End With
        Return ""
    End Function

    ''' <summary>Loads the staff master once into the table that gFnc担当名称取得 searches.</summary>
    Public Sub SubgdtbTanto_Set()
        gobjTanto.mintKaisya = gintIni会社
        mdtbTanto = gobjTanto.fncTanto_Table()
        ' Setting the primary key on TANTO lets Rows.Find search by staff code; if the loaded rows
        ' repeat a TANTO value, the assignment throws ArgumentException.
        mdtbTanto.PrimaryKey = New DataColumn() {mdtbTanto.Columns("TANTO")}
    End Sub

    Public Function gFnc担当名称取得(ByVal lngTanto As Long) As String
        Dim rowFind As DataRow = mdtbTanto.Rows.Find(lngTanto)
        If rowFind Is Nothing Then Return ""
        ' CStr throws InvalidCastException on a DBNull TANTO_NM, so a found row with no name does
        ' not give "".
        Return CStr(rowFind("TANTO_NM"))
    End Function

    ''' <summary>品番・カラー・サイズ of a product; colour and size only where their その他名称 flag is 1.</summary>
    Public Function FncHINCOSI_GET(ByVal intTenpo As Integer, ByVal lngJAN As Long) As String
        Dim strParts As New List(Of String)
        With gobjSyohn
            .mintKaisya = gintIni会社
            .mintTenpo = intTenpo
            .mlngCd = lngJAN
            ' An unknown product gives "", not a lone separator.
            If .fncSyohn_Check = False Then Return ""
            strParts.Add(.mstrSyohn_Hinban)
            If gintColor_Select = 1 Then strParts.Add(.mstrSyohn_Color)
            If gintSize_Select = 1 Then strParts.Add(.mstrSyohn_Size)
        End With
        ' For example, the part number "A100" and colour "RED" with the size flag off give
        ' "A100・RED"; an empty part number with both flags on gives "・RED・M".
        Return String.Join("・", strParts)
    End Function

    ''' <summary>The leading part of a text that fits in intByte Shift_JIS bytes, never half a character.</summary>
    Public Function Fncバイトカット(ByVal strText As String, ByVal intByte As Integer) As String
        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Dim intLen As Integer = 0
        ' Grows the prefix one character at a time while its Shift_JIS byte count fits. With "ｱあB"
        ' and intByte 3, "ｱ" is 1 byte and "ｱあ" is 3 bytes, but "ｱあB" is 4 bytes, so the result is
        ' "ｱあ". An intByte of 0 or less gives "".
        Do While intLen < strText.Length AndAlso sjis.GetByteCount(strText.Substring(0, intLen + 1)) <= intByte
            intLen += 1
        Loop
        Return strText.Substring(0, intLen)
    End Function

End Module
