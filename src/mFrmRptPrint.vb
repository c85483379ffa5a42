''' <summary>
''' Runs RptMT5041_Out on gdtbMain and, by gintPrintType, shows the pages (1, closed by F1 or the
''' window's close), prints them (2) or writes them as PDF to gobjCommDB.mstrCSV_Write_File_Name (3).
''' </summary>
Public Class mFrmRptPrint

    Private Const C_F終了 = 1

    Private Sub mFrmRptPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        '初期処理
        Me.CntHP.mcntHP_Init()
        Me.CntFP.mcntFP_Init()

        '画面(共通部分): the history view's header
        Me.Text = gFrm問合せ表示.Text
        For intI As Integer = 0 To 11
            CntHP.mcntHP_NAME(intI) = gFrm問合せ表示.CntHP.mcntHP_NAME(intI)
        Next
        CntHP.mcntHP_Disp()

        Me.CntFP.mcntFPintF_FUNC(C_F終了) = True                   'F1("戻る")
        Me.CntFP.mcntFPstrL_NAME(C_F終了) = "F1"
        Me.CntFP.mcntFPstrB_NAME(C_F終了) = "戻る"
        Me.CntFP.mcntFPcolBColor(C_F終了) = System.Drawing.Color.LightCoral
        Me.CntFP.mcntFPcolFColor(C_F終了) = System.Drawing.Color.Black
        Me.CntFP.cntsubFP_Disp(C_F終了)
        Me.Refresh()

        ' gdtbMain is filled by now: the report reads its row count when it is created.
        Dim rpt As New RptMT5041_Out
        Try
            rpt.Run()
            Select Case gintPrintType
                Case 1
                    Viewer1.Document = rpt.Document
                    Viewer1.Focus()
                Case 2
                    ' The screen definition's printer, else the settings' printer, else the default.
                    Dim strPrinter As String = Trim(gstrPrinterNm)
                    If strPrinter = "" Then strPrinter = Trim(gstrIniプリンター)
                    rpt.Document.Print(strPrinter)
                Case 3
                    rpt.Document.ExportPdf(gobjCommDB.mstrCSV_Write_File_Name)
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try

        If gintPrintType <> 1 Then Me.Close()

    End Sub

    Private Sub mFrmRptPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode >= System.Windows.Forms.Keys.F1 And e.KeyCode <= System.Windows.Forms.Keys.F12 Then
            Me.CntFP.cntFkey_Down_Chk(e.KeyCode - System.Windows.Forms.Keys.F1 + 1)
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            Case C_F終了  'F1
                Me.Close()
        End Select
    End Sub

End Class
