''' <summary>
''' The settings this screen's outputs read: CSV folder, last CSV folder on/off, PDF folder, printer
''' and page-number mode. F12 stores them in the globals and the init settings, F1 returns.
''' </summary>
Public Class FrmMT5041_設定

    Private Const C_F終了 = 1
    Private Const C_F実行 = 12

    Private Sub FrmMT5041_設定_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' frmPara is only borrowed to copy the shared print-range screen's window title and header
        ' captions, and the local reference is cleared once they are copied.
        Dim frmPara As Frmプリント範囲.mFrmプリント範囲 = ModMT5041_Main.gFrmプリント範囲

        Me.CntHP.mcntHP_Init()
        Me.CntFP.mcntFP_Init()
        Me.Text = frmPara.Text
        For intI As Integer = 0 To 9
            CntHP.mcntHP_NAME(intI) = frmPara.CntHP.mcntHP_NAME(intI)
        Next
        ' Header slots 0 to 9 are copied as they are, and then slot 2 is replaced by gstrVER, so
        ' this screen shows the version where the print-range screen has its own caption.
        CntHP.mcntHP_NAME(2) = gstrVER
        CntHP.mcntHP_Disp()
        frmPara = Nothing

        Me.CntFP.mcntFPintF_FUNC(0) = True
        Me.CntFP.mcntFPintF_FUNC(C_F終了) = True                   'F1("戻る")
        Me.CntFP.mcntFPstrL_NAME(C_F終了) = "F1"
        Me.CntFP.mcntFPstrB_NAME(C_F終了) = "戻る"
        Me.CntFP.mcntFPcolBColor(C_F終了) = System.Drawing.Color.LightCoral
        Me.CntFP.mcntFPcolFColor(C_F終了) = System.Drawing.Color.Black
        Me.CntFP.mcntFPintF_FUNC(C_F実行) = True                   'F12("実行")
        Me.CntFP.mcntFPstrL_NAME(C_F実行) = "F12"
        Me.CntFP.mcntFPstrB_NAME(C_F実行) = "実行"
        Me.CntFP.mcntFPcolBColor(C_F実行) = System.Drawing.Color.White
        Me.CntFP.mcntFPcolFColor(C_F実行) = System.Drawing.Color.Black
        Me.CntFP.cntsubFP_Disp(C_F終了)

        txtCSV.Text = gstrIniCSV_WRITE_PATH
        txtCSVLast.Text = Format(gintIniCSV_WRITE_Last, "0")
        txtPDF.Text = gstrIniPDF_PATH
        txtPrinter.Text = gstrIniプリンター
        txtTotalPage.Text = Format(gintIniTotalPage, "0")
        txtCSV.Focus()
    End Sub

    Private Sub FrmMT5041_設定_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F12 Then
            ' Maps the key to a function number that counts from 1, so F1 gives 1 and F12 gives
            ' 12; these match C_F終了 and C_F実行.
            Me.CntFP.cntFkey_Down_Chk(e.KeyCode - System.Windows.Forms.Keys.F1 + 1)
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            Case C_F終了  'F1
                ' F1 closes without copying anything back, so edits made on the screen are
                ' discarded.
                Me.Close()
            Case C_F実行  'F12
                gstrIniCSV_WRITE_PATH = txtCSV.Text.Trim
                ' Val reads only a leading number and gives 0 for text that is not numeric ("3abc"
                ' gives 3, "" gives 0), and CInt rounds the result ("1.6" gives 2); a value
                ' outside the Integer range makes CInt throw OverflowException.
                gintIniCSV_WRITE_Last = CInt(Val(txtCSVLast.Text))
                gstrIniPDF_PATH = txtPDF.Text.Trim
                gstrIniプリンター = txtPrinter.Text.Trim
                gintIniTotalPage = CInt(Val(txtTotalPage.Text))
                ' The init-settings object receives the same values as the globals, the numbers as
                ' plain digit strings, so both hold the same settings after F12.
                With gobjCommDB.Xml初期設定
                    .XmlCSV_WRITE_PATH = gstrIniCSV_WRITE_PATH
                    .XmlCSV_WRITE_Last = Format(gintIniCSV_WRITE_Last, "0")
                    .XmlPDF_PATH = gstrIniPDF_PATH
                    .Xmlプリンター = gstrIniプリンター
                    .XmlTotalPage = Format(gintIniTotalPage, "0")
                End With
                Me.Close()
        End Select
    End Sub

End Class
