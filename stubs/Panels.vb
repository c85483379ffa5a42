' Stand-ins for the suite's shared screen parts: the header panel (cntHaedPanel.cntHeadPanel),
' the function-key panel (cntFkeyPanel.cntFkeyPanel), the text box (NnsTextBox.NnsTextBox) and
' the common helper classes of cls共通 (this program calls none of their members).

Namespace cntHaedPanel

    ''' <summary>Header: 0 title, 1 system name, 2 version, 3/4 store, 5/6 terminal, 7/8 staff, 9 date, 11 printer.</summary>
    Public Class cntHeadPanel
        Inherits UserControl

        Public mcntHP_NAME(11) As String
        Private mlblName(11) As Label

        Public Sub New()
            Me.BackColor = Color.FromArgb(0, 64, 128)
            Dim intX() As Integer = {300, 8, 8, 700, 770, 700, 770, 700, 770, 860, 860, 8}
            Dim intY() As Integer = {28, 8, 30, 8, 8, 30, 30, 52, 52, 8, 30, 52}
            Dim intW() As Integer = {400, 280, 280, 70, 80, 70, 80, 70, 80, 140, 140, 280}
            For intI As Integer = 0 To 11
                mlblName(intI) = New Label With {.Name = "lblHP" & intI, .Left = intX(intI), .Top = intY(intI), .Width = intW(intI), .Height = 20, .ForeColor = Color.White, .BackColor = Color.Transparent}
                Me.Controls.Add(mlblName(intI))
            Next
            mlblName(0).Font = New Font(Me.Font.FontFamily, 16, FontStyle.Bold)
            mlblName(0).Height = 32
            mlblName(0).TextAlign = ContentAlignment.MiddleCenter
        End Sub

        Public Sub mcntHP_Init()
            For intI As Integer = 0 To 11
                mcntHP_NAME(intI) = ""
            Next
            mcntHP_Disp()
        End Sub

        Public Sub mcntHP_Disp()
            For intI As Integer = 0 To 11
                mlblName(intI).Text = mcntHP_NAME(intI)
            Next
        End Sub
    End Class

End Namespace

Namespace cntFkeyPanel

    ''' <summary>Keys 1 to 12 are F1 to F12, 13 to 24 Shift+F1 to Shift+F12; a message line and a progress bar.</summary>
    Public Class cntFkeyPanel
        Inherits UserControl

        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String = ""
        ''' <summary>0 the maximum, 1 the value.</summary>
        Public mcntFPintPbar(1) As Integer

        Public Event cntFkey_Down(ByVal e As Integer)

        Private mbtnKey(24) As Button
        Private mlblMsg As Label
        Private mpbrBar As ProgressBar

        Public Sub New()
            For intI As Integer = 1 To 24
                Dim intCol As Integer = (intI - 1) Mod 12
                ' Twelve keys in three groups of four fit a 1008-pixel panel.
                mbtnKey(intI) = New Button With {.Name = "btnF" & intI, .Tag = intI, .Width = 76, .Height = 30,
                    .Left = 4 + intCol * 80 + (intCol \ 4) * 8, .Top = If(intI <= 12, 64, 32), .TabStop = False}
                AddHandler mbtnKey(intI).Click, AddressOf btnKey_Click
                Me.Controls.Add(mbtnKey(intI))
            Next
            mlblMsg = New Label With {.Name = "lblMsg", .Left = 4, .Top = 6, .Width = 700, .Height = 20, .ForeColor = Color.Red}
            mpbrBar = New ProgressBar With {.Name = "pbrBar", .Left = 720, .Top = 6, .Width = 280, .Height = 18}
            Me.Controls.Add(mlblMsg)
            Me.Controls.Add(mpbrBar)
            mcntFP_Init()
        End Sub

        Public Sub mcntFP_Init()
            For intI As Integer = 0 To 24
                mcntFPintF_FUNC(intI) = False
                mcntFPstrL_NAME(intI) = ""
                mcntFPstrB_NAME(intI) = ""
                mcntFPcolBColor(intI) = Color.LightGray
                mcntFPcolFColor(intI) = Color.Black
            Next
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
            mlblMsg.Text = ""
            mpbrBar.Value = 0
        End Sub

        ''' <summary>1 draws the keys, 5 shows the message, 6 shows the progress.</summary>
        Public Sub cntsubFP_Disp(ByVal intType As Integer)
            Select Case intType
                Case 1
                    For intI As Integer = 1 To 24
                        With mbtnKey(intI)
                            ' One line: two lines do not fit the 30-pixel key.
                            .Text = If(mcntFPstrB_NAME(intI) = "", "", mcntFPstrL_NAME(intI).Trim & " " & mcntFPstrB_NAME(intI))
                            .Enabled = mcntFPintF_FUNC(intI)
                            .Visible = mcntFPstrB_NAME(intI) <> ""
                            .BackColor = mcntFPcolBColor(intI)
                            .ForeColor = mcntFPcolFColor(intI)
                        End With
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                Case 6
                    mpbrBar.Maximum = Math.Max(mcntFPintPbar(0), 0)
                    mpbrBar.Value = Math.Min(Math.Max(mcntFPintPbar(1), 0), mpbrBar.Maximum)
            End Select
            Me.Refresh()
        End Sub

        ''' <summary>Raises cntFkey_Down for a key that is on.</summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If intKey >= 1 AndAlso intKey <= 24 AndAlso mcntFPintF_FUNC(intKey) Then
                RaiseEvent cntFkey_Down(intKey)
            End If
        End Sub

        Private Sub btnKey_Click(ByVal sender As Object, ByVal e As EventArgs)
            cntFkey_Down_Chk(CInt(CType(sender, Button).Tag))
        End Sub
    End Class

End Namespace

Namespace NnsTextBox

    ''' <summary>A TextBox with the suite's entry settings: numbers only in NUMBER mode, a byte limit, Enter to the next box.</summary>
    Public Class NnsTextBox
        Inherits TextBox

        Public Enum CHAR_MODE
            ALL = 0
            NUMBER = 1
        End Enum

        Public Enum USE_MODE
            FULL = 0
            HALF = 1
        End Enum

        Public Property NnsCharMode As CHAR_MODE = CHAR_MODE.ALL
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String = ""
        Public Property NnsMaxByte As Integer = 32767
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE = USE_MODE.FULL
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean = True
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean = True
        Public Property Nnsﾏｲﾅｽ As Boolean

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If e.KeyChar = ChrW(13) Then
                If NnsNextFocus AndAlso Me.Parent IsNot Nothing Then Me.Parent.SelectNextControl(Me, True, True, True, True)
                e.Handled = True
            ElseIf Not Char.IsControl(e.KeyChar) Then
                If NnsCharMode = CHAR_MODE.NUMBER AndAlso Not (Char.IsDigit(e.KeyChar) OrElse NnsOnlyChar.Contains(e.KeyChar) OrElse (Nnsﾏｲﾅｽ AndAlso e.KeyChar = "-"c)) Then e.Handled = True
                If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(Me.Text & e.KeyChar) > NnsMaxByte AndAlso Me.SelectionLength = 0 Then e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then Me.SelectAll()
        End Sub
    End Class

End Namespace

Namespace cls共通

    ''' <summary>The suite's date helper; this program creates it and calls none of its members.</summary>
    Public Class mCls日付管理
    End Class

    ''' <summary>The suite's rounding helper; this program creates it and calls none of its members.</summary>
    Public Class mcls4Out5in
    End Class

End Namespace
