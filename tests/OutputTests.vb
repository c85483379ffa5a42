''' <summary>Jobs 9 to 12 and 14: CSV, report preview, print at once, PDF, the settings dialog.</summary>
Public Class OutputTests

    ''' <summary>
    ''' Store 1 is the store every RunInView run enters in the criteria, so this count is the number
    ''' of lines the history view and its outputs should hold. DemoLines ends in a space, so "AND"
    ''' joins cleanly.
    ''' </summary>
    Private Const C_Lines As String = ProgramDriver.DemoLines & "AND tenpo = 1"
    Private Shared ReadOnly OutDir As String = Path.Combine(Path.GetTempPath(), "mt5041-test")

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the repository settings
    ''' file and an empty OutDir. The recursive delete clears files from earlier runs, so a
    ''' File.Exists check proves this run wrote the file.
    ''' </summary>
    Public Sub New()
        ProgramDriver.ResetSettings()
        If Directory.Exists(OutDir) Then Directory.Delete(OutDir, True)
        Directory.CreateDirectory(OutDir)
    End Sub

    ''' <summary>Steps: store 1, the demo months, F12, then the given steps in the history view, F1 twice.</summary>
    Private Shared Sub RunInView(ByVal ParamArray viewSteps() As Func(Of Boolean))
        ' Criteria returns False until the criteria screen is visible, so the run waits for
        ' startup before key 12 opens the history view.
        Dim steps As New List(Of Func(Of Boolean)) From {
            Function() ProgramDriver.Criteria("1", "1", "2026/10/01", "2026/11/30"),
            Function() ProgramDriver.Key(12)}
        steps.AddRange(viewSteps)
        ' Closing the view and then leaving the criteria screen lets Main return, so Run's
        ' 90-second join ends instead of timing out.
        steps.Add(Function() ProgramDriver.ViewKey(1))
        ' Key 1 is held back until the modal history view has gone; otherwise it would go to the
        ' criteria screen while the view still covers it.
        steps.Add(Function() ProgramDriver.Open(Of FrmMT5041_履歴表示)() Is Nothing AndAlso ProgramDriver.Key(1))
        ProgramDriver.Run(steps.ToArray())
    End Sub

    ''' <summary>
    ''' This throws if no history view is open, and Run reports that as a failed step.
    ''' </summary>
    Private Shared Function ViewMessage() As String
        Return ProgramDriver.Open(Of FrmMT5041_履歴表示)().CntFP.mcntFPstrMsg
    End Function

    <Fact>
    Public Sub F8_WritesTheCsv_CancelAndWrongExtensionWriteNothing()
        Dim strFile As String = Path.Combine(OutDir, "out.csv")
        Dim strOffered As String = "", strMsgs As New List(Of String)
        ' The doubled quotes in the SQL literal store a name that has both a comma and quotes,
        ' which tests CSV quoting. The Finally block sets the plain name back for later tests.
        ProgramDriver.Sql("UPDATE m_syohn SET name = 'ハンカチ, ""大判""' WHERE tenpo = 0 AND jan = 4901234500073")
        Try
            ' Each save is answered in its own step. Each F8 press is posted from a step that
            ' first records the message of the previous attempt: after a real write, after a
            ' cancel, and after a .txt name.
            RunInView(
                Function() ProgramDriver.ViewKey(8),
                Function() ProgramDriver.AnswerFileDialog(strFile, strOffered),
                Function()
                    ' The step is retried until the file exists, so the message is read only after
                    ' the write has finished.
                    If Not File.Exists(strFile) Then Return False
                    strMsgs.Add(ViewMessage())
                    Return ProgramDriver.ViewKey(8)
                End Function,
                Function() ProgramDriver.AnswerFileDialog(Nothing),
                Function()
                    strMsgs.Add(ViewMessage())
                    Return ProgramDriver.ViewKey(8)
                End Function,
                Function() ProgramDriver.AnswerFileDialog(Path.Combine(OutDir, "out.txt")),
                Function()
                    strMsgs.Add(ViewMessage())
                    Return True
                End Function)
        Finally
            ProgramDriver.Sql("UPDATE m_syohn SET name = 'ハンカチ' WHERE tenpo = 0 AND jan = 4901234500073")
        End Try
        ' AnswerFileDialog reads the name the dialog offered before it typed strFile over it.
        Assert.Equal("仕入履歴問合せ_MT5041.csv", strOffered)
        ' The expected messages, in order, are 27 after the write, 21 after the cancel and 22
        ' after the wrong extension.
        Assert.Equal({ProgramDriver.Message(27), ProgramDriver.Message(21), ProgramDriver.Message(22)}, strMsgs.ToArray())
        Assert.False(File.Exists(Path.Combine(OutDir, "out.txt")))
        ' The file is read as Shift_JIS and split on CRLF. Because the last line also ends in
        ' CRLF, the split gives one empty element at the end.
        Dim strLines() As String = File.ReadAllText(strFile, ProgramDriver.SJIS).Split({vbCrLf}, StringSplitOptions.None)
        ' The lines are a title, a header, one line per data row and the empty tail. For example,
        ' 40 rows give 43 elements.
        Assert.Equal(CLng(ProgramDriver.Sql(C_Lines)) + 3, strLines.Length)
        Assert.Equal("", strLines.Last())
        Assert.Equal("仕入履歴問合せ(MT5041)", strLines(0))
        ' The header, like every data line, ends with a trailing comma.
        Assert.Equal("部門,部門名称,商品,商品名称,伝票日付,仕入先,仕入先名称,店舗,店舗名称,担当,担当者名称,区分名称,仕入伝票,発注伝票,数量,原単価,原金額,売単価,売価金額,備考,", strLines(1))
        ' The first data line must have a 13-digit product, a 2026 date written as eight digits,
        ' and store 1 with its name. Unit and amount costs carry two decimals, and the last field
        ' may be empty.
        Assert.Matches("^\d+,[^,]+,\d{13},[^,]+,2026\d{4},\d+,[^,]+,1,本店,\d+,[^,]+,[^,]+,\d+,\d+,-?\d+,-?\d+\.\d\d,-?\d+\.\d\d,-?\d+,-?\d+,[^,]*,$", strLines(2))
        ' After VB unescaping, the pattern expects the name field as "ハンカチ, ""大判""": wrapped in
        ' quotes, with its inner quotes doubled.
        Assert.Contains(strLines, Function(l) l Like "*,4901234500073,""ハンカチ, """"大判"""""",2026*")
        ' A successful write stores its folder under the ...Last tag, which is separate from the
        ' folder set in the settings dialog.
        Assert.Contains("<XmlCSV_WRITE_PATHLast>" & OutDir & "</XmlCSV_WRITE_PATHLast>", File.ReadAllText(ProgramDriver.SettingsFile))
    End Sub

    <Fact>
    Public Sub F5_PreviewsTheReportPages_WithTheFreeSelectionLine()
        ' With flag 11 on Xml店舗, the first step expects the store selection form to come up before
        ' the criteria screen.
        ProgramDriver.EditDefinition(Function(s) ProgramDriver.SetFlag(s, "Xml店舗", 11))
        Dim pages As List(Of DataDynamics.ActiveReports.Document.Page) = Nothing
        Try
            ProgramDriver.Run(
                Function()
                    Dim frm As Frmプリント範囲.Frm店舗選択 = ProgramDriver.Open(Of Frmプリント範囲.Frm店舗選択)()
                    If frm Is Nothing OrElse Not frm.Visible Then Return False
                    ' Only the first list item is ticked. The closing count then expects the
                    ' report to show the lines of store 1, named 本店.
                    frm.clbList.SetItemChecked(0, True)
                    frm.btnOK.PerformClick()
                    Return True
                End Function,
                Function() ProgramDriver.Open(Of Frmプリント範囲.Frm店舗選択)() Is Nothing AndAlso ProgramDriver.Criteria("1", "1", "2026/10/01", "2026/11/30"),
                Function() ProgramDriver.Key(12),
                Function() ProgramDriver.ViewKey(5),
                Function()
                    ' The step is retried until the preview holds a document. The pages are taken
                    ' before key 1 is posted to close the preview.
                    Dim frm As mFrmRptPrint = ProgramDriver.Open(Of mFrmRptPrint)()
                    If frm Is Nothing OrElse frm.Viewer1.Document Is Nothing Then Return False
                    pages = frm.Viewer1.Document.Pages
                    Return ProgramDriver.Post(frm, Sub() frm.CntFP.cntFkey_Down_Chk(1))
                End Function,
                Function() ProgramDriver.Open(Of mFrmRptPrint)() Is Nothing AndAlso ProgramDriver.ViewKey(1),
                Function() ProgramDriver.Open(Of FrmMT5041_履歴表示)() Is Nothing AndAlso ProgramDriver.Key(1))
        Finally
            ' Deleting the edited definition makes the next EditDefinition start a run that writes
            ' a fresh one.
            File.Delete(ProgramDriver.DefinitionFile)
        End Try
        Assert.True(pages.Count >= 2)
        Dim strTexts As List(Of String) = pages(0).Items.Select(Function(i) i.Text).ToList()
        Assert.Contains("仕 入 履 歴 問 合 せ", strTexts)
        Assert.Contains("自由選択", strTexts)
        Assert.Contains("本店", strTexts)
        Assert.Contains(strTexts, Function(t) t Like "####/##/##")
        ' One "本店" text item is counted per history line across all pages, so the total must equal
        ' the store 1 row count.
        Assert.Equal(CLng(ProgramDriver.Sql(C_Lines)), pages.Sum(Function(p) p.Items.Where(Function(i) i.Text = "本店").Count()))
    End Sub

    <Fact>
    Public Sub F7_WritesThePdf_CancelGivesMessage22()
        Dim strFile As String = Path.Combine(OutDir, "out.PDF")
        Dim strOffered As String = "", strCancel As String = "", blnReport As Boolean = False
        ' The first F7 save is cancelled. The next step records the message and checks that no
        ' preview form is left, then presses F7 again to save to out.PDF.
        RunInView(
            Function() ProgramDriver.ViewKey(7),
            Function() ProgramDriver.AnswerFileDialog(Nothing, strOffered),
            Function()
                strCancel = ViewMessage()
                blnReport = ProgramDriver.Open(Of mFrmRptPrint)() IsNot Nothing
                Return ProgramDriver.ViewKey(7)
            End Function,
            Function() ProgramDriver.AnswerFileDialog(strFile),
            Function() File.Exists(strFile) AndAlso ProgramDriver.Open(Of mFrmRptPrint)() Is Nothing)
        Assert.Equal("仕入履歴問合せ_MT5041.PDF", strOffered)
        Assert.Equal(ProgramDriver.Message(22), strCancel)
        Assert.False(blnReport)
        Dim strText As String = PdfText(strFile)
        Assert.Contains("本店", strText)
        Assert.Contains("MT5041", strText)
    End Sub

    <Fact>
    Public Sub F6_PrintsOnTheDefaultPrinter()
        ' The test expects the default printer to drop a new file into $HOME/PDF, so it counts the
        ' files there first.
        Dim strSpool As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim intBefore As Integer = If(Directory.Exists(strSpool), Directory.GetFiles(strSpool).Length, 0)
        RunInView(
            Function() ProgramDriver.ViewKey(6),
            Function() ProgramDriver.Open(Of mFrmRptPrint)() Is Nothing)
        ' Printing can finish after the program has returned, so this polls every 500 ms for up to
        ' 60 seconds until the file count grows.
        Dim dtmEnd As Date = Now.AddSeconds(60)
        Do While Now < dtmEnd AndAlso (Not Directory.Exists(strSpool) OrElse Directory.GetFiles(strSpool).Length = intBefore)
            Threading.Thread.Sleep(500)
        Loop
        Dim strNew As String = Directory.GetFiles(strSpool).OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
        ' The pause gives the writer time to finish the newest file before pdftotext reads it.
        Threading.Thread.Sleep(1000)
        Assert.True(Directory.GetFiles(strSpool).Length > intBefore)
        Assert.Contains("MT5041", PdfText(strNew))
    End Sub

    <Fact>
    Public Sub ShiftF5_Settings_F12StoresThem_F1LeavesThem()
        Dim strFolder As String = Path.Combine(OutDir, "csv2")
        Dim strShown As String = "", strOffered As String = "", strAfterF1 As String = ""
        ' Key 17 opens the settings form, which the next step waits for.
        ProgramDriver.Run(
            Function() ProgramDriver.CriteriaShown() AndAlso ProgramDriver.Key(17),
            Function()
                Dim frm As FrmMT5041_設定 = ProgramDriver.Open(Of FrmMT5041_設定)()
                If frm Is Nothing OrElse Not frm.Visible Then Return False
                ' This is the folder from the repository settings file that the constructor
                ' copied.
                strShown = frm.txtCSV.Text
                frm.txtCSV.Text = strFolder
                ' F12 on the settings form stores the typed folder. The next step waits for the
                ' form to close before opening it again.
                Return ProgramDriver.Post(frm, Sub() frm.CntFP.cntFkey_Down_Chk(12))
            End Function,
            Function() ProgramDriver.Open(Of FrmMT5041_設定)() Is Nothing AndAlso ProgramDriver.Key(17),
            Function()
                Dim frm As FrmMT5041_設定 = ProgramDriver.Open(Of FrmMT5041_設定)()
                If frm Is Nothing OrElse Not frm.Visible Then Return False
                ' A changed value followed by F1 must leave both the global and the file holding
                ' strFolder.
                frm.txtCSV.Text = "/elsewhere"
                Return ProgramDriver.Post(frm, Sub() frm.CntFP.cntFkey_Down_Chk(1))
            End Function,
            Function()
                If ProgramDriver.Open(Of FrmMT5041_設定)() IsNot Nothing Then Return False
                strAfterF1 = gstrIniCSV_WRITE_PATH
                Return ProgramDriver.Criteria("1", "1", "2026/10/01", "2026/11/30")
            End Function,
            Function() ProgramDriver.Key(12),
            Function() ProgramDriver.ViewKey(8),
            Function()
                ' After the cancel, this reads the folder the CSV save used as its start, which
                ' should be the stored one.
                If Not ProgramDriver.AnswerFileDialog(Nothing) Then Return False
                strOffered = gobjCommDB.mstrCSV_Write_Path
                Return True
            End Function,
            Function() ProgramDriver.ViewKey(1),
            Function() ProgramDriver.Open(Of FrmMT5041_履歴表示)() Is Nothing AndAlso ProgramDriver.Key(1))
        Assert.Equal("/tmp/MT5041/CSV", strShown)
        Assert.Equal(strFolder, strAfterF1)
        Assert.Equal(strFolder, strOffered)
        ' The dialog writes the XmlCSV_WRITE_PATH tag, not the ...Last tag that a CSV write
        ' updates.
        Assert.Contains("<XmlCSV_WRITE_PATH>" & strFolder & "</XmlCSV_WRITE_PATH>", File.ReadAllText(ProgramDriver.SettingsFile))
    End Sub

    Private Shared Function PdfText(ByVal strFile As String) As String
        ' With "-" as the output, pdftotext writes the text to stdout. Reading the whole stream
        ' before WaitForExit keeps a full pipe from blocking the child.
        Dim psi As New ProcessStartInfo("pdftotext", """" & strFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using prc As Process = Process.Start(psi)
            Dim strText As String = prc.StandardOutput.ReadToEnd()
            prc.WaitForExit()
            Return strText
        End Using
    End Function

End Class
