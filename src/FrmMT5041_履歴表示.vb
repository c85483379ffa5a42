' Shows a history result set that is already loaded into the shared table gdtbMain in a grid,
' together with the range conditions the operator entered on the shared range form gFrmプリント範囲, and
' lets the operator act on the rows with function keys. Load copies the condition texts from the
' range form. Shown builds the header bar, the function-key bar and the column headings, then
' binds the grid. Function keys go through CntFP to CntFP_cntFkey_Down: F1 closes the screen, F5,
' F6 and F7 open the report print form with an output type, and F8 writes the rows to a CSV file.
' The CSV export and the PDF step both use gobjCommDB's save dialog (pfcCSV_Write_Main) and then
' branch on mintCSV_Write_Status.
Imports clsCommDB

Public Class FrmMT5041_履歴表示

    Public gstrTitleName As String
    Public gintIni週開始曜日 As Integer
    Public mint期首 As Integer '月度決算期 の開始月(期首)
    Public mint締日 As Integer '月度決算期 の締日

    '******************************************************************************
    '印刷タイプ
    Public mintPType As Integer

    Public Event Frmプリント範囲_Out(ByVal e As Integer)


    ''' <summary>
    ''' Enabled flag for each function key, indexed 1 to 24 like the key numbers; it is filled in
    ''' Shown from CntFP after the bar has been configured, and slot 0 is not set there.
    ''' </summary>
    Private Fkey(24) As Boolean
    '******************************************************************************
    '初期処理
    Private mobj共通日付 As New cls共通.mCls日付管理
    Private mobj4OUT5IN As New cls共通.mcls4Out5in


    Private mdtmS_Date As Date          '開始日付
    Private mdtmE_Date As Date          '終了日付
    Private mintS_E_DateSa As Integer   '開始日付と終了日付の差


    Private mint開始場所 As Integer       '読込開始行
    Private mint終了場所 As Integer       '読込終了行
    '******************************************************************************
    '固定値
    Private Const C_F終了 = 1
    Private Const C_F中止 = 3
    Private Const C_F印刷 = 5
    Private Const C_F即印刷 = 6
    Private Const C_FＰＤＦ = 7
    Private Const C_F実行 = 12

    ''' <summary>
    ''' Progress-bar slot indices for CntFP.mcntFPintPbar; all three are 1, so they name the same
    ''' slot, which holds the current position while slot 0 holds the maximum.
    ''' </summary>
    Private Const C_P部門売上 = 1
    Private Const C_P商品売上 = 1
    Private Const C_Pメーカー売上 = 1

    '******************************************************************************
    Private Sub FrmMT5041_履歴表示_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs before Shown and copies only text: the condition values and names from the
        ' shared range form, so the operator can see which range produced the rows.
        Dim frmPara As Frmプリント範囲.mFrmプリント範囲 = gFrmプリント範囲

        ' Replace drops every asterisk from the caption, e.g. "*店舗" becomes "店舗".
        lblTenpo.Text = Replace(frmPara.lbl店舗.Text, "*", "")
        txtTenpo_F.Text = frmPara.txt店舗From.Text
        lblTenpo_FNm.Text = frmPara.lbl店舗NmFrom.Text
        ' When the source form hides its upper store field, only the From value is shown here, and
        ' the To box, its name and the separator label are hidden as well.
        If Not frmPara.txt店舗To.Visible Then
            txtTenpo_T.Visible = False
            lblTenpo_TNm.Visible = False
            lblTenpo_Kara.Visible = False
        Else
            txtTenpo_T.Text = frmPara.txt店舗To.Text
            lblTenpo_TNm.Text = frmPara.lbl店舗NmTo.Text
        End If

        lblDate.Text = Replace(frmPara.lbl日付.Text, "*", "")
        txtDate_F.Text = frmPara.txt日付From.Text
        txtDate_T.Text = frmPara.txt日付To.Text

        ' Classification and supplier share the Siire controls; the supplier block runs later, so
        ' when both source labels are visible the supplier values overwrite the classification
        ' ones. A section whose source label is hidden leaves its controls at their designer
        ' values.
        If frmPara.lbl分類.Visible Then
            lblSIIRE.Text = Replace(frmPara.lbl分類.Text, "*", "")
            txtSiire_F.Text = frmPara.txt分類From.Text
            lblSiire_FNm.Text = frmPara.lbl分類NmFrom.Text
            txtSiire_T.Text = frmPara.txt分類To.Text
            lblSiire_TNm.Text = frmPara.lbl分類NmTo.Text
        End If
        If frmPara.lbl部門.Visible Then
            lblBumon.Text = Replace(frmPara.lbl部門.Text, "*", "")
            txtBumon_F.Text = frmPara.txt部門From.Text
            lblBumon_FNm.Text = frmPara.lbl部門NmFrom.Text
            txtBumon_T.Text = frmPara.txt部門To.Text
            lblBumon_TNm.Text = frmPara.lbl部門NmTo.Text
        End If
        If frmPara.lbl仕入先.Visible Then
            lblSIIRE.Text = Replace(frmPara.lbl仕入先.Text, "*", "")
            txtSiire_F.Text = frmPara.txt仕入先From.Text
            lblSiire_FNm.Text = frmPara.lbl仕入先NmFrom.Text
            txtSiire_T.Text = frmPara.txt仕入先To.Text
            lblSiire_TNm.Text = frmPara.lbl仕入先NmTo.Text
        End If
        ' For products only the codes are copied, not their names.
        If frmPara.lbl商品.Visible Then
            lblSyohn.Text = Replace(frmPara.lbl商品.Text, "*", "")
            txtSyohn_F.Text = frmPara.txt商品From.Text
            txtSyohn_T.Text = frmPara.txt商品To.Text
        End If

        ' This releases only the local reference; the shared form itself remains in gFrmプリント範囲.
        frmPara = Nothing

    End Sub

    Private Sub FrmMT5041_履歴表示_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        '初期処理
        Me.CntHP.mcntHP_Init()
        Me.CntFP.mcntFP_Init()

        '******************************************************************************
        '画面(共通部分)
        Dim frmPara As Frmプリント範囲.mFrmプリント範囲 = ModMT5041_Main.gFrmプリント範囲

        '画面タイトル
        Me.Text = frmPara.Text
        ' Header slots 0 to 9 alternate fixed captions with values taken from the range form's
        ' header, so this screen shows the same names, store, terminal, operator and run date;
        ' slot 2 comes from the module's version string instead.
        CntHP.mcntHP_NAME(0) = ModMT5041_Main.gFrmプリント範囲.CntHP.mcntHP_NAME(0)
        CntHP.mcntHP_NAME(1) = frmPara.CntHP.mcntHP_NAME(1)       'システム名
        '15.7.27.cahnge  START  '15.7.27.cahnge  START
        CntHP.mcntHP_NAME(2) = ModMT5041_Main.gstrVER       'VERSION
        CntHP.mcntHP_NAME(3) = "店舗番号:"
        '15.7.27.cahnge  END    '15.7.27.cahnge  END

        CntHP.mcntHP_NAME(4) = frmPara.CntHP.mcntHP_NAME(4)         '店舗番号
        CntHP.mcntHP_NAME(5) = "端末番号:"
        CntHP.mcntHP_NAME(6) = frmPara.CntHP.mcntHP_NAME(6)         '端末番号
        CntHP.mcntHP_NAME(7) = "担当者:"
        CntHP.mcntHP_NAME(8) = frmPara.CntHP.mcntHP_NAME(8)         '担当者


        CntHP.mcntHP_NAME(9) = frmPara.CntHP.mcntHP_NAME(9)    '実行時_日付
        ' The header is drawn once, after all ten slots have been set.
        CntHP.mcntHP_Disp()
        frmPara = Nothing


        ' Each enabled key gets a key label, a button caption and back and fore colours; F5 to F8
        ' take their colours from shared globals.
        Me.CntFP.mcntFPintF_FUNC(0) = True
        Me.CntFP.mcntFPintF_FUNC(C_F終了) = True                   'F1("戻る")
        Me.CntFP.mcntFPstrL_NAME(C_F終了) = "F1"
        Me.CntFP.mcntFPstrB_NAME(C_F終了) = "戻る"
        Me.CntFP.mcntFPcolBColor(C_F終了) = System.Drawing.Color.LightCoral
        Me.CntFP.mcntFPcolFColor(C_F終了) = System.Drawing.Color.Black

        Me.CntFP.mcntFPintF_FUNC(C_F印刷) = True                   'F5("表示")
        Me.CntFP.mcntFPstrL_NAME(C_F印刷) = "F5"
        Me.CntFP.mcntFPstrB_NAME(C_F印刷) = "表示"
        Me.CntFP.mcntFPcolBColor(C_F印刷) = gcolB表示
        Me.CntFP.mcntFPcolFColor(C_F印刷) = gcolF表示

        Me.CntFP.mcntFPintF_FUNC(C_F即印刷) = True                   'F6("即印字")
        Me.CntFP.mcntFPstrL_NAME(C_F即印刷) = "F6"
        Me.CntFP.mcntFPstrB_NAME(C_F即印刷) = "即印字"
        Me.CntFP.mcntFPcolBColor(C_F即印刷) = gcolB即印字
        Me.CntFP.mcntFPcolFColor(C_F即印刷) = gcolF即印字

        Me.CntFP.mcntFPintF_FUNC(C_FＰＤＦ) = True                   'F7("ＰＤＦ")
        Me.CntFP.mcntFPstrL_NAME(C_FＰＤＦ) = "F7"
        Me.CntFP.mcntFPstrB_NAME(C_FＰＤＦ) = "ＰＤＦ"
        Me.CntFP.mcntFPcolBColor(C_FＰＤＦ) = gcolBＰＤＦ
        Me.CntFP.mcntFPcolFColor(C_FＰＤＦ) = gcolFＰＤＦ

        ' F8 uses the literal 8 rather than a named constant, and the dispatcher below also tests
        ' Case 8, so the two must be changed together.
        Me.CntFP.mcntFPintF_FUNC(8) = True                   'F8("ＣＳＶ")
        Me.CntFP.mcntFPstrL_NAME(8) = "F8"
        Me.CntFP.mcntFPstrB_NAME(8) = "ＣＳＶ"
        Me.CntFP.mcntFPcolBColor(8) = gcolBＣＳＶ
        Me.CntFP.mcntFPcolFColor(8) = gcolFＣＳＶ

        ' The enabled flags are copied only after every key above is configured, so keys 1 to 24
        ' reflect the final bar setup.
        For intFor As Integer = 1 To 24
            Fkey(intFor) = Me.CntFP.mcntFPintF_FUNC(intFor)
        Next


        Me.CntFP.cntsubFP_Disp(C_F終了)


        '******************************************************************************
        '* ヘッダー設定
        Dim intSec As Integer = 4 '小売異動は 4

        With dgvMT5041
            .Columns("BUMON").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm1
            .Columns("JAN").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm2
            .Columns("JAN_NM").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm3
            .Columns("SDATE").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm4
            .Columns("SIIRE").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm5
            .Columns("TENPO").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm6
            .Columns("KUBN_NM").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm7
            .Columns("DENP").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm8
            .Columns("KOSU").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm9
            .Columns("DKINN").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm10
            .Columns("DKEIN").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm11
            .Columns("BIKOU").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm12
            .Columns("HDENP").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm13
            .Columns("TANTO").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm14
            .Columns("UKINN").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm15
            .Columns("UKEIN").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm16
            .Columns("BUMON_NM").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm17
            .Columns("SIIRE_NM").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm18
            .Columns("TENPO_NM").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm19
            .Columns("TANTO_NM").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm20
            'DB設定表示    
            If gintSENMON = 1 Then '20140630 専門店411対応
                If gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm21 = Nothing Then
                    .Columns("HINCOSI").HeaderText = "品番・カラー・サイズ"
                    .Columns("MAKER").HeaderText = "メーカー"
                    .Columns("MAKER_NM").HeaderText = "メーカー名称"
                Else
                    .Columns("HINCOSI").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm21
                    .Columns("MAKER").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm22
                    .Columns("MAKER_NM").HeaderText = gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm23
                End If
                .Columns("MAKER").Visible = True
                .Columns("MAKER_NM").Visible = True

                .Columns("HINCOSI").Visible = True
            End If
        End With


        '***************************************
        '開始処理
        Call sub処理開始()

        '******************************************************************************
        'フォーカスセット
        dgvMT5041.Focus()

    End Sub

    '******************************************************************************
    Private Sub FrmMT5041_履歴表示_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '*****************************************
        'KeyPreview = True
        '*****************************************
        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F12 Then
            ' Keys.F1 to Keys.F12 are consecutive values, so subtracting F1 and adding 1 gives the
            ' key number: F5 gives 5, which equals C_F印刷. F13 and above are not passed on.
            Me.CntFP.cntFkey_Down_Chk(e.KeyCode - System.Windows.Forms.Keys.F1 + 1)
        End If

    End Sub
    '******************************************************************************
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        '*****************************************
        '*****************************************

        Dim frmRptPrt As New mFrmRptPrint

        ' A new report form is created on each call. The print branches show it modally, with
        ' gintPrintType telling it the output type (1 for F5, 2 for F6, 3 for F7), and dispose it
        ' after it closes.
        Select Case e

            Case C_F終了  'F1 
                Me.Close()

            Case C_F印刷  'F5 
                gintPrintType = 1
                frmRptPrt.ShowDialog()
                frmRptPrt.Dispose()
                frmRptPrt = Nothing

            Case C_F即印刷  'F6 
                gintPrintType = 2
                frmRptPrt.ShowDialog()
                frmRptPrt.Dispose()
                frmRptPrt = Nothing

            Case C_FＰＤＦ  'F7 
                ' The PDF destination dialog runs first, and the report form opens only when
                ' subPDFFile_Out returns status 0; any other status leaves just the message on the
                ' function bar.
                If subPDFFile_Out() = 0 Then  '20140523 add
                    gintPrintType = 3
                    frmRptPrt.ShowDialog()
                    frmRptPrt.Dispose()
                    frmRptPrt = Nothing
                End If
            Case 8  'F8 
                Call subＣＳＶ書出処理()

        End Select

        e = 0
    End Sub


    '******************************************************************************

    Private Sub sub処理開始()

        With dgvMT5041
            ' The grid is bound to the shared table itself, so the grid and the CSV writer read
            ' the same rows.
            .DataSource = gdtbMain
        End With

        ' The width grows by 18 once there are more than 18 rows: 18 rows give 954 and 19 rows
        ' give 972.
        If gdtbMain.Rows.Count > 18 Then
            dgvMT5041.Width = 972
        Else
            dgvMT5041.Width = 954
        End If

    End Sub


    '******************************************************************************
    Private Sub dgvMT5041_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMT5041.CellContentClick

    End Sub
    '******************************************************************************
    Private Sub subＣＳＶ書出処理()
        Dim intret_mode As Integer

        With gobjCommDB
            ' Message 26 is put on the function bar before the save dialog opens.
            If .FncGET_MSG(26, 26) Then
                Me.CntFP.mcntFPstrMsg = .mstrMsg_1
            End If
        End With

        Call Me.CntFP.cntsubFP_Disp(C_F印刷)

        ' ASCII and full-width spaces are removed from the report title before it is used in the
        ' dialog title and the default file name; e.g. title "移動 履歴" with program id "MT5041"
        ' gives "移動履歴_MT5041.csv".
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "ＣＳＶ書出し"   '件名
        ' When gintIniCSV_WRITE_Last is 1, the dialog starts at the folder of the last successful
        ' export; otherwise it starts at the configured CSV folder.
        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH   'パス
        End If
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "_" + gstrPGMID + ".csv"    'ファイル名
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"
        '
        gobjCommDB.pfcCSV_Write_Main()

        ' The status is read after the dialog closes. Status 0 writes the file; status 1, status 2
        ' and any other value show messages 21, 22 and 20 respectively and write nothing.
        intret_mode = gobjCommDB.mintCSV_Write_Status

        If intret_mode = 0 Then
            ' The heading is written first and the data rows second. Message 27 and the remembered
            ' folder follow only when both succeed; a failure inside either one has already shown
            ' its own message box.
            If fncCSV_Write_Head() Then
                If fncCSV_Write_Item() Then
                    With gobjCommDB
                        If .FncGET_MSG(27, 27) Then
                            Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    Call Me.CntFP.cntsubFP_Disp(C_F印刷)
                    ' In this file the starting folder is updated only here, so a cancelled or
                    ' failed export leaves it unchanged for the next one.
                    gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path
                End If
            End If

        ElseIf intret_mode = 1 Then
            With gobjCommDB
                If .FncGET_MSG(21, 21) Then
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Call Me.CntFP.cntsubFP_Disp(C_F印刷)
        ElseIf intret_mode = 2 Then
            With gobjCommDB
                If .FncGET_MSG(22, 22) Then
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Call Me.CntFP.cntsubFP_Disp(C_F印刷)
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Call Me.CntFP.cntsubFP_Disp(C_F印刷)
        End If

    End Sub


    '***************************
    'CSVファイルに出力する
    '**************************************
    Private Function fncCSV_Write_Head() As Boolean
        Dim strkan_title As String

        ' The first line is the space-free title followed by the program id in parentheses, ending
        ' in an explicit CR LF, e.g. "移動履歴(MT5041)".
        strkan_title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "(" + gstrPGMID + ")" + Chr(13) + Chr(10)

        ' This first write passes False, while the title and row writes pass True. The title line
        ' is attempted only after this write succeeds, and the function returns False otherwise.
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strkan_title) Then
            If fncCSV_Write_Title() Then
                fncCSV_Write_Head = True
            Else
                fncCSV_Write_Head = False
            End If
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            fncCSV_Write_Head = False
        End If
    End Function
    '******************************************************************************
    Private Function fncCSV_Write_Title() As Boolean
        Dim strwork As String = ""
        ' CSV heading names come from row 1 of the header table, whereas the grid uses row 4.
        Dim intSec As Integer = 1
        '** タイトル
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm1 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm2 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm3 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm4 + ","

        'DB設定表示
        If gintSENMON = 1 Then '20140630 専門店411対応
            ' The same empty-or-Nothing rule as for the grid picks three literal captions.
            ' Otherwise the three extra names follow name 4 in the order 22, 23, 21.
            If gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm21 = Nothing Then
                strwork = strwork + "ブランド,ブランド名称,品番・カラー・サイズ,"
            Else
                strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm22 + ","
                strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm23 + ","
                strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm21 + ","
            End If
        End If
        ' The remaining headings follow in a fixed order, and every item, including the last, is
        ' followed by a comma.
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm11 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm7 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm8 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm5 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm6 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm9 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm10 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm12 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm13 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm14 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm15 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm16 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm17 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm18 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm19 + ","
        strwork = strwork + gudt帳票ヘッダー項目Data(intSec).mstrHeaderNm20 + ","

        '
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strwork) Then
            fncCSV_Write_Title = True
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    MsgBox(.mstrMsg_1)
                End If
            End With
            fncCSV_Write_Title = False
        End If

        Exit Function

    End Function
    '******************************************************************************
    Private Function fncCSV_Write_Item() As Boolean
        Dim intwk_index As Integer
        Dim intend_index As Integer
        Dim strwork As String
        Dim rowAuto As DataRow

        ' The loop runs from 0 to count minus 1, so an empty table writes no data rows and still
        ' returns True.
        intend_index = gdtbMain.Rows.Count
        intwk_index = 0

        With gFrmプリント範囲
            ' The progress maximum is the last row index; before each row is written, the position
            ' is updated and the bar is redrawn.
            Me.CntFP.mcntFPintPbar(0) = intend_index - 1
            Me.CntFP.mcntFPintPbar(C_Pメーカー売上) = 0

            fncCSV_Write_Item = True
            '
            For intwk_index = 0 To intend_index - 1
                Me.CntFP.mcntFPintPbar(C_P部門売上) = intwk_index
                Me.CntFP.cntsubFP_Disp(6)

                ' Codes are formatted as numbers and names pass through FncCSV_Quote. CInt, CLng,
                ' CDec and CStr raise an exception on DBNull, so every column read here must hold
                ' a value.
                rowAuto = gdtbMain.Rows(intwk_index)
                strwork = ""
                strwork = strwork + Format(CInt(rowAuto!BUMON), "####0") + ","
                strwork = strwork + FncCSV_Quote(CStr(rowAuto!BUMON_NM)) + ","
                strwork = strwork + Format(CLng(rowAuto!JAN), "#0") + ","
                strwork = strwork + FncCSV_Quote(CStr(rowAuto!JAN_NM)) + ","
                'DB設定表示
                If gintSENMON = 1 Then '20140630 専門店411対応
                    ' The maker and product-detail fields are written only when gintSENMON is 1,
                    ' in the same position as their headings.
                    strwork = strwork + Format(CInt(rowAuto!MAKER), "####0") + ","
                    strwork = strwork + FncCSV_Quote(CStr(rowAuto!MAKER_NM)) + ","
                    strwork = strwork + FncCSV_Quote(CStr(rowAuto!HINCOSI)) + ","
                End If
                ' "00000000" pads to eight digits: 1231 becomes "00001231", while 20140523 stays
                ' as it is.
                strwork = strwork + Format(CInt(rowAuto!SDATE), "00000000") + ","
                ' SIIRE is formatted directly, without the CInt conversion the other codes get.
                strwork = strwork + Format(rowAuto!SIIRE, "####0") + ","
                strwork = strwork + FncCSV_Quote(CStr(rowAuto!SIIRE_NM)) + ","

                strwork = strwork + Format(CInt(rowAuto!TENPO), "####0") + ","
                strwork = strwork + FncCSV_Quote(CStr(rowAuto!TENPO_NM)) + ","

                strwork = strwork + Format(CInt(rowAuto!TANTO), "#0") + ","
                strwork = strwork + FncCSV_Quote(CStr(rowAuto!TANTO_NM)) + ","

                strwork = strwork + FncCSV_Quote(CStr(rowAuto!KUBN_NM)) + ","

                strwork = strwork + Format(CInt(rowAuto!DENP), "#0") + ","
                strwork = strwork + Format(CInt(rowAuto!HDENP), "#0") + ","

                strwork = strwork + Format(CInt(rowAuto!KOSU), "#0") + ","
                ' DKINN and DKEIN are always written with two decimals, e.g. 12.5 becomes "12.50";
                ' UKINN and UKEIN are written without decimals.
                strwork = strwork + Format(CDec(rowAuto!DKINN), "#0.00") + ","
                strwork = strwork + Format(CDec(rowAuto!DKEIN), "#0.00") + ","

                strwork = strwork + Format(CDec(rowAuto!UKINN), "#0") + ","
                strwork = strwork + Format(CDec(rowAuto!UKEIN), "#0") + ","

                strwork = strwork + FncCSV_Quote(CStr(rowAuto!BIKOU)) + ","

                ' The first failed write shows message 20, sets the result to False and leaves the
                ' loop, so later rows are skipped while rows already written remain.
                If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strwork) Then
                Else
                    With gobjCommDB
                        If .FncGET_MSG(20, 20) Then
                            MsgBox(.mstrMsg_1)
                        End If
                    End With
                    fncCSV_Write_Item = False
                    Exit For
                End If
            Next
        End With
    End Function
    '******************************************************************************
    '* CSV項目: a text that holds a comma, a quote or a line break is quoted, its quotes doubled
    '******************************************************************************
    Private Function FncCSV_Quote(ByVal strText As String) As String
        ' Text containing none of comma, quote, CR or LF is returned unchanged; otherwise ab,"c"
        ' becomes "ab,""c""" and x,y becomes "x,y".
        If strText.IndexOfAny({","c, """"c, Chr(13), Chr(10)}) < 0 Then Return strText
        Return """" + Replace(strText, """", """""") + """"
    End Function
    '******************************************************************************
    '* ランク名称
    '******************************************************************************
    Private Function FncRANK_Name(ByVal intType As Integer, ByVal intRanku As Integer) As String
        ' Type 1 gives upper-case letters and any other type gives lower-case: ranks 3, 2, 1 and 0
        ' map to A, B, C and Z (or a, b, c and z), and any other rank gives an empty string.
        Dim strRE As String = ""
        If intType = 1 Then
            Select Case intRanku
                Case 3            '昇順
                    strRE = "A"
                Case 2
                    strRE = "B"
                Case 1
                    strRE = "C"
                Case 0
                    strRE = "Z"
            End Select
        Else
            Select Case intRanku
                Case 3            '昇順
                    strRE = "a"
                Case 2
                    strRE = "b"
                Case 1
                    strRE = "c"
                Case 0
                    strRE = "z"
            End Select
        End If
        Return strRE
    End Function



    ''' <summary>
    ''' Reuses the CSV dialog fields of gobjCommDB with a .PDF filter and the configured PDF folder,
    ''' then sets message 29 for status 0, 22 for 1, 23 for 2 and 20 otherwise. It returns the
    ''' status, and the F7 handler opens the report form only on 0.
    ''' </summary>
    Private Function subPDFFile_Out() As Integer
        Dim intret_mode As Integer

        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "ＰＤＦ書出し"   '件名
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH        'パス
        ' The default name follows the CSV pattern, e.g. "移動履歴_MT5041.PDF".
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") + "_" + gstrPGMID + ".PDF"    'ファイル名
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"
        '
        gobjCommDB.pfcCSV_Write_Main()

        intret_mode = gobjCommDB.mintCSV_Write_Status

        If intret_mode = 0 Then
            With gobjCommDB
                If .FncGET_MSG(29, 29) Then
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Call Me.CntFP.cntsubFP_Disp(C_F印刷)

        ElseIf intret_mode = 1 Then
            With gobjCommDB
                If .FncGET_MSG(22, 22) Then
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Call Me.CntFP.cntsubFP_Disp(C_F印刷)
        ElseIf intret_mode = 2 Then
            With gobjCommDB
                If .FncGET_MSG(23, 23) Then
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Call Me.CntFP.cntsubFP_Disp(C_F印刷)
        Else
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then
                    Me.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            Call Me.CntFP.cntsubFP_Disp(C_F印刷)
        End If
        Return intret_mode
    End Function    '20140523 add

End Class
