' Stand-in for the suite's criteria dialog (Frmプリント範囲.mFrmプリント範囲): lays out the items of
' the screen definition, checks the entries, looks up names and raises its events to the host.
' Its selection forms and the staff number form are in Frmプリント範囲_選択.vb.

Namespace Frmプリント範囲

    ''' <summary>One item line of the screen definition.</summary>
    Public Structure udt項目Data
        Public mstrName As String
        Public mintFlag As Integer
        Public mintKey As Integer
        Public mintPosX As Integer
        Public mintPosY As Integer
        Public mintIndex As Integer
        Public mintTabStop As Integer
        Public mintHome As Integer
        Public mintOrder As Integer
        Public mintNoteFlag As Integer
        Public mstrNoteContents As String
        Public mintToTxtFlag As Integer
        Public mlngInitFrom As Long
        Public mlngInitTo As Long
        Public mstrInitFrom As String
        Public mstrInitTo As String
        Public mintNnsMaxByte As Integer
        Public mintCopyFlag As Integer
        Public mstrMemo1 As String
        Public mstrMemo2 As String
    End Structure

    ''' <summary>A check-box or radio group of the screen definition (up to 8 boxes).</summary>
    Public Structure udtBox項目Data
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mintLocationX As Integer
        Public mintLocationY As Integer
        Public mintSizeWidth As Integer
        Public mintSizeHeight As Integer
        Public mblnchkNm1Flag As Boolean
        Public mintchkNm1_X As Integer
        Public mintchkNm1_Y As Integer
        Public mstrchkNm1 As String
        Public mblnchkNm2Flag As Boolean
        Public mintchkNm2_X As Integer
        Public mintchkNm2_Y As Integer
        Public mstrchkNm2 As String
        Public mblnchkNm3Flag As Boolean
        Public mintchkNm3_X As Integer
        Public mintchkNm3_Y As Integer
        Public mstrchkNm3 As String
        Public mblnchkNm4Flag As Boolean
        Public mintchkNm4_X As Integer
        Public mintchkNm4_Y As Integer
        Public mstrchkNm4 As String
        Public mblnchkNm5Flag As Boolean
        Public mintchkNm5_X As Integer
        Public mintchkNm5_Y As Integer
        Public mstrchkNm5 As String
        Public mblnchkNm6Flag As Boolean
        Public mintchkNm6_X As Integer
        Public mintchkNm6_Y As Integer
        Public mstrchkNm6 As String
        Public mblnchkNm7Flag As Boolean
        Public mintchkNm7_X As Integer
        Public mintchkNm7_Y As Integer
        Public mstrchkNm7 As String
        Public mblnchkNm8Flag As Boolean
        Public mintchkNm8_X As Integer
        Public mintchkNm8_Y As Integer
        Public mstrchkNm8 As String
    End Structure

    ''' <summary>One command-line field.</summary>
    Public Structure udtCommandData
        Public mstrConnand As String
    End Structure

    ''' <summary>
    ''' The criteria dialog: items of gudt項目Data at their positions (flag 1: code boxes; flag 10/11
    ''' on 店舗, 部門, 仕入先, メーカー, 季節: a 自由選択 button), check and radio groups, header and
    ''' key panels. F1..F12 and Shift+F1..Shift+F12 raise Frmプリント範囲_Out(1..24).
    ''' </summary>
    Public Class mFrmプリント範囲
        Inherits Form

        Public Event Frmプリント範囲_ShownGo()
        Public Event Frmプリント範囲_Disp_New_Go()
        Public Event Frmプリント範囲_Out(ByVal e As Integer)
        Public Event Frmプリント範囲_TxtIn(ByVal e As Integer)
        Public Event Frmプリント範囲_Lost(ByVal e As Integer)
        Public Event Frmプリント範囲_Got(ByVal e As Integer)
        Public Event Frmプリント範囲_Txtchg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn2Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn3Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk2chg(ByVal e As Integer)

        Public mcnnMate As Npgsql.NpgsqlConnection
        Public gobjCommDB As clsCommDB.clsCommDB
        Public mstr画面定義_File As String = ""
        Public gudt項目Data() As udt項目Data
        Public gudtチェックボックス項目Data() As udtBox項目Data
        Public gudtラジオボックス項目Data() As udtBox項目Data
        Public gudtCommandData() As udtCommandData
        Public mblnChk_Cancel As Boolean
        Public mblnERR_On As Boolean
        Public glngIni担当者 As Long
        Public Fkey(24) As Boolean

        Public CntHP As New cntHaedPanel.cntHeadPanel
        Public CntFP As New cntFkeyPanel.cntFkeyPanel

        Public gFrm店舗選択 As New Frm店舗選択
        Public gFrm部門選択 As New Frm部門選択
        Public gFrm仕入選択 As New Frm仕入選択
        Public gFrmメーカー選択 As New Frmメーカー選択
        Public gFrm季節選択 As New Frm季節選択

        Public chk1_1, chk1_2 As New CheckBox
        Public rbn1_1, rbn1_2, rbn1_3, rbn1_4 As New RadioButton
        Public rbn2_1, rbn2_2, rbn2_3, rbn2_4, rbn2_5, rbn2_6 As New RadioButton

        Public lbl店舗, lbl年月, lbl日付, lbl大分類, lbl分類, lbl部門, lbl仕入先, lblメーカー, lbl商品, lbl得意先, lbl担当者, lblクラス, lbl委託, lblレポート, lblレジ, lbl品番, lblカラー, lblサイズ, lbl季節, lbl年月日, lbl年月日２, lbl年月日３, lbl年月日４ As New Label
        Public lbl店舗NmFrom, lbl店舗NmTo, lbl分類NmFrom, lbl分類NmTo, lbl部門NmFrom, lbl部門NmTo, lbl仕入先NmFrom, lbl仕入先NmTo As New Label
        Public txt店舗From, txt店舗To, txt年月From, txt年月To, txt日付From, txt日付To, txt大分類From, txt大分類To, txt分類From, txt分類To, txt部門From, txt部門To, txt仕入先From, txt仕入先To, txtメーカーFrom, txtメーカーTo, txt商品From, txt商品To, txt得意先From, txt得意先To, txt担当者From, txt担当者To, txtクラスFrom, txtクラスTo, txt委託From, txt委託To, txtレポートFrom, txtレポートTo, txtレジFrom, txtレジTo, txt品番From, txt品番to, txtカラーFrom, txtカラーTo, txtサイズFrom, txtサイズTo, txt季節From, txt季節To, txt年月日From, txt年月日To, txt年月日２From, txt年月日２To, txt年月日３From, txt年月日３To, txt年月日４From, txt年月日４To As New NnsTextBox.NnsTextBox

        Private Const C_MAX As Integer = 23
        ' Per item index: caption, From/To boxes, name labels (店舗, 分類, 部門, 仕入先 only), "～",
        ' the 自由選択 button (店舗, 部門, 仕入先, メーカー, 季節 only).
        Private mlbl項目(C_MAX) As Label
        Private mtxtBox(C_MAX, 1) As NnsTextBox.NnsTextBox
        Private mlblNm(C_MAX, 1) As Label
        Private mlbl範囲(C_MAX) As Label
        Private mbtn自由(C_MAX) As Button
        ' Error state per box (0 From, 1 To), of the From > To pair, and the item's last message.
        Private mblnErr(C_MAX, 2) As Boolean
        Private mstrErr(C_MAX) As String
        ' Check groups 1, 2 and radio groups 1, 2, 3, eight boxes each.
        Private mgbxBox(4) As GroupBox
        Private mctlBox(4, 8) As ButtonBase
        Private mblnSetting As Boolean
        Private mintFocus As Integer

        Public Sub New()
            Me.Text = ""
            Me.ClientSize = New Size(1008, 726)
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.KeyPreview = True
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Me.MaximizeBox = False

            CntHP.Name = "CntHP" : CntHP.Dock = DockStyle.Top : CntHP.Height = 88 : CntHP.TabStop = False
            CntFP.Name = "CntFP" : CntFP.Dock = DockStyle.Bottom : CntFP.Height = 100 : CntFP.TabStop = False
            Me.Controls.Add(CntHP)
            Me.Controls.Add(CntFP)
            AddHandler CntFP.cntFkey_Down, AddressOf subKey_Down

            mlbl項目 = {Nothing, lbl店舗, lbl年月, lbl日付, lbl大分類, lbl分類, lbl部門, lbl仕入先, lblメーカー, lbl商品, lbl得意先, lbl担当者, lblクラス, lbl委託, lblレポート, lblレジ, lbl品番, lblカラー, lblサイズ, lbl季節, lbl年月日, lbl年月日２, lbl年月日３, lbl年月日４}
            Dim txtFrom() As NnsTextBox.NnsTextBox = {Nothing, txt店舗From, txt年月From, txt日付From, txt大分類From, txt分類From, txt部門From, txt仕入先From, txtメーカーFrom, txt商品From, txt得意先From, txt担当者From, txtクラスFrom, txt委託From, txtレポートFrom, txtレジFrom, txt品番From, txtカラーFrom, txtサイズFrom, txt季節From, txt年月日From, txt年月日２From, txt年月日３From, txt年月日４From}
            Dim txtTo() As NnsTextBox.NnsTextBox = {Nothing, txt店舗To, txt年月To, txt日付To, txt大分類To, txt分類To, txt部門To, txt仕入先To, txtメーカーTo, txt商品To, txt得意先To, txt担当者To, txtクラスTo, txt委託To, txtレポートTo, txtレジTo, txt品番to, txtカラーTo, txtサイズTo, txt季節To, txt年月日To, txt年月日２To, txt年月日３To, txt年月日４To}
            Dim strName() As String = {"", "店舗", "年月", "日付", "大分類", "分類", "部門", "仕入先", "メーカー", "商品", "得意先", "担当者", "クラス", "委託", "レポート", "レジ", "品番", "カラー", "サイズ", "季節", "年月日", "年月日２", "年月日３", "年月日４"}
            mlblNm(1, 0) = lbl店舗NmFrom : mlblNm(1, 1) = lbl店舗NmTo
            mlblNm(5, 0) = lbl分類NmFrom : mlblNm(5, 1) = lbl分類NmTo
            mlblNm(6, 0) = lbl部門NmFrom : mlblNm(6, 1) = lbl部門NmTo
            mlblNm(7, 0) = lbl仕入先NmFrom : mlblNm(7, 1) = lbl仕入先NmTo

            For intI As Integer = 1 To C_MAX
                mlbl項目(intI).Name = "lbl" & strName(intI)
                mlbl項目(intI).AutoSize = False
                mlbl項目(intI).Visible = False
                Me.Controls.Add(mlbl項目(intI))
                mlbl範囲(intI) = New Label With {.Name = "lbl" & strName(intI) & "Kara", .Text = "～", .Width = 20, .Visible = False}
                Me.Controls.Add(mlbl範囲(intI))
                For intS As Integer = 0 To 1
                    mtxtBox(intI, intS) = If(intS = 0, txtFrom(intI), txtTo(intI))
                    With mtxtBox(intI, intS)
                        .Name = "txt" & strName(intI) & If(intS = 0, "From", If(intI = 16, "to", "To"))
                        .Tag = intI
                        .Visible = False
                    End With
                    AddHandler mtxtBox(intI, intS).Enter, AddressOf subTxt_Enter
                    AddHandler mtxtBox(intI, intS).Leave, AddressOf subTxt_Leave
                    AddHandler mtxtBox(intI, intS).TextChanged, AddressOf subTxt_Changed
                    AddHandler mtxtBox(intI, intS).KeyPress, AddressOf subTxt_KeyPress
                    Me.Controls.Add(mtxtBox(intI, intS))
                    If mlblNm(intI, intS) IsNot Nothing Then
                        mlblNm(intI, intS).Name = "lbl" & strName(intI) & If(intS = 0, "NmFrom", "NmTo")
                        mlblNm(intI, intS).AutoSize = False
                        mlblNm(intI, intS).Visible = False
                        Me.Controls.Add(mlblNm(intI, intS))
                    End If
                Next
            Next
            For Each intI As Integer In New Integer() {1, 6, 7, 8, 19}
                mbtn自由(intI) = New Button With {.Name = "btn" & strName(intI) & "自由選択", .Tag = intI, .Visible = False}
                AddHandler mbtn自由(intI).Click, AddressOf btn自由_Click
                Me.Controls.Add(mbtn自由(intI))
            Next

            ' The declared check and radio boxes are the first boxes of their groups.
            Dim ctlDecl()() As ButtonBase = {New ButtonBase() {chk1_1, chk1_2}, New ButtonBase() {},
                New ButtonBase() {rbn1_1, rbn1_2, rbn1_3, rbn1_4}, New ButtonBase() {rbn2_1, rbn2_2, rbn2_3, rbn2_4, rbn2_5, rbn2_6}, New ButtonBase() {}}
            For intG As Integer = 0 To 4
                mgbxBox(intG) = New GroupBox With {.Name = If(intG < 2, "gbxChk" & (intG + 1), "gbxRbn" & (intG - 1)), .Tag = intG, .Visible = False}
                For intK As Integer = 1 To 8
                    If intK <= ctlDecl(intG).Length Then
                        mctlBox(intG, intK) = ctlDecl(intG)(intK - 1)
                    ElseIf intG < 2 Then
                        mctlBox(intG, intK) = New CheckBox
                    Else
                        mctlBox(intG, intK) = New RadioButton
                    End If
                    With mctlBox(intG, intK)
                        .Name = If(intG < 2, "chk" & (intG + 1), "rbn" & (intG - 1)) & "_" & intK
                        .Tag = intK
                        .Visible = False
                        .AutoSize = True
                    End With
                    If intG < 2 Then
                        AddHandler CType(mctlBox(intG, intK), CheckBox).CheckedChanged, AddressOf subBox_Changed
                    Else
                        AddHandler CType(mctlBox(intG, intK), RadioButton).CheckedChanged, AddressOf subBox_Changed
                    End If
                    mgbxBox(intG).Controls.Add(mctlBox(intG, intK))
                Next
                Me.Controls.Add(mgbxBox(intG))
            Next
        End Sub

#Region "画面設定"

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            sub画面_Set()
            MyBase.OnLoad(e)
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            If gobjCommDB IsNot Nothing Then glngIni担当者 = CLng(Val(gobjCommDB.Xml初期設定.Xml担当者))
            If String.IsNullOrEmpty(CntHP.mcntHP_NAME(9)) Then
                CntHP.mcntHP_NAME(9) = fnc今日().ToString("yyyy/MM/dd")
                CntHP.mcntHP_Disp()
            End If
            MyBase.OnShown(e)
            RaiseEvent Frmプリント範囲_ShownGo()
            RaiseEvent Frmプリント範囲_Disp_New_Go()
            If Me.ActiveControl Is Nothing OrElse Not Me.ActiveControl.Visible Then Me.SelectNextControl(Nothing, True, True, True, True)
        End Sub

        ''' <summary>Lays the items and groups out from the definition and sets the initial values.</summary>
        Private Sub sub画面_Set()
            Me.SuspendLayout()
            For intI As Integer = 1 To C_MAX
                sub項目_Set(intI)
            Next
            For intG As Integer = 0 To 4
                sub枠_Set(intG)
            Next
            Me.ResumeLayout()
            sub初期値_Set()
        End Sub

        Private Function fnc項目(ByVal intI As Integer) As udt項目Data
            If gudt項目Data Is Nothing OrElse intI > gudt項目Data.GetUpperBound(0) Then Return New udt項目Data
            Return gudt項目Data(intI)
        End Function

        ''' <summary>True for an item with code boxes (flag 1).</summary>
        Private Function fnc入力項目(ByVal intI As Integer) As Boolean
            Return fnc項目(intI).mintFlag = 1
        End Function

        ''' <summary>True for an item shown as 自由選択 (flag 10 or 11 on an item with a selection form).</summary>
        Private Function fnc自由項目(ByVal intI As Integer) As Boolean
            Dim intFlag As Integer = fnc項目(intI).mintFlag
            Return mbtn自由(intI) IsNot Nothing AndAlso (intFlag = 10 OrElse intFlag = 11)
        End Function

        Private Function fnc日付項目(ByVal intI As Integer) As Boolean
            Return intI = 3 OrElse (intI >= 20 AndAlso intI <= 23)
        End Function

        Private Sub sub項目_Set(ByVal intI As Integer)
            Dim udt As udt項目Data = fnc項目(intI)
            Dim blnOn As Boolean = fnc入力項目(intI)
            Dim blnFree As Boolean = fnc自由項目(intI)
            Dim blnTo As Boolean = blnOn AndAlso udt.mintToTxtFlag = 1
            Dim intX As Integer

            With mlbl項目(intI)
                .Text = If(udt.mstrName, "").Trim
                .SetBounds(udt.mintPosX, udt.mintPosY + 3, 130, 20)
                .Visible = blnOn OrElse blnFree
            End With
            intX = udt.mintPosX + 130
            For intS As Integer = 0 To 1
                With mtxtBox(intI, intS)
                    .NnsMaxByte = If(udt.mintNnsMaxByte > 0, udt.mintNnsMaxByte, 32767)
                    If intI = 16 Then
                        .NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.ALL
                    Else
                        .NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER
                        .NnsOnlyChar = If(fnc日付項目(intI), "/", "")
                    End If
                    .SetBounds(intX, udt.mintPosY, Math.Max(udt.mintNnsMaxByte, If(fnc日付項目(intI), 10, 2)) * 8 + 14, 22)
                    .TabIndex = udt.mintIndex * 10 + intS
                    .TabStop = udt.mintTabStop <> 0
                    .Visible = If(intS = 0, blnOn, blnTo)
                    intX = .Right + 4
                End With
                If mlblNm(intI, intS) IsNot Nothing Then
                    mlblNm(intI, intS).SetBounds(intX, udt.mintPosY + 3, 150, 20)
                    mlblNm(intI, intS).Visible = If(intS = 0, blnOn, blnTo)
                    intX += 154
                End If
                If intS = 0 Then
                    mlbl範囲(intI).SetBounds(intX, udt.mintPosY + 3, 20, 20)
                    mlbl範囲(intI).Visible = blnTo
                    intX += 24
                End If
            Next
            If mbtn自由(intI) IsNot Nothing Then
                mbtn自由(intI).SetBounds(udt.mintPosX + 130, udt.mintPosY - 2, 200, 26)
                mbtn自由(intI).TabIndex = udt.mintIndex * 10
                mbtn自由(intI).Visible = blnFree
                sub自由_Disp(intI)
            End If
        End Sub

        ''' <summary>Check groups 1, 2 (intG 0, 1) and radio groups 1 to 3 (intG 2 to 4).</summary>
        Private Sub sub枠_Set(ByVal intG As Integer)
            Dim arrData() As udtBox項目Data = If(intG < 2, gudtチェックボックス項目Data, gudtラジオボックス項目Data)
            Dim intNo As Integer = If(intG < 2, intG + 1, intG - 1)
            Dim udt As New udtBox項目Data
            Dim blnFirst As Boolean = True

            If arrData IsNot Nothing AndAlso intNo <= arrData.GetUpperBound(0) Then udt = arrData(intNo)
            mblnSetting = True
            With mgbxBox(intG)
                .Visible = udt.mintFlag = 1
                .Text = If(udt.mstrGbxNm, "").Trim
                .SetBounds(udt.mintLocationX, udt.mintLocationY, udt.mintSizeWidth, udt.mintSizeHeight)
                .TabIndex = 1000 + intG
            End With
            For intK As Integer = 1 To 8
                Dim typ As Type = GetType(udtBox項目Data)
                Dim blnOn As Boolean = CBool(typ.GetField("mblnchkNm" & intK & "Flag").GetValue(udt))
                With mctlBox(intG, intK)
                    .Text = If(CStr(typ.GetField("mstrchkNm" & intK).GetValue(udt)), "").Trim
                    .Location = New Point(CInt(typ.GetField("mintchkNm" & intK & "_X").GetValue(udt)), CInt(typ.GetField("mintchkNm" & intK & "_Y").GetValue(udt)))
                    .Visible = udt.mintFlag = 1 AndAlso blnOn
                    .TabIndex = intK
                End With
                ' The first shown radio of a shown group starts ticked.
                If intG >= 2 Then
                    CType(mctlBox(intG, intK), RadioButton).Checked = (udt.mintFlag = 1 AndAlso blnOn AndAlso blnFirst)
                    If udt.mintFlag = 1 AndAlso blnOn Then blnFirst = False
                End If
            Next
            mblnSetting = False
        End Sub

        ''' <summary>Puts every box back to its initial value and checks them all.</summary>
        Private Sub sub初期値_Set()
            Dim int処理店舗 As Integer = 99999
            If gobjCommDB IsNot Nothing Then int処理店舗 = CInt(Val(gobjCommDB.Xml初期設定.Xml処理店舗))

            mblnSetting = True
            For intI As Integer = 1 To C_MAX
                Dim udt As udt項目Data = fnc項目(intI)
                If fnc日付項目(intI) Then
                    mtxtBox(intI, 0).Text = fnc今日().ToString("yyyy/MM/dd")
                    mtxtBox(intI, 1).Text = mtxtBox(intI, 0).Text
                ElseIf intI = 16 Then
                    mtxtBox(intI, 0).Text = If(udt.mstrInitFrom, "").Trim
                    mtxtBox(intI, 1).Text = If(udt.mstrInitTo, "").Trim
                Else
                    mtxtBox(intI, 0).Text = CStr(udt.mlngInitFrom)
                    mtxtBox(intI, 1).Text = CStr(udt.mlngInitTo)
                End If
            Next
            ' A fixed store (処理店舗 other than 99999) is shown and cannot be changed.
            txt店舗From.Enabled = (int処理店舗 = 99999)
            txt店舗To.Enabled = (int処理店舗 = 99999)
            If int処理店舗 <> 99999 Then
                txt店舗From.Text = CStr(int処理店舗)
                txt店舗To.Text = CStr(int処理店舗)
            End If
            mblnSetting = False

            For intI As Integer = 1 To C_MAX
                sub項目_Check(intI, False)
            Next
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)
        End Sub

        ''' <summary>Today from the database clock (mintSYSDATE, yyyymmdd) when known, else the PC clock.</summary>
        Private Function fnc今日() As Date
            Dim dtm As Date
            If gobjCommDB IsNot Nothing AndAlso Date.TryParseExact(CStr(gobjCommDB.mintSYSDATE), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtm) Then Return dtm
            Return Date.Today
        End Function

        ''' <summary>Copies Fkey into the key panel and redraws the keys.</summary>
        Public Sub subFkey_Function()
            For intI As Integer = 1 To 24
                CntFP.mcntFPintF_FUNC(intI) = Fkey(intI)
            Next
            CntFP.cntsubFP_Disp(1)
        End Sub

#End Region

#Region "入力チェック"

        ''' <summary>
        ''' Checks one item as leaving its box does: range, date, known code (names of 店舗, 分類, 部門,
        ''' 仕入先 into lbl…NmFrom/NmTo), From &lt;= To; dates are rewritten as yyyy/MM/dd. Sets mblnERR_On.
        ''' </summary>
        Public Sub subTxt_Check(ByVal intIndex As Integer)
            sub項目_Check(intIndex, True)
            subMsg_Disp(intIndex)
        End Sub

        ''' <summary>Checks every item (what each key does first); True when no entry is in error.</summary>
        Public Function fnc入力チェック() As Boolean
            For intI As Integer = 1 To C_MAX
                sub項目_Check(intI, True)
            Next
            subMsg_Disp(mintFocus)
            Return Not mblnERR_On
        End Function

        Private Sub sub項目_Check(ByVal intI As Integer, ByVal blnCommit As Boolean)
            Dim objVal(1) As Object

            mstrErr(intI) = ""
            For intS As Integer = 0 To 2
                mblnErr(intI, intS) = False
            Next
            If fnc入力項目(intI) Then
                For intS As Integer = 0 To 1
                    If intS = 1 AndAlso fnc項目(intI).mintToTxtFlag <> 1 Then
                        If mlblNm(intI, 1) IsNot Nothing Then mlblNm(intI, 1).Text = ""
                        Continue For
                    End If
                    objVal(intS) = fncBox_Check(intI, intS, blnCommit)
                    mblnErr(intI, intS) = objVal(intS) Is Nothing
                Next
                If objVal(0) IsNot Nothing AndAlso objVal(1) IsNot Nothing Then
                    If If(TypeOf objVal(0) Is String, String.CompareOrdinal(objVal(0), objVal(1)), CType(objVal(0), IComparable).CompareTo(objVal(1))) > 0 Then
                        mblnErr(intI, 2) = True
                        mstrErr(intI) = fnc項目名(intI) & "：開始が終了より大きくなっています。"
                    End If
                End If
            End If

            mblnERR_On = False
            For intJ As Integer = 1 To C_MAX
                If mblnErr(intJ, 0) OrElse mblnErr(intJ, 1) OrElse mblnErr(intJ, 2) Then mblnERR_On = True
            Next
        End Sub

        ''' <summary>The box's value (Long, Date or String) when it is right, Nothing when in error.</summary>
        Private Function fncBox_Check(ByVal intI As Integer, ByVal intS As Integer, ByVal blnCommit As Boolean) As Object
            Dim udt As udt項目Data = fnc項目(intI)
            Dim txt As NnsTextBox.NnsTextBox = mtxtBox(intI, intS)
            Dim strText As String = txt.Text.Trim
            Dim lngCd As Long
            Dim strName As String = ""

            If intI = 16 Then Return strText

            If fnc日付項目(intI) Then
                Dim dtm As Date
                If Not Date.TryParseExact(strText, New String() {"yyyyMMdd", "yyyy/MM/dd", "yyyy/M/d"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtm) Then
                    mstrErr(intI) = fnc項目名(intI) & "：日付が正しくありません。"
                    Return Nothing
                End If
                If blnCommit AndAlso txt.Text <> dtm.ToString("yyyy/MM/dd") Then
                    mblnSetting = True
                    txt.Text = dtm.ToString("yyyy/MM/dd")
                    mblnSetting = False
                End If
                Return dtm
            End If

            If mlblNm(intI, intS) IsNot Nothing Then mlblNm(intI, intS).Text = ""
            If Not Long.TryParse(strText, lngCd) Then
                mstrErr(intI) = fnc項目名(intI) & "：数字を入力してください。"
                Return Nothing
            End If
            If lngCd < udt.mlngInitFrom OrElse lngCd > udt.mlngInitTo Then
                mstrErr(intI) = fnc項目名(intI) & "：" & udt.mlngInitFrom & "～" & udt.mlngInitTo & "の範囲で入力してください。"
                Return Nothing
            End If
            ' 0 and the upper bound stand for "all" and need no name.
            If mlblNm(intI, intS) IsNot Nothing AndAlso lngCd <> 0 AndAlso lngCd <> udt.mlngInitTo Then
                If Not fnc名称_Get(intI, lngCd, strName) Then
                    mstrErr(intI) = fnc項目名(intI) & "：" & lngCd & " は登録されていません。"
                    Return Nothing
                End If
                mlblNm(intI, intS).Text = strName
            End If
            Return lngCd
        End Function

        ''' <summary>Looks the code up in the master of 店舗 (1), 分類 (5), 部門 (6) or 仕入先 (7).</summary>
        Private Function fnc名称_Get(ByVal intI As Integer, ByVal lngCd As Long, ByRef strName As String) As Boolean
            Try
                Select Case intI
                    Case 1
                        Dim obj As New clsMaster.clsTenpo With {.mcnnMate = mcnnMate, .mobjcommDB = gobjCommDB, .mintKaisya = fnc会社(), .mlngCd = lngCd}
                        If obj.fncTenpo_Check Then strName = obj.mstrTenpo_Name : Return True
                    Case 5
                        Dim obj As New clsMaster.clsBunri With {.mcnnMate = mcnnMate, .mobjcommDB = gobjCommDB, .mintKaisya = fnc会社(), .mlngCd = lngCd}
                        If obj.fncBunri_Check Then strName = obj.mstrBunri_Name : Return True
                    Case 6
                        Dim obj As New clsMaster.clsBumon With {.mcnnMate = mcnnMate, .mobjcommDB = gobjCommDB, .mintKaisya = fnc会社(), .mlngCd = lngCd}
                        If obj.fncBumon_Check Then strName = obj.mstrBumon_Name : Return True
                    Case 7
                        Dim obj As New clsMaster.clsSiire With {.mcnnMate = mcnnMate, .mobjcommDB = gobjCommDB, .mintKaisya = fnc会社(), .mlngCd = lngCd}
                        If obj.fncSiire_Check Then strName = obj.mstrSiire_Name : Return True
                End Select
            Catch ex As Exception
            End Try
            Return False
        End Function

        Private Function fnc会社() As Integer
            If gobjCommDB Is Nothing Then Return 0
            Return CInt(Val(gobjCommDB.Xml初期設定.Xml会社))
        End Function

        Private Function fnc項目名(ByVal intI As Integer) As String
            Return Replace(Replace(Replace(If(fnc項目(intI).mstrName, ""), "*", ""), ":", ""), "：", "").Trim
        End Function

        ''' <summary>Message line: the error while one exists (this item's first), else the guide (Memo1) of the item in focus.</summary>
        Private Sub subMsg_Disp(ByVal intI As Integer)
            Dim strMsg As String = ""
            If mblnERR_On Then
                If intI >= 1 AndAlso mstrErr(intI) <> "" Then
                    strMsg = mstrErr(intI)
                Else
                    For intJ As Integer = 1 To C_MAX
                        If mstrErr(intJ) <> "" AndAlso (mblnErr(intJ, 0) OrElse mblnErr(intJ, 1) OrElse mblnErr(intJ, 2)) Then strMsg = mstrErr(intJ) : Exit For
                    Next
                End If
            ElseIf intI >= 1 AndAlso intI = mintFocus Then
                strMsg = If(fnc項目(intI).mstrMemo1, "").Trim
            End If
            CntFP.mcntFPstrMsg = strMsg
            CntFP.cntsubFP_Disp(5)
        End Sub

        Private Sub subTxt_Enter(ByVal sender As Object, ByVal e As EventArgs)
            mintFocus = CInt(CType(sender, Control).Tag)
            subMsg_Disp(mintFocus)
            RaiseEvent Frmプリント範囲_Got(mintFocus)
        End Sub

        Private Sub subTxt_Leave(ByVal sender As Object, ByVal e As EventArgs)
            Dim intI As Integer = CInt(CType(sender, Control).Tag)
            mintFocus = 0
            subTxt_Check(intI)
            RaiseEvent Frmプリント範囲_Lost(intI)
        End Sub

        Private Sub subTxt_Changed(ByVal sender As Object, ByVal e As EventArgs)
            If mblnSetting Then Exit Sub
            Dim intI As Integer = CInt(CType(sender, Control).Tag)
            sub項目_Check(intI, False)
            RaiseEvent Frmプリント範囲_Txtchg(intI)
        End Sub

        Private Sub subTxt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            RaiseEvent Frmプリント範囲_TxtIn(CInt(CType(sender, Control).Tag))
        End Sub

        Private Sub subBox_Changed(ByVal sender As Object, ByVal e As EventArgs)
            If mblnSetting Then Exit Sub
            Dim ctl As ButtonBase = CType(sender, ButtonBase)
            Dim intK As Integer = CInt(ctl.Tag)
            Select Case CInt(ctl.Parent.Tag)
                Case 0
                    RaiseEvent Frmプリント範囲_Chk1Chg(intK)
                Case 1
                    RaiseEvent Frmプリント範囲_Chk2chg(intK)
                Case Else
                    If Not CType(ctl, RadioButton).Checked Then Exit Sub
                    Select Case CInt(ctl.Parent.Tag)
                        Case 2 : RaiseEvent Frmプリント範囲_Rbn1Chg(intK)
                        Case 3 : RaiseEvent Frmプリント範囲_Rbn2Chg(intK)
                        Case 4 : RaiseEvent Frmプリント範囲_Rbn3Chg(intK)
                    End Select
            End Select
        End Sub

#End Region

#Region "キー"

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F12 AndAlso Not e.Control AndAlso Not e.Alt Then
                e.Handled = True
                e.SuppressKeyPress = True
                subKey_Down(e.KeyCode - Keys.F1 + 1 + If(e.Shift, 12, 0))
                Exit Sub
            End If
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>
        ''' What pressing key intKey does (1..12 F1..F12, 13..24 Shift+F1..Shift+F12), for a key that is
        ''' on: checks every entry, then raises Frmプリント範囲_Out(intKey). Key 3 (中止) puts the entries
        ''' back first; key 13 then asks for the staff number.
        ''' </summary>
        Public Sub subKey_Down(ByVal intKey As Integer)
            If intKey < 1 OrElse intKey > 24 OrElse Not CntFP.mcntFPintF_FUNC(intKey) Then Exit Sub
            If intKey = 3 Then
                sub初期値_Set()
                mblnChk_Cancel = True
                RaiseEvent Frmプリント範囲_Out(3)
                RaiseEvent Frmプリント範囲_Disp_New_Go()
                Exit Sub
            End If
            fnc入力チェック()
            RaiseEvent Frmプリント範囲_Out(intKey)
            If intKey = 13 Then sub担当者変更()
        End Sub

        ''' <summary>Shift+F1: asks for a staff number known to the staff master; header slot 8 and glngIni担当者.</summary>
        Private Sub sub担当者変更()
            Using frm As New Frm担当者入力
                frm.mcnnMate = mcnnMate
                frm.mobjCommDB = gobjCommDB
                frm.mintKaisya = fnc会社()
                frm.txt担当者.Text = Format(glngIni担当者, "00000")
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    glngIni担当者 = frm.mlng担当者
                    CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
                    CntHP.mcntHP_Disp()
                End If
            End Using
        End Sub

#End Region

#Region "自由選択"

        Private Function fnc選択Form(ByVal intI As Integer) As Frm選択
            Select Case intI
                Case 1 : Return gFrm店舗選択
                Case 6 : Return gFrm部門選択
                Case 7 : Return gFrm仕入選択
                Case 8 : Return gFrmメーカー選択
                Case 19 : Return gFrm季節選択
            End Select
            Return Nothing
        End Function

        ''' <summary>Opens the store selection (only when 店舗 is a 自由選択 item, flag 10 or 11).</summary>
        Public Sub Sub店舗自由選択()
            sub自由選択(1)
        End Sub

        ''' <summary>Opens the selection form of item intIndex (1, 6, 7, 8, 19) when it is a 自由選択 item.</summary>
        Public Sub sub自由選択(ByVal intIndex As Integer)
            Dim frm As Frm選択 = fnc選択Form(intIndex)
            If frm Is Nothing OrElse Not fnc自由項目(intIndex) Then Exit Sub
            frm.mcnnMate = mcnnMate
            frm.mintKaisya = fnc会社()
            frm.subSelect_Show(Me)
            sub自由_Disp(intIndex)
        End Sub

        Private Sub sub自由_Disp(ByVal intI As Integer)
            Dim frm As Frm選択 = fnc選択Form(intI)
            mbtn自由(intI).Text = "自由選択　" & frm.fncSEL_Count() & "件"
        End Sub

        Private Sub btn自由_Click(ByVal sender As Object, ByVal e As EventArgs)
            sub自由選択(CInt(CType(sender, Control).Tag))
        End Sub

#End Region

    End Class

    Public Structure udtSEL
        Public blnSEL As Boolean
        Public blnTSEL As Boolean
        Public blnBSEL As Boolean
        Public intCd As Integer
        Public strName As String
    End Structure

End Namespace
