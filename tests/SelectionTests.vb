''' <summary>Jobs 6 and 7: free selection of stores (and departments), and the optional range filters.</summary>
Public Class SelectionTests

    ''' <summary>
    ''' Only the settings are reset here. Each test edits the screen definition itself and deletes
    ''' it in Finally.
    ''' </summary>
    Public Sub New()
        ProgramDriver.ResetSettings()
    End Sub

    ''' <summary>Ticks the codes in the open selection form and confirms it; False while it is not up.</summary>
    Private Shared Function Tick(Of T As Frmプリント範囲.Frm選択)(ByVal ParamArray strCodes() As String) As Boolean
        ' Returning False while the form is not up makes Run try again on the next tick.
        Dim frm As T = ProgramDriver.Open(Of T)()
        If frm Is Nothing OrElse Not frm.Visible Then Return False
        For intI As Integer = 0 To frm.clbList.Items.Count - 1
            ' An item is ticked only if its text starts with a given code plus a space, and every
            ' other item is unticked. For example, "00001" matches "00001 ..." but not "000010
            ' ...". With no codes, every item ends unticked.
            frm.clbList.SetItemChecked(intI, strCodes.Any(Function(c) CStr(frm.clbList.Items(intI)).StartsWith(c & " ")))
        Next
        frm.btnOK.PerformClick()
        Return True
    End Function

    <Fact>
    Public Sub FreeSelection_LimitsTheLinesToTheTickedCodes()
        ' Stores get flag 10 and departments flag 11. The steps expect the store selection to open
        ' at start, and the department selection only on sub自由選択(6).
        ProgramDriver.EditDefinition(Function(s) ProgramDriver.SetFlag(ProgramDriver.SetFlag(s, "Xml店舗", 10), "Xml部門", 11))
        Dim dtbStores As DataTable = Nothing, dtbNone As DataTable = Nothing, blnEmptyMessage As Boolean
        Try
            ProgramDriver.Run(
                Function() Tick(Of Frmプリント範囲.Frm店舗選択)("00001", "00003"),
                Function()
                    If ProgramDriver.Open(Of Frmプリント範囲.Frm店舗選択)() IsNot Nothing Then Return False
                    ' Only the dates are typed. The store limits come from the ticked codes 00001
                    ' and 00003.
                    gFrmプリント範囲.txt日付From.Text = "2026/10/01"
                    gFrmプリント範囲.txt日付To.Text = "2026/11/30"
                    ' sub自由選択(6) opens a modal form, so it is posted to run after this tick.
                    Return ProgramDriver.Post(gFrmプリント範囲, Sub() gFrmプリント範囲.sub自由選択(6))
                End Function,
                Function() Tick(Of Frmプリント範囲.Frm部門選択)("00020"),
                Function() ProgramDriver.Open(Of Frmプリント範囲.Frm部門選択)() Is Nothing AndAlso ProgramDriver.Key(12),
                Function()
                    ' Rows are copied while the view is up, and then F1 closes it.
                    dtbStores = ProgramDriver.ViewRows()
                    Return dtbStores IsNot Nothing AndAlso ProgramDriver.ViewKey(1)
                End Function,
                Function() ProgramDriver.Open(Of FrmMT5041_履歴表示)() Is Nothing AndAlso ProgramDriver.Post(gFrmプリント範囲, Sub() gFrmプリント範囲.sub自由選択(6)),
                Function() Tick(Of Frmプリント範囲.Frm部門選択)(),
                Function() ProgramDriver.Open(Of Frmプリント範囲.Frm部門選択)() Is Nothing AndAlso ProgramDriver.Key(12),
                Function()
                    ' With no department ticked, F12 raises a message box instead of the view.
                    ' Closing it makes this step True.
                    blnEmptyMessage = ProgramDriver.CloseMessageBox()
                    Return blnEmptyMessage
                End Function,
                Function() ProgramDriver.Key(1))
        Finally
            File.Delete(ProgramDriver.DefinitionFile)
        End Try
        ' The expected count is stores 1 and 3 combined with department 20, matching the ticks
        ' made above.
        Assert.Equal(CLng(ProgramDriver.Sql(ProgramDriver.DemoLines & "AND tenpo IN (1, 3) AND bumon = 20")), dtbStores.Rows.Count)
        Assert.All(dtbStores.Rows.Cast(Of DataRow)(), Sub(r) Assert.Contains(CInt(r!TENPO), {1, 3}))
        Assert.True(blnEmptyMessage)
    End Sub

    <Fact>
    Public Sub RangeFilters_LimitTheLinesOneAtATime()
        ' Flag 1 on these five items brings their From/To boxes into use on the criteria screen.
        ProgramDriver.EditDefinition(
            Function(s)
                For Each strItem As String In {"Xml大分類", "Xml分類", "Xmlメーカー", "Xmlクラス", "Xml担当者"}
                    s = ProgramDriver.SetFlag(s, strItem, 1)
                Next
                Return s
            End Function)
        ' The entries come in threes: a control name prefix, the database column, and the single
        ' value used as both From and To.
        Dim filters() As String = {"txt大分類", "dbnri", "2", "txt分類", "bunri", "12", "txtメーカー", "maker", "501", "txtクラス", "class", "103", "txt担当者", "tanto", "12345"}
        Dim intCounts(4) As Integer, intFilter As Integer = 0
        Dim steps As New List(Of Func(Of Boolean)) From {Function() ProgramDriver.Criteria("1", "3", "2026/10/01", "2026/11/30")}
        For intF As Integer = 0 To 4
            ' A copy is needed because a VB lambda capturing intF would see its last value, not
            ' the value of this pass.
            Dim intMine As Integer = intF
            steps.Add(
                Function()
                    ' Each round first waits until the previous history view has closed.
                    If ProgramDriver.Open(Of FrmMT5041_履歴表示)() IsNot Nothing Then Return False
                    For intJ As Integer = 0 To 4
                        Dim txtFrom As Control = ProgramDriver.AllControls(gFrmプリント範囲).First(Function(c) c.Name = filters(intJ * 3) & "From")
                        Dim txtTo As Control = ProgramDriver.AllControls(gFrmプリント範囲).First(Function(c) c.Name = filters(intJ * 3) & "To")
                        ' The indexes 4, 5, 8, 12 and 11 give the definition data of the five
                        ' filters, in the same order as filters.
                        Dim udt As Frmプリント範囲.udt項目Data = gudt項目Data({4, 5, 8, 12, 11}(intJ))
                        ' Only the filter of this round narrows the lines. The others go back to
                        ' their initial limits, so with intMine = 2 only the maker range is 501 to
                        ' 501.
                        txtFrom.Text = If(intJ = intMine, filters(intJ * 3 + 2), CStr(udt.mlngInitFrom))
                        txtTo.Text = If(intJ = intMine, filters(intJ * 3 + 2), CStr(udt.mlngInitTo))
                    Next
                    Return ProgramDriver.Key(12)
                End Function)
            steps.Add(
                Function()
                    Dim dtb As DataTable = ProgramDriver.ViewRows()
                    If dtb Is Nothing Then Return False
                    intCounts(intMine) = dtb.Rows.Count
                    Return ProgramDriver.ViewKey(1)
                End Function)
        Next
        steps.Add(Function() ProgramDriver.Open(Of FrmMT5041_履歴表示)() Is Nothing AndAlso ProgramDriver.Key(1))
        Try
            ProgramDriver.Run(steps.ToArray())
        Finally
            File.Delete(ProgramDriver.DefinitionFile)
        End Try
        For intF As Integer = 0 To 4
            Dim lngExpected As Long = CLng(ProgramDriver.Sql(ProgramDriver.DemoLines & "AND " & filters(intF * 3 + 1) & " = " & filters(intF * 3 + 2)))
            ' The filter must keep at least one line and fewer than 42, so the count comparison
            ' below actually shows filtering.
            Assert.True(lngExpected > 0 AndAlso lngExpected < 42)
            Assert.Equal(lngExpected, intCounts(intF))
        Next
    End Sub

End Class
