Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports MT5041.ModMT5041_Main

''' <summary>
''' RptMT5041_Out の要約の説明です。
''' </summary>
Public Class RptMT5041_Out
    Inherits ActiveReport

    ''' <summary>
    ''' Zero-based cursor into gdtbMain, advanced only by FetchData.
    ''' </summary>
    Dim mintI As Integer = 0
    ''' <summary>
    ''' Counts formatted detail rows for the alternate shading.
    ''' </summary>
    Dim i As Integer = 1
    ''' <summary>
    ''' This is read once, when the report object is constructed, so gdtbMain must already be filled
    ''' before New. Rows added later are not printed. An empty table makes the first FetchData end
    ''' the report with no detail rows.
    ''' </summary>
    Dim mintDetailMax As Integer = gdtbMain.Rows.Count
    ''' <summary>
    ''' Holds the row being formatted. FetchData replaces it on each call, and no other method reads
    ''' it, so it carries nothing from one row to the next.
    ''' </summary>
    Dim Row_M As DataRow
    ''' <summary>
    ''' Written and read only inside the gintSENMON = 1 branch of FetchData. Each row overwrites it
    ''' before it is used, so a previous row's maker text cannot leak into the next remark.
    ''' </summary>
    Dim strMakerNM As String

    ''' <summary>
    ''' Starts as Nothing and is bound to the layout's section in InitializeReport. Any code that
    ''' touches it before New has finished would see Nothing.
    ''' </summary>
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    ''' <summary>
    ''' Because this field is WithEvents, the Handles Detail.Format clause on Detail_Format is
    ''' attached when InitializeReport assigns the section. Until then no Format handler is wired.
    ''' </summary>
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing

    Private txtHead As DataDynamics.ActiveReports.TextBox
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' txtTotalPage, txtPage, Label5 and Label6 are the page-number controls that DataInitialize
    ''' adjusts when gintIniTotalPage is 1. Other values leave them as the layout set them.
    ''' </summary>
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private lblDATE As DataDynamics.ActiveReports.Label
    Private txtSEQ As DataDynamics.ActiveReports.TextBox
    Private txtVer As DataDynamics.ActiveReports.TextBox
    Private txtPGMID As DataDynamics.ActiveReports.TextBox
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' lbl1 to lbl10 hold the names of the search conditions. Each has From, To and Kara
    ''' companions, which Sub検索条件設定 fills slot by slot from the sorted condition rows.
    ''' </summary>
    Private lbl1 As DataDynamics.ActiveReports.Label
    Private lbl2 As DataDynamics.ActiveReports.Label
    Private lbl3 As DataDynamics.ActiveReports.Label
    Private lbl4 As DataDynamics.ActiveReports.Label
    Private lbl5 As DataDynamics.ActiveReports.Label
    Private lbl6 As DataDynamics.ActiveReports.Label
    Private lbl1Kara As DataDynamics.ActiveReports.Label
    Private lbl2Kara As DataDynamics.ActiveReports.Label
    Private lbl4Kara As DataDynamics.ActiveReports.Label
    Private lbl3Kara As DataDynamics.ActiveReports.Label
    Private lbl1From As DataDynamics.ActiveReports.Label
    Private lbl1To As DataDynamics.ActiveReports.Label
    Private lbl2From As DataDynamics.ActiveReports.Label
    Private lbl2To As DataDynamics.ActiveReports.Label
    Private lbl3From As DataDynamics.ActiveReports.Label
    Private lbl4From As DataDynamics.ActiveReports.Label
    Private lbl3To As DataDynamics.ActiveReports.Label
    Private lbl4To As DataDynamics.ActiveReports.Label
    Private lbl5Kara As DataDynamics.ActiveReports.Label
    Private lbl6Kara As DataDynamics.ActiveReports.Label
    Private lbl5From As DataDynamics.ActiveReports.Label
    Private lbl6From As DataDynamics.ActiveReports.Label
    Private lbl5To As DataDynamics.ActiveReports.Label
    Private lbl6To As DataDynamics.ActiveReports.Label
    Private lbl7 As DataDynamics.ActiveReports.Label
    Private lbl8 As DataDynamics.ActiveReports.Label
    Private lbl7Kara As DataDynamics.ActiveReports.Label
    Private lbl8Kara As DataDynamics.ActiveReports.Label
    Private lbl7From As DataDynamics.ActiveReports.Label
    Private lbl8From As DataDynamics.ActiveReports.Label
    Private lbl7To As DataDynamics.ActiveReports.Label
    Private lbl8To As DataDynamics.ActiveReports.Label
    Private lbl10 As DataDynamics.ActiveReports.Label
    Private lbl10From As DataDynamics.ActiveReports.Label
    Private lbl10To As DataDynamics.ActiveReports.Label
    Private lbl10Kara As DataDynamics.ActiveReports.Label
    Private LineHead As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' lbl11, lbl12 and lbl13 show the radio selections taken from entries 2, 1 and 3. They are set
    ''' in sub検索条件設定処理 only when the matching entry's flag is 1.
    ''' </summary>
    Private lbl12 As DataDynamics.ActiveReports.Label
    Private lbl11 As DataDynamics.ActiveReports.Label
    Private lbl13 As DataDynamics.ActiveReports.Label
    Private lbl9 As DataDynamics.ActiveReports.Label
    Private lbl9Kara As DataDynamics.ActiveReports.Label
    Private lbl9From As DataDynamics.ActiveReports.Label
    Private lbl9To As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' lblH01 to lblH20 are the column titles. All of them come from header entry 1, and lblH20
    ''' also depends on gintSENMON.
    ''' </summary>
    Private lblH03 As DataDynamics.ActiveReports.Label
    Private lblH01 As DataDynamics.ActiveReports.Label
    Private lblH04 As DataDynamics.ActiveReports.Label
    Private lblH02 As DataDynamics.ActiveReports.Label
    Private lblH07 As DataDynamics.ActiveReports.Label
    Private lblH05 As DataDynamics.ActiveReports.Label
    Private lblH08 As DataDynamics.ActiveReports.Label
    Private lblH06 As DataDynamics.ActiveReports.Label
    Private lblH10 As DataDynamics.ActiveReports.Label
    Private lblH11 As DataDynamics.ActiveReports.Label
    Private lblH12 As DataDynamics.ActiveReports.Label
    Private lblH09 As DataDynamics.ActiveReports.Label
    Private lblH15 As DataDynamics.ActiveReports.Label
    Private lblH16 As DataDynamics.ActiveReports.Label
    Private lblH17 As DataDynamics.ActiveReports.Label
    Private lblH18 As DataDynamics.ActiveReports.Label
    Private lblH19 As DataDynamics.ActiveReports.Label
    Private lblH13 As DataDynamics.ActiveReports.Label
    Private lblH14 As DataDynamics.ActiveReports.Label
    Private lblH20 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The Detail labels are read back in Detail_Format to build the bookmark. lblBUMON, lblJAN,
    ''' lblSIIRE and lblTENPO must therefore hold numeric text when that event runs, or CInt and
    ''' CLng there throw.
    ''' </summary>
    Private lblJAN As DataDynamics.ActiveReports.Label
    Private lblBUMON As DataDynamics.ActiveReports.Label
    Private lblJANNM As DataDynamics.ActiveReports.Label
    Private lblBUMONNM As DataDynamics.ActiveReports.Label
    Private lblSIIRE As DataDynamics.ActiveReports.Label
    Private lblTENPO As DataDynamics.ActiveReports.Label
    Private lblSiireNM As DataDynamics.ActiveReports.Label
    Private lblTenpoNM As DataDynamics.ActiveReports.Label
    Private lblTANTONM As DataDynamics.ActiveReports.Label
    Private lblSDate As DataDynamics.ActiveReports.Label
    Private lblKubnNM As DataDynamics.ActiveReports.Label
    Private lblTANTO As DataDynamics.ActiveReports.Label
    Private lblKOSU As DataDynamics.ActiveReports.Label
    Private lblDKINN As DataDynamics.ActiveReports.Label
    Private lblDKEIN As DataDynamics.ActiveReports.Label
    Private lblUKINN As DataDynamics.ActiveReports.Label
    Private lblUKEIN As DataDynamics.ActiveReports.Label
    Private lblDENP As DataDynamics.ActiveReports.Label
    Private lblHDENP As DataDynamics.ActiveReports.Label
    Private lblBIKOU As DataDynamics.ActiveReports.Label

    ''' <summary>
    ''' The layout is loaded from a resource in the assembly. gdtbMain must be filled before this
    ''' constructor runs, because a field initialiser reads its row count.
    ''' </summary>
    Public Sub New()
        ' Field initialisers run before this call, so mintDetailMax is already fixed when the
        ' layout is loaded and the controls are bound.
        Me.InitializeReport()
    End Sub

    ''' <summary>
    ''' Every control field is bound here, before any data event runs. The report events below read
    ''' and write these fields and would meet Nothing if this step were skipped.
    ''' </summary>
    Public Sub InitializeReport()
        ' Controls are fetched by their position in the RptMT5041_Out.rpx layout, not by name.
        ' Adding, removing or reordering a control in the layout shifts every later index. The
        ' CType cast then fails, or a field is silently bound to the wrong control.
        Me.LoadLayout(Me.GetType, "MT5041.RptMT5041_Out.rpx")
        ' Sections are looked up by name, so their order in the layout does not matter. This
        ' differs from the numeric control indexes that follow.
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.txtHead = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.TextBox)
        ' Label6 and Label5 are taken from indexes 1 and 2, even though their numbers run
        ' downward. The index follows the layout order, not the name.
        Me.Label6 = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label5 = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.TextBox)
        ' lblDATE sits at index 5 among the header's controls. The printed time itself is held in
        ' the DATE field set in DataInitialize.
        Me.lblDATE = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.Label)
        Me.txtSEQ = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtPGMID = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.Label4 = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        ' Line1 at index 12 and LineHead at index 49 are the only header controls cast to Line. A
        ' different control type at either index makes the cast throw InvalidCastException.
        Me.Line1 = CType(Me.PageHeader.Controls(12), DataDynamics.ActiveReports.Line)
        Me.lbl1 = CType(Me.PageHeader.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lbl2 = CType(Me.PageHeader.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lbl3 = CType(Me.PageHeader.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lbl4 = CType(Me.PageHeader.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lbl5 = CType(Me.PageHeader.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lbl6 = CType(Me.PageHeader.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lbl1Kara = CType(Me.PageHeader.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lbl2Kara = CType(Me.PageHeader.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lbl4Kara = CType(Me.PageHeader.Controls(21), DataDynamics.ActiveReports.Label)
        ' lbl4Kara comes before lbl3Kara here, at index 21 against 22. Similar swaps appear for
        ' the From and To labels, so each name must be matched to its own index and not inferred
        ' from its neighbours.
        Me.lbl3Kara = CType(Me.PageHeader.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lbl1From = CType(Me.PageHeader.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lbl1To = CType(Me.PageHeader.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lbl2From = CType(Me.PageHeader.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lbl2To = CType(Me.PageHeader.Controls(26), DataDynamics.ActiveReports.Label)
        Me.lbl3From = CType(Me.PageHeader.Controls(27), DataDynamics.ActiveReports.Label)
        Me.lbl4From = CType(Me.PageHeader.Controls(28), DataDynamics.ActiveReports.Label)
        Me.lbl3To = CType(Me.PageHeader.Controls(29), DataDynamics.ActiveReports.Label)
        Me.lbl4To = CType(Me.PageHeader.Controls(30), DataDynamics.ActiveReports.Label)
        Me.lbl5Kara = CType(Me.PageHeader.Controls(31), DataDynamics.ActiveReports.Label)
        Me.lbl6Kara = CType(Me.PageHeader.Controls(32), DataDynamics.ActiveReports.Label)
        Me.lbl5From = CType(Me.PageHeader.Controls(33), DataDynamics.ActiveReports.Label)
        Me.lbl6From = CType(Me.PageHeader.Controls(34), DataDynamics.ActiveReports.Label)
        Me.lbl5To = CType(Me.PageHeader.Controls(35), DataDynamics.ActiveReports.Label)
        Me.lbl6To = CType(Me.PageHeader.Controls(36), DataDynamics.ActiveReports.Label)
        Me.lbl7 = CType(Me.PageHeader.Controls(37), DataDynamics.ActiveReports.Label)
        Me.lbl8 = CType(Me.PageHeader.Controls(38), DataDynamics.ActiveReports.Label)
        Me.lbl7Kara = CType(Me.PageHeader.Controls(39), DataDynamics.ActiveReports.Label)
        Me.lbl8Kara = CType(Me.PageHeader.Controls(40), DataDynamics.ActiveReports.Label)
        Me.lbl7From = CType(Me.PageHeader.Controls(41), DataDynamics.ActiveReports.Label)
        Me.lbl8From = CType(Me.PageHeader.Controls(42), DataDynamics.ActiveReports.Label)
        Me.lbl7To = CType(Me.PageHeader.Controls(43), DataDynamics.ActiveReports.Label)
        Me.lbl8To = CType(Me.PageHeader.Controls(44), DataDynamics.ActiveReports.Label)
        Me.lbl10 = CType(Me.PageHeader.Controls(45), DataDynamics.ActiveReports.Label)
        Me.lbl10From = CType(Me.PageHeader.Controls(46), DataDynamics.ActiveReports.Label)
        Me.lbl10To = CType(Me.PageHeader.Controls(47), DataDynamics.ActiveReports.Label)
        Me.lbl10Kara = CType(Me.PageHeader.Controls(48), DataDynamics.ActiveReports.Label)
        Me.LineHead = CType(Me.PageHeader.Controls(49), DataDynamics.ActiveReports.Line)
        Me.lbl12 = CType(Me.PageHeader.Controls(50), DataDynamics.ActiveReports.Label)
        Me.lbl11 = CType(Me.PageHeader.Controls(51), DataDynamics.ActiveReports.Label)
        Me.lbl13 = CType(Me.PageHeader.Controls(52), DataDynamics.ActiveReports.Label)
        Me.lbl9 = CType(Me.PageHeader.Controls(53), DataDynamics.ActiveReports.Label)
        Me.lbl9Kara = CType(Me.PageHeader.Controls(54), DataDynamics.ActiveReports.Label)
        Me.lbl9From = CType(Me.PageHeader.Controls(55), DataDynamics.ActiveReports.Label)
        Me.lbl9To = CType(Me.PageHeader.Controls(56), DataDynamics.ActiveReports.Label)
        ' lblH03 is at index 57 and lblH01 at 58. The column-title indexes follow the layout
        ' order, so their numbers are not a guide to position.
        Me.lblH03 = CType(Me.PageHeader.Controls(57), DataDynamics.ActiveReports.Label)
        Me.lblH01 = CType(Me.PageHeader.Controls(58), DataDynamics.ActiveReports.Label)
        Me.lblH04 = CType(Me.PageHeader.Controls(59), DataDynamics.ActiveReports.Label)
        Me.lblH02 = CType(Me.PageHeader.Controls(60), DataDynamics.ActiveReports.Label)
        Me.lblH07 = CType(Me.PageHeader.Controls(61), DataDynamics.ActiveReports.Label)
        Me.lblH05 = CType(Me.PageHeader.Controls(62), DataDynamics.ActiveReports.Label)
        Me.lblH08 = CType(Me.PageHeader.Controls(63), DataDynamics.ActiveReports.Label)
        Me.lblH06 = CType(Me.PageHeader.Controls(64), DataDynamics.ActiveReports.Label)
        Me.lblH10 = CType(Me.PageHeader.Controls(65), DataDynamics.ActiveReports.Label)
        Me.lblH11 = CType(Me.PageHeader.Controls(66), DataDynamics.ActiveReports.Label)
        Me.lblH12 = CType(Me.PageHeader.Controls(67), DataDynamics.ActiveReports.Label)
        Me.lblH09 = CType(Me.PageHeader.Controls(68), DataDynamics.ActiveReports.Label)
        Me.lblH15 = CType(Me.PageHeader.Controls(69), DataDynamics.ActiveReports.Label)
        Me.lblH16 = CType(Me.PageHeader.Controls(70), DataDynamics.ActiveReports.Label)
        Me.lblH17 = CType(Me.PageHeader.Controls(71), DataDynamics.ActiveReports.Label)
        Me.lblH18 = CType(Me.PageHeader.Controls(72), DataDynamics.ActiveReports.Label)
        Me.lblH19 = CType(Me.PageHeader.Controls(73), DataDynamics.ActiveReports.Label)
        Me.lblH13 = CType(Me.PageHeader.Controls(74), DataDynamics.ActiveReports.Label)
        Me.lblH14 = CType(Me.PageHeader.Controls(75), DataDynamics.ActiveReports.Label)
        ' Index 76 is the highest header index read, so the page header must hold at least 77
        ' controls. Otherwise Controls(76) fails before the report can run.
        Me.lblH20 = CType(Me.PageHeader.Controls(76), DataDynamics.ActiveReports.Label)
        ' Detail indexes start again at 0 because they count controls within the Detail section
        ' only.
        Me.lblJAN = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblBUMON = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblJANNM = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblBUMONNM = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblSIIRE = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblTENPO = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblSiireNM = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblTenpoNM = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblTANTONM = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblSDate = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblKubnNM = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblTANTO = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblKOSU = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lblDKINN = CType(Me.Detail.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblDKEIN = CType(Me.Detail.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lblUKINN = CType(Me.Detail.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lblUKEIN = CType(Me.Detail.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lblDENP = CType(Me.Detail.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lblHDENP = CType(Me.Detail.Controls(18), DataDynamics.ActiveReports.Label)
        ' Index 19 is the last one read here, so the Detail section needs at least 20 controls for
        ' this method to finish.
        Me.lblBIKOU = CType(Me.Detail.Controls(19), DataDynamics.ActiveReports.Label)
    End Sub


    ''' <summary>
    ''' Runs once before the first FetchData. The header labels are filled first, then the progress
    ''' total is set, then the fields are declared and the fixed header values written.
    ''' </summary>
    Private Sub RptMT5041_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize

        ' When the setting is 1, the page-number box and its label are hidden and Label6 moves to
        ' 9.66. The total-page box then accumulates over the whole report.
        If gintIniTotalPage = 1 Then
            ' Label6 stays visible and only moves. Only txtPage and Label5 are hidden in this
            ' mode.
            Label6.Left = 9.66
            txtTotalPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
            txtPage.Visible = False
            Label5.Visible = False

        End If
        '検索条件格納処理
        Call sub検索条件設定処理()
        ' mintDetailMax was read at construction, so this total is the same count at which
        ' FetchData stops.
        gFrm問合せ表示.CntFP.mcntFPintPbar(0) = mintDetailMax


        '帳票に印刷を設定

        Fields.Add("PGMID")
        ' Every name that FetchData and the code below assign must be added here first.
        Fields.Add("VER")
        Fields.Add("SEQ")
        Fields.Add("DATE")
        ' Fields are read and written by name later on, so the order of these Add calls does not
        ' change the output.
        Fields.Add("TITLE")           'タイトル
        Fields.Add("BUMON")           '部門
        Fields.Add("BUMONNM")         '部門NM
        Fields.Add("JAN")             'JAN
        Fields.Add("JANNM")           'JANNM
        Fields.Add("TENPO")           '店舗
        Fields.Add("TENPONM")         '店舗名
        Fields.Add("SIIRE")           '仕入
        Fields.Add("SIIRENM")         '仕入名
        Fields.Add("TANTONM")
        Fields.Add("TANTO")
        Fields.Add("SDATE")
        Fields.Add("KUBNNM")
        ' DENP and HDENP are formatted with different patterns in FetchData. Their zero values
        ' print differently.
        Fields.Add("DENP")
        Fields.Add("HDENP")
        Fields.Add("KOSU")
        Fields.Add("DKINN")
        Fields.Add("DKEIN")
        Fields.Add("UKINN")
        Fields.Add("UKEIN")
        ' BIKOU holds either the plain remark or the remark joined with maker text and HINCOSI.
        ' FetchData chooses per row from gintSENMON.
        Fields.Add("BIKOU")

        ' 明細部分の作成処理
        i = 0
        ' These header values are set once here and never touched in FetchData, so every page
        ' repeats them. The printed time is the moment data initialisation ran.
        Fields("TITLE").Value = gHeaderTitle
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' "#######0" adds no padding: 42 prints as "42", and 0 prints as "0".
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' HH gives a 24-hour clock, so three in the afternoon prints as 15. The Japanese text and
        ' the year, month and day marks are copied as literals around the date parts.
        Fields("DATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")


    End Sub

    ''' <summary>
    ''' Supplies one gdtbMain row per call, formatted into the report fields, until every row is
    ''' used.
    ''' </summary>
    Private Sub RptMT5041_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData

        '取得データがなくなるまでループ その１ 2003.4.17
        If mintI > mintDetailMax - 1 Then
            ' With three rows, the calls with mintI at 0, 1 and 2 fill the fields. The fourth
            ' call, with mintI at 3, sets EOF and ends the report.
            eArgs.EOF = True        'EOFをtrueとし、レポートの作成を終了する
            ' Leaving here matters: reading Rows(mintI) with mintI equal to mintDetailMax would
            ' throw IndexOutOfRangeException.
            Exit Sub
        End If

        'データ行の取得　２００４．１１追加
        Row_M = gdtbMain.Rows(mintI)

        '帳票に印刷を設定
        Fields("BUMON").Value = Format(CInt(Row_M.Item("BUMON")), "####0")
        ' CInt and CStr both throw InvalidCastException on DBNull, so every column read in this
        ' block needs a value in each row of gdtbMain.
        Fields("BUMONNM").Value = CStr(Row_M.Item("BUMON_NM"))
        ' CLng keeps JAN values above 2,147,483,647, such as thirteen-digit codes, from
        ' overflowing as CInt would. The "#0" pattern prints the digits with no separators.
        Fields("JAN").Value = Format(CLng(Row_M.Item("JAN")), "#0")
        Fields("JANNM").Value = CStr(Row_M.Item("JAN_NM"))
        ' CInt rounds a fractional value to the nearest even integer before formatting, so 2.5
        ' prints as "2" and 3.5 as "4".
        Fields("TENPO").Value = Format(CInt(Row_M.Item("TENPO")), "####0")
        Fields("TENPONM").Value = CStr(Row_M.Item("TENPO_NM"))
        ' SIIRE is passed to Format with no numeric conversion, unlike its neighbours. The printed
        ' text therefore depends on the type the column already holds.
        Fields("SIIRE").Value = Format(Row_M.Item("SIIRE"), "####0")
        Fields("SIIRENM").Value = CStr(Row_M.Item("SIIRE_NM"))
        ' A negative value keeps its sign under "#0", so -3 prints as "-3".
        Fields("TANTO").Value = Format(CInt(Row_M.Item("TANTO")), "#0")
        Fields("TANTONM").Value = CStr(Row_M.Item("TANTO_NM"))
        ' SDATE is an integer in yyyymmdd order, and the "/" characters are copied literally. For
        ' example, 20040317 prints as "2004/03/17". Values with fewer than eight digits are padded
        ' with leading zeros.
        Fields("SDATE").Value = Format(CInt(Row_M.Item("SDATE")), "0000/00/00")
        ' KUBN_NM is copied as text with no formatting, so any leading or trailing spaces in the
        ' column appear as they are.
        Fields("KUBNNM").Value = CStr(Row_M.Item("KUBN_NM"))
        Fields("DENP").Value = Format(CInt(Row_M.Item("DENP")), "#0")
        ' With "#", a zero slip number prints as an empty string, whereas DENP's "#0" prints "0".
        Fields("HDENP").Value = Format(CInt(Row_M.Item("HDENP")), "#")
        ' The "#,##0" pattern inserts thousands separators, so 12345 prints as "12,345" and 0
        ' prints as "0".
        Fields("KOSU").Value = Format(CInt(Row_M.Item("KOSU")), "#,##0")
        ' Cost amounts keep two decimals: 1234.5 prints "1,234.50". The retail amounts below are
        ' rounded to whole units: 1234.56 prints "1,235".
        Fields("DKINN").Value = Format(CDec(Row_M.Item("DKINN")), "#,##0.00")
        Fields("DKEIN").Value = Format(CDec(Row_M.Item("DKEIN")), "#,##0.00")
        Fields("UKINN").Value = Format(CDec(Row_M.Item("UKINN")), "#,##0")
        Fields("UKEIN").Value = Format(CDec(Row_M.Item("UKEIN")), "#,##0")
        ' gintSENMON is checked again for each row. Any value other than 1 takes the Else branch
        ' below.
        If gintSENMON = 1 Then
            ' The 28 trailing spaces make the string handed over with 20 at least 28 characters
            ' long, even when MAKER_NM is empty. This remark layout must stay in step with the
            ' lblH20 title built under the same gintSENMON test.
            strMakerNM = Fncバイトカット(CStr(Row_M.Item("MAKER_NM")) & Space(28), 20)
            ' The parts are joined as BIKOU, one space, the maker text, one space, then HINCOSI.
            ' With BIKOU "A" and HINCOSI "B", the result starts with "A " and ends with " B".
            Fields("BIKOU").Value = CStr(Row_M.Item("BIKOU")) & Space(1) & strMakerNM & Space(1) & CStr(Row_M.Item("HINCOSI"))

        Else
            ' MAKER_NM and HINCOSI are not read on this path, so gdtbMain needs those columns only
            ' when gintSENMON is 1.
            Fields("BIKOU").Value = CStr(Row_M.Item("BIKOU"))
        End If

        ' The cursor advances only after every field of the row is written. Returning with EOF
        ' False hands that row to the report.
        mintI = mintI + 1
        ' Slot 0 received the row total in DataInitialize; slot 1 carries the count fetched so
        ' far.
        gFrm問合せ表示.CntFP.mcntFPintPbar(1) = mintI
        ' Called once for each returned row, after slot 1 is updated, so it sees the new count.
        ' With 200 rows, the last call sees 200 in slot 1 and 200 in slot 0.
        Call gFrm問合せ表示.CntFP.cntsubFP_Disp(6)
        eArgs.EOF = False       'EOFをFalseとし、次行への作成を継続する

    End Sub

    ''' <summary>
    ''' Runs for each detail row after its fields are bound: it adds the navigation bookmark and
    ''' sets the alternate shading.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format
        'ブックマーク設定
        '2004.03.01
        Me.Detail.AddBookmark("(部門：" & Format(CInt(lblBUMON.Text), "#0") & ") " & lblBUMONNM.Text & "\" & "(商品:" & Format(CLng(lblJAN.Text), "#0") & ") " & lblJANNM.Text & "\" & "(処理日付:" & lblSDate.Text & ")" & "\" & "(仕入先:" & Format(CInt(lblSIIRE.Text), "#0") & ") " & lblSiireNM.Text & "\" & "(店舗:" & Format(CInt(lblTENPO.Text), "#0") & ") " & lblTenpoNM.Text)
        '--------------------------------------------------------------------------------
        If i Mod 2 = 0 Then
            ' The Mod test alternates colours. When i is 0, 2 or 4 the row gets WhiteSmoke, and
            ' when it is 1 or 3 it gets White, so the first detail row is shaded because
            ' DataInitialize reset i to 0.
            Me.Detail.BackColor = System.Drawing.Color.WhiteSmoke
        Else
            Me.Detail.BackColor = System.Drawing.Color.White
        End If
        ' No code resets i at a page break, so the shading continues across pages instead of
        ' restarting at the top of each one.
        i = i + 1
    End Sub

    ''' <summary>
    ''' Fills the page header. Search-range rows are sorted by POSY into lbl1 to lbl10, then the
    ''' three option labels are set, then the column titles.
    ''' </summary>
    Private Sub sub検索条件設定処理()

        ' The table gets its columns from subdtbTitle_New_Set and its rows from Sub検索条件格納 before
        ' it is sorted and copied.
        Dim dtbTitle As DataTable = New DataTable
        Dim intmax As Integer
        ' DataView.Sort ignores the spaces around the column name, and it sorts ascending when no
        ' direction is given.
        Dim strsort As String = " POSY "

        '2004.11.10
        Call subdtbTitle_New_Set(dtbTitle)
        ' Starting at -1 makes intmax end as the last row index rather than the row count.
        intmax = -1
        'プレビューの最大数をカウント
        Call sub検索条件格納(dtbTitle, intmax)


        '並び替え
        Dim dtb As DataTable
        ' Sorting DefaultView changes only the view's order, not the order of the table's Rows.
        ' The rows are therefore copied into a new table in view order below, because Sub検索条件設定
        ' reads them by row index.
        Dim dv As DataView = dtbTitle.DefaultView
        ' Clone copies the schema and column defaults but no rows. ImportRow then appends rows in
        ' ascending POSY order, so header slot 1 gets the condition with the smallest POSY.
        dtb = dtbTitle.Clone
        ' Rows added with POSY 30, 10 and 20 are read from the view as 10, 20 and 30. They then
        ' fill the lbl1, lbl2 and lbl3 slots in that order.
        dv.Sort = strsort
        Dim drv As DataRowView
        For Each drv In dv
            ' ImportRow copies the row's values into dtb. The source row stays in dtbTitle until
            ' the Clear below, so both tables hold the data briefly.
            dtb.ImportRow(drv.Row)
        Next

        '並び替えるためのテーブルをクリア
        dtbTitle.Clear()
        ' From here on, dtbTitle refers to the sorted copy; the rows of the unsorted table were
        ' cleared above.
        dtbTitle = dtb


        'コントロールに設定
        Call Sub検索条件設定(dtbTitle, intmax)

        ' Only the local reference is dropped. The labels already hold their text as copied
        ' strings.
        dtbTitle = Nothing


        '２００４．１０追加
        'ラジオボタンの設定
        '委託区分
        Const cintRbn2 As Integer = 2

        ' Radio entry 2 is paired with gintRbnFlag2. lbl11 is shown only when the entry's flag is
        ' 1. A type outside 1 to 8 leaves lbl11 visible with its layout text.
        If gudtラジオボックス項目Data(cintRbn2).mintFlag = 1 Then
            ' When the entry's mintFlag is not 1, this block does nothing, and lbl11 keeps
            ' whatever visibility and text the layout gave it.
            lbl11.Visible = True

            Select Case gintRbnFlag2
                Case 1
                    ' The label text is the group name, two spaces, then the name of the chosen
                    ' entry. With gintRbnFlag2 at 3 it is mstrGbxNm, two spaces, and mstrchkNm3.
                    lbl11.Text = gudtラジオボックス項目Data(cintRbn2).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn2).mstrchkNm1
                Case 2
                    lbl11.Text = gudtラジオボックス項目Data(cintRbn2).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn2).mstrchkNm2
                Case 3
                    lbl11.Text = gudtラジオボックス項目Data(cintRbn2).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn2).mstrchkNm3
                Case 4
                    lbl11.Text = gudtラジオボックス項目Data(cintRbn2).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn2).mstrchkNm4
                Case 5
                    lbl11.Text = gudtラジオボックス項目Data(cintRbn2).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn2).mstrchkNm5
                Case 6
                    lbl11.Text = gudtラジオボックス項目Data(cintRbn2).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn2).mstrchkNm6
                Case 7
                    lbl11.Text = gudtラジオボックス項目Data(cintRbn2).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn2).mstrchkNm7
                Case 8
                    lbl11.Text = gudtラジオボックス項目Data(cintRbn2).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn2).mstrchkNm8
                Case Else
            End Select

        End If
        'ソート
        '店舗ソート
        Const cintRbn1 As Integer = 1

        ' Radio entry 1 is paired with gintRbnFlag1 and fills lbl12. A type outside 1 to 8 leaves
        ' the layout text.
        If gudtラジオボックス項目Data(cintRbn1).mintFlag = 1 Then
            ' lbl12 follows the same rule as lbl11: it is shown only for a flag of 1, and
            ' otherwise left as the layout set it.
            lbl12.Visible = True

            Select Case gintRbnFlag1
                Case 1
                    ' Each case takes the check name with the same number as gintRbnFlag1, so a
                    ' value of 5 takes mstrchkNm5.
                    lbl12.Text = gudtラジオボックス項目Data(cintRbn1).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn1).mstrchkNm1
                Case 2
                    lbl12.Text = gudtラジオボックス項目Data(cintRbn1).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn1).mstrchkNm2
                Case 3
                    lbl12.Text = gudtラジオボックス項目Data(cintRbn1).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn1).mstrchkNm3
                Case 4
                    lbl12.Text = gudtラジオボックス項目Data(cintRbn1).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn1).mstrchkNm4
                Case 5
                    lbl12.Text = gudtラジオボックス項目Data(cintRbn1).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn1).mstrchkNm5
                Case 6
                    lbl12.Text = gudtラジオボックス項目Data(cintRbn1).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn1).mstrchkNm6
                Case 7
                    lbl12.Text = gudtラジオボックス項目Data(cintRbn1).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn1).mstrchkNm7
                Case 8
                    lbl12.Text = gudtラジオボックス項目Data(cintRbn1).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn1).mstrchkNm8
                Case Else
            End Select

        End If
        'ソート
        'レポート
        Const cintRbn3 As Integer = 3

        ' Radio entry 3 is paired with gintRbn3_Type and fills lbl13. A type outside 1 to 8 leaves
        ' the layout text.
        If gudtラジオボックス項目Data(cintRbn3).mintFlag = 1 Then
            ' lbl13 is made visible before its text is chosen. An unmatched type therefore shows
            ' the layout's text for this label.
            lbl13.Visible = True

            Select Case gintRbn3_Type
                Case 1
                    ' gintRbn3_Type selects the name in the same way as the two blocks above. A
                    ' value of 8 takes mstrchkNm8.
                    lbl13.Text = gudtラジオボックス項目Data(cintRbn3).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn3).mstrchkNm1
                Case 2
                    lbl13.Text = gudtラジオボックス項目Data(cintRbn3).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn3).mstrchkNm2
                Case 3
                    lbl13.Text = gudtラジオボックス項目Data(cintRbn3).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn3).mstrchkNm3
                Case 4
                    lbl13.Text = gudtラジオボックス項目Data(cintRbn3).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn3).mstrchkNm4
                Case 5
                    lbl13.Text = gudtラジオボックス項目Data(cintRbn3).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn3).mstrchkNm5
                Case 6
                    lbl13.Text = gudtラジオボックス項目Data(cintRbn3).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn3).mstrchkNm6
                Case 7
                    lbl13.Text = gudtラジオボックス項目Data(cintRbn3).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn3).mstrchkNm7
                Case 8
                    lbl13.Text = gudtラジオボックス項目Data(cintRbn3).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(cintRbn3).mstrchkNm8
                Case Else
            End Select

        End If
        'レポート
        'ヘッダー項目設定
        Const cintHED2 As Integer = 1
        ' All column titles come from entry 1 of the header data.
        lblH01.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm1
        ' Each lblHnn takes mstrHeaderNm with the same number. Moving a title means changing both
        ' the label and the entry number.
        lblH02.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm2
        lblH03.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm3
        lblH04.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm4
        lblH05.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm5
        lblH06.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm6
        lblH07.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm7
        lblH08.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm8
        lblH09.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm9
        lblH10.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm10
        lblH11.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm11
        lblH12.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm12
        lblH13.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm13
        lblH14.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm14
        lblH15.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm15
        lblH16.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm16
        lblH17.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm17
        lblH18.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm18
        ' lblH20 is not set with the others, because its text depends on gintSENMON and on whether
        ' HeaderNm21 is empty.
        lblH19.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm19

        '2004.10.18
        'メーカー名称廃止によりメーカー略称に変更
        If gintSENMON = 1 Then
            ' In Visual Basic, a String compared = Nothing is also True for "", so an empty
            ' HeaderNm21 takes the fixed-text title too. Keep both branches in step with the BIKOU
            ' text built in FetchData.
            If gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm21 = Nothing Then
                ' The fixed title names three parts, in the same order in which FetchData joins
                ' the remark text.
                lblH20.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm20 & " + " & "メーカー名称" & " + " & "品番・カラー・サイズ"
            Else
                ' With HeaderNm20 "R", HeaderNm23 "M" and HeaderNm21 "P", the title reads "R + M +
                ' P". This matches the order of the BIKOU parts: remark, maker text, then HINCOSI.
                lblH20.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm20 & " + " & gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm23 & " + " & gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm21
            End If

        Else
            ' Without the flag, the remark column holds only BIKOU, which matches the Else branch
            ' in FetchData.
            lblH20.Text = gudt帳票ヘッダー項目Data(cintHED2).mstrHeaderNm20
        End If

    End Sub

    ''' <summary>
    ''' Defines the five columns of the condition table. It is called on a new table; a second call
    ''' on the same table would fail on the duplicate column names.
    ''' </summary>
    Private Sub subdtbTitle_New_Set(ByRef dtbtitle As DataTable)

        '2004.11.10
        dtbtitle.Clear()
        ' NAME, FROM and To hold text, while POSY and TOFLAG hold integers. Sub検索条件設定 copies the
        ' text columns straight into label Text.
        dtbtitle.Columns.Add("NAME", System.Type.GetType("System.String"))
        ' POSY is Int32, so the sort is numeric and 9 comes before 10. A text sort would put "10"
        ' first.
        dtbtitle.Columns.Add("POSY", System.Type.GetType("System.Int32"))
        dtbtitle.Columns.Add("FROM", System.Type.GetType("System.String"))
        ' Rows are written as row("TO"). The column lookup falls back to a case-insensitive match,
        ' so those writes reach this "To" column. Any rename that differs by more than case breaks
        ' every such assignment.
        dtbtitle.Columns.Add("To", System.Type.GetType("System.String"))
        ' Sub検索条件設定 compares TOFLAG with 1 after CInt. Only a value of 1 shows the range mark and
        ' the To label.
        dtbtitle.Columns.Add("TOFLAG", System.Type.GetType("System.Int32"))

        ' These defaults make a fresh NewRow hold "" and 0. Later reads of FROM, TO and TOFLAG
        ' therefore see a string or an integer, not DBNull, for any column a branch did not set.
        dtbtitle.Columns("NAME").DefaultValue = ""
        dtbtitle.Columns("POSY").DefaultValue = 0
        dtbtitle.Columns("FROM").DefaultValue = ""
        dtbtitle.Columns("To").DefaultValue = ""
        dtbtitle.Columns("TOFLAG").DefaultValue = 0


    End Sub

    ''' <summary>
    ''' Adds one row for each active search condition and raises intJ once per row added, so intJ
    ''' ends as the last row index.
    ''' </summary>
    Private Sub Sub検索条件格納(ByRef dtbTitle As DataTable, ByRef intJ As Integer)

        '2004.11.10
        '新たに変更
        Dim row As DataRow

        ' This loop variable i shadows the class field i, so building the header leaves the
        ' row-shading counter untouched.
        For i As Integer = 1 To 20
            ' Inside this With block, .gudt項目Data is the print-range form's item array, indexed by
            ' the same number as the Case being handled.
            With gFrmプリント範囲
                Select Case i
                    Case 1
                        '２００４．１０追加
                        '店舗
                        If .gudt項目Data(i).mintFlag = 1 Or gintIni処理店舗 <> 99999 Then
                            ' The store row is added when the item flag is 1 or when gintIni処理店舗
                            ' is anything but 99999. With a flag of 0 and a setting of 5, the row
                            ' is still added.
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            ' POSY, not the order of these cases, decides which header slot the
                            ' row lands in after the sort.
                            row("POSY") = .gudt項目Data(i).mintPosY
                            ' "*" characters are stripped from the item name before it reaches the
                            ' header.
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt店舗From.Text


                            ' With a setting other than 99999, TO and TOFLAG keep their defaults
                            ' of "" and 0, so the header shows only the From store.
                            If gintIni処理店舗 = 99999 Then
                                row("TO") = gFrmプリント範囲.txt店舗To.Text
                                row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If
                            dtbTitle.Rows.Add(row)
                        End If

                        ' This test is separate from the one above. A flag of 10 with a setting
                        ' other than 99999 adds two rows for this item, both with the same POSY,
                        ' and each takes its own header slot.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then


                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            ' The fixed text goes in FROM, and TOFLAG 0 keeps the range mark and
                            ' the To label hidden for this row.
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)

                        End If
                        '２００４．１０追加

                    Case 2
                        '年月
                        If gFrmプリント範囲.lbl年月.Visible = True Then
                            ' Unlike the other cases, the year-month row depends on the label's
                            ' visibility on the print-range form, not on mintFlag.
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            ' TOFLAG still comes from the item data here. A value of 0 hides the
                            ' To part even though the year-month row is added.
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月From.Text
                            row("TO") = gFrmプリント範囲.txt年月To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 3
                        '年月日
                        If .gudt項目Data(i).mintFlag = 1 Then
                            ' Case 3 adds its row only for a flag of 1. A flag of 10 or 11 adds
                            ' nothing for this item.
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt日付From.Text
                            ' The To bound is taken only when its text box is visible. When it is
                            ' hidden, TO stays "" and TOFLAG stays 0, so only From is printed.
                            If gFrmプリント範囲.txt日付To.Visible = True Then
                                row("TO") = gFrmプリント範囲.txt日付To.Text
                                row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag

                            End If
                            ' The row is added whether or not the To box was visible. Only its TO
                            ' and TOFLAG values differ between the two cases.
                            dtbTitle.Rows.Add(row)
                        End If
                    ' This case and the single-test cases after it follow one pattern: a flag of 1
                    ' adds a row with both bounds and the item's TOFLAG, and any other flag adds
                    ' nothing.
                    Case 4
                        '大分類
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt大分類From.Text
                            row("TO") = gFrmプリント範囲.txt大分類To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 5
                        '分類
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt分類From.Text
                            row("TO") = gFrmプリント範囲.txt分類To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    ' A flag holds one value, so it cannot be both 1 and 10 or 11. This case
                    ' therefore adds at most one row, unlike case 1.
                    Case 6
                        '部門
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt部門From.Text
                            row("TO") = gFrmプリント範囲.txt部門To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                        '２００４．１０追加

                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            ' Flags 10 and 11 add a separate row that shows the fixed text 自由選択 as
                            ' From, with no To bound.
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)

                        End If
                        '２００４．１０追加

                    Case 7
                        '仕入先
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt仕入先From.Text
                            row("TO") = gFrmプリント範囲.txt仕入先To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                        '２００４．１０追加
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)

                        End If
                    ' Case 8 uses the same two tests as cases 6 and 7: flag 1 gives the range, and
                    ' flag 10 or 11 gives the fixed From text.
                    Case 8
                        'メーカー
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtメーカーFrom.Text
                            row("TO") = gFrmプリント範囲.txtメーカーTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                        '２００４．１０追加
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)

                        End If
                        '２００４．１０追加

                    Case 9
                        '商品
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt商品From.Text
                            row("TO") = gFrmプリント範囲.txt商品To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    ' Each single-test case reads its own pair of From and To boxes from the
                    ' print-range form. The pairs are not shared between cases.
                    Case 10
                        '得意先
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt得意先From.Text
                            row("TO") = gFrmプリント範囲.txt得意先To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 11
                        '担当者
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt担当者From.Text
                            row("TO") = gFrmプリント範囲.txt担当者To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 12
                        'クラス
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtクラスFrom.Text
                            row("TO") = gFrmプリント範囲.txtクラスTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 13
                        '委託
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt委託From.Text
                            row("TO") = gFrmプリント範囲.txt委託To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 14
                        'レポート
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtレポートFrom.Text
                            row("TO") = gFrmプリント範囲.txtレポートTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 15
                        'レジ
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtレジFrom.Text
                            row("TO") = gFrmプリント範囲.txtレジTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 16
                        '品番
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt品番From.Text
                            ' Visual Basic names ignore case, so txt品番to reaches the same control
                            ' whatever case its declaration uses.
                            row("TO") = gFrmプリント範囲.txt品番to.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 17
                        'カラー
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtカラーFrom.Text
                            row("TO") = gFrmプリント範囲.txtカラーTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    Case 18
                        'サイズ
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txtサイズFrom.Text
                            row("TO") = gFrmプリント範囲.txtサイズTo.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                    ' Case 19 also uses the two-test form of cases 6, 7 and 8. For flag 10 or 11,
                    ' POSY places its fixed-text row in the same slot the range row would take.
                    Case 19
                        '２００４．１０追加
                        '季節
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt季節From.Text
                            row("TO") = gFrmプリント範囲.txt季節To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = "自由選択"
                            row("TO") = ""
                            row("TOFLAG") = 0
                            dtbTitle.Rows.Add(row)

                        End If

                        '２００４．１０追加
                    Case 20
                        '年月日
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月日From.Text
                            row("TO") = gFrmプリント範囲.txt年月日To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)

                        End If
                    Case 21
                        '年月日２
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月日２From.Text
                            row("TO") = gFrmプリント範囲.txt年月日２To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)

                        End If
                    Case 22
                        '年月日３
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月日３From.Text
                            row("TO") = gFrmプリント範囲.txt年月日３To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)

                        End If
                    Case 23
                        '年月日４
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            row = dtbTitle.NewRow()
                            row("POSY") = .gudt項目Data(i).mintPosY
                            row("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            row("FROM") = gFrmプリント範囲.txt年月日４From.Text
                            row("TO") = gFrmプリント範囲.txt年月日４To.Text
                            row("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(row)

                        End If

                End Select
            End With
        Next

    End Sub

    ''' <summary>
    ''' Copies each sorted row into its numbered label set; TOFLAG 1 also shows the range mark and
    ''' the To label.
    ''' </summary>
    Private Sub Sub検索条件設定(ByVal dtbTitle As DataTable, ByVal intmax As Integer)
        ' intmax is the index of the last row added: it starts at -1 and is raised once per row.
        ' Zero rows give -1, and the loop does not run. Only slots 0 to 9 have labels, so a row at
        ' index 10 or above matches no Case and does not appear in the header.
        For i As Integer = 0 To intmax
            ' Rows are read in ascending POSY order, because dtbTitle here is the sorted copy made
            ' in sub検索条件設定処理.
            With dtbTitle.Rows(i)
                Select Case i
                    Case 0
                        ' TOFLAG defaults to 0, so CInt never meets DBNull, even for a row whose
                        ' filling code skipped it. In that case the range mark and the To label
                        ' stay hidden and only From is shown.
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl1Kara.Visible = True
                            lbl1To.Visible = True
                            ' TO is assigned as an Object, and its String value becomes the label
                            ' text through implicit conversion. The defaults guarantee it is a
                            ' string, not DBNull.
                            lbl1To.Text = .Item("TO")
                        End If
                        ' The name and From labels are made visible for every row that reaches
                        ' this slot, even when FROM is "".
                        lbl1.Visible = True
                        lbl1From.Visible = True
                        lbl1.Text = .Item("NAME")
                        lbl1From.Text = .Item("FROM")
                    Case 1
                        ' Slot 2 repeats the slot 1 steps with the lbl2 labels. Every slot sets
                        ' the same four controls: the name, the From label, and, for TOFLAG 1, the
                        ' range mark and the To label.
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl2Kara.Visible = True
                            lbl2To.Visible = True
                            lbl2To.Text = .Item("TO")
                        End If
                        lbl2.Visible = True
                        lbl2From.Visible = True
                        lbl2.Text = .Item("NAME")
                        lbl2From.Text = .Item("FROM")
                    Case 2
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl3Kara.Visible = True
                            lbl3To.Visible = True
                            lbl3To.Text = .Item("TO")
                        End If
                        lbl3.Visible = True
                        lbl3From.Visible = True
                        lbl3.Text = .Item("NAME")
                        lbl3From.Text = .Item("FROM")
                    Case 3
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl4Kara.Visible = True
                            lbl4To.Visible = True
                            lbl4To.Text = .Item("TO")
                        End If
                        lbl4.Visible = True
                        lbl4From.Visible = True
                        lbl4.Text = .Item("NAME")
                        lbl4From.Text = .Item("FROM")
                    Case 4
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl5Kara.Visible = True
                            lbl5To.Visible = True
                            lbl5To.Text = .Item("TO")
                        End If
                        lbl5.Visible = True
                        lbl5From.Visible = True
                        lbl5.Text = .Item("NAME")
                        lbl5From.Text = .Item("FROM")
                    Case 5
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl6Kara.Visible = True
                            lbl6To.Visible = True
                            lbl6To.Text = .Item("TO")
                        End If
                        lbl6.Visible = True
                        lbl6From.Visible = True
                        lbl6.Text = .Item("NAME")
                        lbl6From.Text = .Item("FROM")
                    Case 6
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl7Kara.Visible = True
                            lbl7To.Visible = True
                            lbl7To.Text = .Item("TO")
                        End If
                        lbl7.Visible = True
                        lbl7From.Visible = True
                        lbl7.Text = .Item("NAME")
                        lbl7From.Text = .Item("FROM")
                    Case 7
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl8Kara.Visible = True
                            lbl8To.Visible = True
                            lbl8To.Text = .Item("TO")
                        End If
                        lbl8.Visible = True
                        lbl8From.Visible = True
                        lbl8.Text = .Item("NAME")
                        lbl8From.Text = .Item("FROM")
                    Case 8
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl9Kara.Visible = True
                            lbl9To.Visible = True
                            lbl9To.Text = .Item("TO")
                        End If
                        lbl9.Visible = True
                        lbl9From.Visible = True
                        lbl9.Text = .Item("NAME")
                        lbl9From.Text = .Item("FROM")

                    ' The tenth slot, index 9, is the last that has labels, and it uses the lbl10
                    ' set.
                    Case 9
                        If CInt(.Item("TOFLAG")) = 1 Then
                            lbl10Kara.Visible = True
                            lbl10To.Visible = True
                            lbl10To.Text = .Item("TO")
                        End If
                        lbl10.Visible = True
                        lbl10From.Visible = True
                        lbl10.Text = .Item("NAME")
                        lbl10From.Text = .Item("FROM")


                End Select
            End With
        Next

    End Sub

End Class
