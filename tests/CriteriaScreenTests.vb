''' <summary>Jobs 1, 2, 3, 15, 16: start, screen definition, criteria entry, staff, end.</summary>
Public Class CriteriaScreenTests

    <Fact>
    Public Sub Start_ShowsTheCriteriaScreenAndWritesTheDefinition()
        ' Every test starts from reset settings. Deleting the definition file here makes the start
        ' write it again, and the end of this test reads it back.
        ProgramDriver.ResetSettings()
        File.Delete(ProgramDriver.DefinitionFile)
        ' The header and key arrays are cloned inside the step, so the asserts below check them as
        ' they were while the screen was up, not as the form leaves them after Close.
        Dim strCaption As String = "", strHeader() As String = Nothing, blnKeys() As Boolean = Nothing
        ProgramDriver.Run(
            Function()
                ' The step returns False until the criteria screen is shown, and only then reads
                ' its state and closes it.
                If Not ProgramDriver.CriteriaShown() Then Return False
                strCaption = gFrmプリント範囲.Text
                strHeader = CType(gFrmプリント範囲.CntHP.mcntHP_NAME.Clone(), String())
                blnKeys = CType(gFrmプリント範囲.CntFP.mcntFPintF_FUNC.Clone(), Boolean())
                gFrmプリント範囲.Close()
                Return True
            End Function)
        Assert.Equal("MT5041仕入履歴問合せ", strCaption)
        Assert.Equal("仕 入 履 歴 問 合 せ", strHeader(0))
        Assert.Equal(gstrVER, strHeader(2))
        Assert.Equal("00001", strHeader(8))
        ' By the panel's numbering, keys 13 and 17 are Shift+F1 and Shift+F5, and 5 to 9 are F5 to
        ' F9, which must be off.
        Assert.True(blnKeys(1) AndAlso blnKeys(12) AndAlso blnKeys(13) AndAlso blnKeys(17))
        Assert.False(blnKeys(5) OrElse blnKeys(6) OrElse blnKeys(7) OrElse blnKeys(8) OrElse blnKeys(9))
        Dim strXml As String = File.ReadAllText(ProgramDriver.DefinitionFile, ProgramDriver.SJIS)
        ' The file is read with ProgramDriver.SJIS, and its text must name shift_jis. It is
        ' lower-cased, so the case of the declaration does not matter.
        Assert.Contains("shift_jis", strXml.ToLower())
        Assert.Contains("店舗コード*:", strXml)
    End Sub

    <Fact>
    Public Sub Definition_EditedCaptionShows_BrokenFileGivesMessage90()
        ProgramDriver.ResetSettings()
        ' The store caption is renamed in the definition before the start, so the label must show
        ' the edited text; this proves that captions come from the file.
        ProgramDriver.EditDefinition(Function(s) s.Replace("店舗コード*:", "店コード*:"))
        Dim strCaption As String = "", strMsg As String = ""
        Try
            ProgramDriver.Run(
                Function()
                    If Not ProgramDriver.CriteriaShown() Then Return False
                    strCaption = gFrmプリント範囲.lbl店舗.Text
                    ' F1 ends the first run, so the definition can be replaced by broken XML
                    ' before the second run starts.
                    Return ProgramDriver.Key(1)
                End Function)
            ' The file is cut off inside an element, so it cannot be read. The second run must
            ' stop on a message box whose text equals message 90.
            File.WriteAllText(ProgramDriver.DefinitionFile, "<XmlData><Xml名称>", ProgramDriver.SJIS)
            ProgramDriver.Run(
                Function()
                    If ProgramDriver.MessageBoxForm() Is Nothing Then Return False
                    strMsg = gobjCommDB.mstrMsg_1
                    Return ProgramDriver.CloseMessageBox()
                End Function)
        Finally
            ' Removing the edited or broken definition here means later tests start with a freshly
            ' written one.
            File.Delete(ProgramDriver.DefinitionFile)
        End Try
        ' The caption is compared trimmed, so padding around the label text does not fail the
        ' test.
        Assert.Equal("店コード*:", strCaption.Trim())
        Assert.Equal(ProgramDriver.Message(90), strMsg)
    End Sub

    <Fact>
    Public Sub Entry_ShowsNames_AndFlagsUnknownCodesAndReversedRanges()
        ProgramDriver.ResetSettings()
        Dim strNames As String = "", blnUnknown, blnReversed, blnRight As Boolean
        ProgramDriver.Run(
            Function()
                If Not ProgramDriver.Criteria("1", "1", "2026/10/01", "2026/11/30") Then Return False
                gFrmプリント範囲.txt部門From.Text = "10"
                gFrmプリント範囲.txt仕入先From.Text = "1001"
                strNames = gFrmプリント範囲.lbl店舗NmFrom.Text & "," & gFrmプリント範囲.lbl部門NmFrom.Text & "," & gFrmプリント範囲.lbl仕入先NmFrom.Text
                ' blnRight holds the error flag with valid codes. It is OR-ed again after store 1
                ' is re-entered, so it stays False only if neither valid state set the flag.
                blnRight = gFrmプリント範囲.mblnERR_On
                ' Store 9 is expected to be an unknown code, and store 3 to reverse the range.
                ' Each must set mblnERR_On as soon as it is typed.
                gFrmプリント範囲.txt店舗From.Text = "9"
                blnUnknown = gFrmプリント範囲.mblnERR_On
                gFrmプリント範囲.txt店舗From.Text = "3"
                blnReversed = gFrmプリント範囲.mblnERR_On
                gFrmプリント範囲.txt店舗From.Text = "1"
                blnRight = blnRight OrElse gFrmプリント範囲.mblnERR_On
                Return ProgramDriver.Key(1)
            End Function)
        ' The store, department and supplier names for the codes entered above, joined by commas
        ' in that order.
        Assert.Equal("本店,婦人服,東京衣料株式会社", strNames)
        Assert.True(blnUnknown)
        Assert.True(blnReversed)
        Assert.False(blnRight)
    End Sub

    <Fact>
    Public Sub Staff_ChangedWithShiftF1_IsSavedAtTheEnd()
        ProgramDriver.ResetSettings()
        Dim strHeader As String = ""
        ProgramDriver.Run(
            Function() ProgramDriver.CriteriaShown() AndAlso ProgramDriver.Key(13),
            Function()
                Dim frm As Frmプリント範囲.Frm担当者入力 = ProgramDriver.Open(Of Frmプリント範囲.Frm担当者入力)()
                If frm Is Nothing OrElse Not frm.Visible Then Return False
                frm.txt担当者.Text = "12345"
                frm.btnOK.PerformClick()
                Return True
            End Function,
            Function()
                ' The last step waits until the staff form is gone and reads header slot 8. After
                ' F1 ends the program, the settings file must hold the new staff code.
                If ProgramDriver.Open(Of Frmプリント範囲.Frm担当者入力)() IsNot Nothing Then Return False
                strHeader = gFrmプリント範囲.CntHP.mcntHP_NAME(8)
                Return ProgramDriver.Key(1)
            End Function)
        Assert.Equal("12345", strHeader)
        Assert.Contains("<Xml担当者>12345</Xml担当者>", File.ReadAllText(ProgramDriver.SettingsFile))
    End Sub

End Class
