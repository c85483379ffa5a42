''' <summary>Jobs 4, 5, 8, 13: F12 実行, the history view, the fixed store, 専門店 mode.</summary>
Public Class InquiryTests

    Public Sub New()
        ' xUnit builds a new instance for every fact, so each fact in this class starts from
        ' freshly reset settings.
        ProgramDriver.ResetSettings()
    End Sub

    <Fact>
    Public Sub F12_ShowsTheMatchingLinesSortedWithNames_AndAgainWithOtherCriteria()
        Dim dtbFirst As DataTable = Nothing, dtbSecond As DataTable = Nothing
        Dim strHeading As String = "", strStoreName As String = ""
        ' The steps run in this order. Enter the criteria and press F12. Read the first view and
        ' close it with its F1. Widen the store To to 3, set department 10 to 10 and press F12
        ' again. Read and close the second view. Finally end the criteria screen with F1.
        ProgramDriver.Run(
            Function() ProgramDriver.Criteria("1", "1", "2026/10/01", "2026/11/30"),
            Function() ProgramDriver.Key(12),
            Function()
                dtbFirst = ProgramDriver.ViewRows()
                If dtbFirst Is Nothing Then Return False
                Dim frm As FrmMT5041_履歴表示 = ProgramDriver.Open(Of FrmMT5041_履歴表示)()
                strHeading = frm.dgvMT5041.Columns("BUMON").HeaderText
                strStoreName = frm.lblTenpo_FNm.Text
                Return ProgramDriver.ViewKey(1)
            End Function,
            Function()
                ' The criteria are only changed once the first view is closed.
                If ProgramDriver.Open(Of FrmMT5041_履歴表示)() IsNot Nothing Then Return False
                gFrmプリント範囲.txt店舗To.Text = "3"
                gFrmプリント範囲.txt部門From.Text = "10"
                gFrmプリント範囲.txt部門To.Text = "10"
                Return ProgramDriver.Key(12)
            End Function,
            Function()
                dtbSecond = ProgramDriver.ViewRows()
                If dtbSecond Is Nothing Then Return False
                ProgramDriver.ViewKey(1)
                Return True
            End Function,
            Function() ProgramDriver.Key(1))

        ' The expected count comes straight from the database, using the same base query plus the
        ' store condition, so the test follows whatever the demo data holds.
        Assert.Equal(CLng(ProgramDriver.Sql(ProgramDriver.DemoLines & "AND tenpo = 1")), dtbFirst.Rows.Count)
        Assert.Equal("部門", strHeading)
        Assert.Equal("本店", strStoreName)
        Dim strKeys As String = ""
        For Each row As DataRow In dtbFirst.Rows
            ' The zero-padded key makes ordinal string order match numeric order. For example,
            ' department 10, product 123 and supplier 5 give "0010", "0000000000123", the date and
            ' "000005". Each row's key must not sort below the previous row's key.
            Dim strKey As String = String.Format("{0:0000}{1:0000000000000}{2}{3:000000}", row!BUMON, row!JAN, row!SDATE, row!SIIRE)
            Assert.True(String.CompareOrdinal(strKeys, strKey) <= 0, "sorted by department, product, date, supplier")
            strKeys = strKey
            Assert.Equal(1, CInt(row!TENPO))
            Assert.NotEqual("", CStr(row!TENPO_NM))
            Assert.NotEqual("", CStr(row!BUMON_NM))
            Assert.NotEqual("", CStr(row!SIIRE_NM))
            Assert.NotEqual("", CStr(row!JAN_NM))
            Assert.NotEqual("", CStr(row!TANTO_NM))
            ' The expected kind text is picked by the position of KUBN in the list, plus one. For
            ' example, KUBN 11 is at index 4, which gives Choose(5), so "現金仕入".
            Dim strKind As String = Choose(Array.IndexOf(New Integer() {1, 2, 3, 4, 11, 12}, CInt(row!KUBN)) + 1, "仕入", "返品", "値引", "売変", "現金仕入", "現金返品")
            Assert.Equal(strKind, CStr(row!KUBN_NM))
            ' A line's remark is "エラーデータ" exactly when DELDATE is 99999999. The next assert
            ' requires at least one such line in the first view.
            Assert.Equal(CInt(row!DELDATE) = 99999999, CStr(row!BIKOU) = "エラーデータ")
        Next
        Assert.Contains(dtbFirst.Rows.Cast(Of DataRow)(), Function(r) CStr(r!BIKOU) = "エラーデータ")
        ' The second view must match stores 1 to 3 and department 10 only.
        Assert.Equal(CLng(ProgramDriver.Sql(ProgramDriver.DemoLines & "AND tenpo BETWEEN 1 AND 3 AND bumon = 10")), dtbSecond.Rows.Count)
        Assert.All(dtbSecond.Rows.Cast(Of DataRow)(), Sub(r) Assert.Equal(10, CInt(r!BUMON)))
    End Sub

    <Fact>
    Public Sub F12_WithNoMatch_ShowsMessage15AndNoView()
        Dim strMsg As String = ""
        ProgramDriver.Run(
            Function() ProgramDriver.Criteria("1", "3", "2025/01/01", "2025/01/31"),
            Function() ProgramDriver.Key(12),
            Function()
                ' The step waits for the message box. It captures the message text, checks that no
                ' view was opened and closes the box. The next step then requires focus back on
                ' txt店舗From before ending.
                If ProgramDriver.MessageBoxForm() Is Nothing Then Return False
                strMsg = gobjCommDB.mstrMsg_1
                Assert.Null(ProgramDriver.Open(Of FrmMT5041_履歴表示)())
                Return ProgramDriver.CloseMessageBox()
            End Function,
            Function() gFrmプリント範囲.ActiveControl Is gFrmプリント範囲.txt店舗From AndAlso ProgramDriver.Key(1))
        Assert.Contains("該当", strMsg)
    End Sub

    <Fact>
    Public Sub F12_WithAnInputError_ShowsMessage17AndFetchesNothing()
        ' blnFetched starts True and is set False only after the Shown handler is hooked. Only
        ' showing the fetch form can make it True again.
        Dim strPanel As String = "", blnFetched As Boolean = True
        ProgramDriver.Run(
            Function() ProgramDriver.Criteria("3", "1", "2026/10/01", "2026/11/30"),
            Function()
                ' The criteria put store From 3 above store To 1, so the error flag must already
                ' be set before F12 is pressed.
                Assert.True(gFrmプリント範囲.mblnERR_On)
                AddHandler gFrmモニター明細.Shown, Sub() blnFetched = True
                blnFetched = False
                Return ProgramDriver.Key(12)
            End Function,
            Function()
                strPanel = gFrmプリント範囲.CntFP.mcntFPstrMsg
                Return ProgramDriver.Key(1)
            End Function)
        Assert.False(blnFetched)
        Assert.Equal(ProgramDriver.Message(17), strPanel)
    End Sub

    <Fact>
    Public Sub F12_Cancelled_InTheFetchDialog_ShowsNoView()
        Dim blnView As Boolean = False
        ProgramDriver.Run(
            Function() ProgramDriver.Criteria("1", "3", "2026/10/01", "2026/11/30"),
            Function()
                ' When the fetch form appears, its first button is clicked. The test treats this
                ' as a cancel, so afterwards no view may be open.
                AddHandler gFrmモニター明細.Shown, Sub() ProgramDriver.AllControls(gFrmモニター明細).OfType(Of Button)().First().PerformClick()
                Return ProgramDriver.Key(12)
            End Function,
            Function()
                blnView = ProgramDriver.Open(Of FrmMT5041_履歴表示)() IsNot Nothing
                Return ProgramDriver.Key(1)
            End Function)
        Assert.False(blnView)
    End Sub

    <Fact>
    Public Sub FixedStore_PinsTheInquiryToThatStore()
        ' The processing store in the settings is set to 2. The start must then focus the date
        ' From box, and the view must hold only store 2's lines even though the criteria give
        ' stores 1 to 3.
        ProgramDriver.ResetSettings(Function(s) s.Replace("<Xml処理店舗>99999<", "<Xml処理店舗>2<"))
        Dim dtb As DataTable = Nothing, blnDateFocus As Boolean
        ProgramDriver.Run(
            Function()
                If Not ProgramDriver.CriteriaShown() Then Return False
                blnDateFocus = gFrmプリント範囲.ActiveControl Is gFrmプリント範囲.txt日付From
                Return ProgramDriver.Criteria("1", "3", "2026/10/01", "2026/11/30")
            End Function,
            Function() ProgramDriver.Key(12),
            Function()
                dtb = ProgramDriver.ViewRows()
                Return dtb IsNot Nothing AndAlso ProgramDriver.ViewKey(1)
            End Function,
            Function() ProgramDriver.Key(1))
        Assert.True(blnDateFocus)
        Assert.Equal(CLng(ProgramDriver.Sql(ProgramDriver.DemoLines & "AND tenpo = 2")), dtb.Rows.Count)
    End Sub

    <Fact>
    Public Sub SpecialtyStore_FillsMakerAndProductDetails()
        ' This flag row is switched on for 専門店 mode, and the Finally block switches it back off,
        ' so other tests see it off.
        ProgramDriver.Sql("UPDATE m_sname SET value1 = 1 WHERE kaisya = 1 AND main = 999 AND sub = 52")
        Dim dtb As DataTable = Nothing, blnShown As Boolean
        Try
            ProgramDriver.Run(
                Function() ProgramDriver.Criteria("1", "1", "2026/10/01", "2026/11/30"),
                Function() ProgramDriver.Key(12),
                Function()
                    dtb = ProgramDriver.ViewRows()
                    If dtb Is Nothing Then Return False
                    blnShown = ProgramDriver.Open(Of FrmMT5041_履歴表示)().dgvMT5041.Columns("HINCOSI").Visible
                    Return ProgramDriver.ViewKey(1)
                End Function,
                Function() ProgramDriver.Key(1))
        Finally
            ProgramDriver.Sql("UPDATE m_sname SET value1 = 0 WHERE kaisya = 1 AND main = 999 AND sub = 52")
        End Try
        Assert.True(blnShown)
        Assert.All(dtb.Rows.Cast(Of DataRow)(),
            Sub(r)
                Assert.NotEqual(0, CInt(r!MAKER))
                Assert.NotEqual("", CStr(r!MAKER_NM))
                ' HINCOSI must be three non-empty parts joined by exactly two "・" separators.
                Assert.Matches("^[^・]+・[^・]+・[^・]+$", CStr(r!HINCOSI))
            End Sub)
    End Sub

End Class
