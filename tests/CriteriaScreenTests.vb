''' <summary>Jobs 1, 2, 3, 15, 16: start, screen definition, criteria entry, staff, end.</summary>
Public Class CriteriaScreenTests

    <Fact>
    Public Sub Start_ShowsTheCriteriaScreenAndWritesTheDefinition()
        ProgramDriver.ResetSettings()
        File.Delete(ProgramDriver.DefinitionFile)
        Dim strCaption As String = "", strHeader() As String = Nothing, blnKeys() As Boolean = Nothing
        ProgramDriver.Run(
            Function()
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
        Assert.True(blnKeys(1) AndAlso blnKeys(12) AndAlso blnKeys(13) AndAlso blnKeys(17))
        Assert.False(blnKeys(5) OrElse blnKeys(6) OrElse blnKeys(7) OrElse blnKeys(8) OrElse blnKeys(9))
        Dim strXml As String = File.ReadAllText(ProgramDriver.DefinitionFile, ProgramDriver.SJIS)
        Assert.Contains("shift_jis", strXml.ToLower())
        Assert.Contains("店舗コード*:", strXml)
    End Sub

End Class
