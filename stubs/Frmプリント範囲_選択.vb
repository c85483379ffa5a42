' Stand-in for the suite's criteria dialog, part 2 (Frmプリント範囲): the selection forms of the
' 自由選択 items (店舗, 部門, 仕入先, メーカー, 季節), which list the master's codes and names of the
' company with a tick each, and the staff number form of Shift+F1.
Imports Npgsql

Namespace Frmプリント範囲

    ''' <summary>
    ''' A list of one master's codes with ticks and OK/キャンセル. The list loads from the master the
    ''' first time it is shown; OK keeps the ticks (sub結果_Set copies them into the derived form's
    ''' fields), キャンセル drops the changes.
    ''' </summary>
    Public Class Frm選択
        Inherits Form

        Public mcnnMate As NpgsqlConnection
        Public mintKaisya As Integer
        Public clbList As New CheckedListBox
        Public btnOK As New Button
        Public btnCancel As New Button
        Public lblMsg As New Label

        Protected mudtList() As udtSEL = {}
        Protected mintList_Max As Integer
        Private mstrSQL As String = ""
        Private mblnLoad As Boolean

        Protected Sub New(ByVal strTitle As String, ByVal strSQL As String)
            mstrSQL = strSQL
            Me.Text = strTitle
            Me.ClientSize = New Size(360, 480)
            Me.StartPosition = FormStartPosition.CenterParent
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            clbList.Name = "clbList" : clbList.SetBounds(12, 12, 336, 384) : clbList.CheckOnClick = True
            lblMsg.Name = "lblMsg" : lblMsg.SetBounds(12, 402, 336, 20) : lblMsg.ForeColor = Color.Red
            btnOK.Name = "btnOK" : btnOK.Text = "OK" : btnOK.SetBounds(148, 436, 96, 30)
            btnCancel.Name = "btnCancel" : btnCancel.Text = "キャンセル" : btnCancel.SetBounds(252, 436, 96, 30)
            AddHandler btnOK.Click, AddressOf btnOK_Click
            btnCancel.DialogResult = DialogResult.Cancel
            Me.CancelButton = btnCancel
            Me.Controls.AddRange(New Control() {clbList, lblMsg, btnOK, btnCancel})
        End Sub

        ''' <summary>Reads the codes and names of the company (@kaisya) from the master.</summary>
        Public Function fncList_Load() As Boolean
            Dim lstSEL As New List(Of udtSEL)
            lblMsg.Text = ""
            Try
                Using cmd As New NpgsqlCommand(mstrSQL, mcnnMate)
                    cmd.Parameters.AddWithValue("kaisya", mintKaisya)
                    Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                        Do While rdr.Read()
                            lstSEL.Add(New udtSEL With {.intCd = CInt(rdr(0)), .strName = CStr(rdr(1))})
                        Loop
                    End Using
                End Using
            Catch ex As Exception
                lblMsg.Text = "一覧を読めませんでした。"
                Return False
            End Try
            mudtList = lstSEL.ToArray
            mintList_Max = mudtList.Length
            clbList.Items.Clear()
            For Each udt As udtSEL In mudtList
                clbList.Items.Add(Format(udt.intCd, "00000") & "  " & udt.strName)
            Next
            sub結果_Set()
            mblnLoad = True
            Return True
        End Function

        ''' <summary>How many codes are ticked.</summary>
        Public Function fncSEL_Count() As Integer
            Dim intC As Integer = 0
            For intI As Integer = 0 To mintList_Max - 1
                If mudtList(intI).blnSEL Then intC += 1
            Next
            Return intC
        End Function

        ''' <summary>Loads the list when first needed, shows the ticks kept so far and opens modally.</summary>
        Public Sub subSelect_Show(ByVal frmOwner As IWin32Window)
            If Not mblnLoad Then fncList_Load()
            For intI As Integer = 0 To mintList_Max - 1
                clbList.SetItemChecked(intI, mudtList(intI).blnSEL)
            Next
            Me.ShowDialog(frmOwner)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
            For intI As Integer = 0 To mintList_Max - 1
                mudtList(intI).blnSEL = clbList.GetItemChecked(intI)
            Next
            sub結果_Set()
            Me.DialogResult = DialogResult.OK
        End Sub

        ''' <summary>Copies the list and its ticks into the fields the host reads.</summary>
        Protected Overridable Sub sub結果_Set()
        End Sub

        Protected Function fnc結果(ByVal intType As Integer) As udtSEL()
            Dim udtOut(Math.Max(mintList_Max - 1, 0)) As udtSEL
            For intI As Integer = 0 To mintList_Max - 1
                udtOut(intI) = mudtList(intI)
                If intType = 1 Then udtOut(intI).blnTSEL = mudtList(intI).blnSEL
                If intType = 2 Then udtOut(intI).blnBSEL = mudtList(intI).blnSEL
            Next
            Return udtOut
        End Function
    End Class

    ''' <summary>店舗選択 (m_tenpo): ticks in mudtTENPO_SET(i).blnTSEL.</summary>
    Public Class Frm店舗選択
        Inherits Frm選択
        Public mintTenpo_Max As Integer
        Public mudtTENPO_SET() As udtSEL
        Public Sub New()
            MyBase.New("店舗選択", "SELECT tenpo, name FROM m_tenpo WHERE kaisya = @kaisya ORDER BY tenpo")
        End Sub
        Protected Overrides Sub sub結果_Set()
            mudtTENPO_SET = fnc結果(1)
            mintTenpo_Max = mintList_Max
        End Sub
    End Class

    ''' <summary>部門選択 (m_bumon): ticks in mudtBUMON_SET(i).blnBSEL.</summary>
    Public Class Frm部門選択
        Inherits Frm選択
        Public mintBumon_Max As Integer
        Public mudtBUMON_SET() As udtSEL
        Public Sub New()
            MyBase.New("部門選択", "SELECT bumon, name FROM m_bumon WHERE kaisya = @kaisya ORDER BY bumon")
        End Sub
        Protected Overrides Sub sub結果_Set()
            mudtBUMON_SET = fnc結果(2)
            mintBumon_Max = mintList_Max
        End Sub
    End Class

    ''' <summary>仕入先選択 (m_siire): ticks in mudtSiire_SET(i).blnSEL.</summary>
    Public Class Frm仕入選択
        Inherits Frm選択
        Public mintSiire_Max As Integer
        Public mudtSiire_SET() As udtSEL
        Public Sub New()
            MyBase.New("仕入先選択", "SELECT siire, name FROM m_siire WHERE kaisya = @kaisya ORDER BY siire")
        End Sub
        Protected Overrides Sub sub結果_Set()
            mudtSiire_SET = fnc結果(0)
            mintSiire_Max = mintList_Max
        End Sub
    End Class

    ''' <summary>メーカー選択 (m_maker): ticks in mudtmaker_SET(i).blnSEL.</summary>
    Public Class Frmメーカー選択
        Inherits Frm選択
        Public mintmaker_Max As Integer
        Public mudtmaker_SET() As udtSEL
        Public Sub New()
            MyBase.New("メーカー選択", "SELECT maker, name FROM m_maker WHERE kaisya = @kaisya ORDER BY maker")
        End Sub
        Protected Overrides Sub sub結果_Set()
            mudtmaker_SET = fnc結果(0)
            mintmaker_Max = mintList_Max
        End Sub
    End Class

    ''' <summary>季節選択 (m_kisetu): ticks in mudtKISETU_SET(i).blnSEL.</summary>
    Public Class Frm季節選択
        Inherits Frm選択
        Public mintKisetu_Max As Integer
        Public mudtKISETU_SET() As udtSEL
        Public Sub New()
            MyBase.New("季節選択", "SELECT kisetu, name FROM m_kisetu WHERE kaisya = @kaisya ORDER BY kisetu")
        End Sub
        Protected Overrides Sub sub結果_Set()
            mudtKISETU_SET = fnc結果(0)
            mintKisetu_Max = mintList_Max
        End Sub
    End Class

    ''' <summary>Shift+F1: asks for a staff number and accepts it only when the staff master knows it.</summary>
    Public Class Frm担当者入力
        Inherits Form

        Public mcnnMate As NpgsqlConnection
        Public mobjCommDB As clsCommDB.clsCommDB
        Public mintKaisya As Integer
        Public mlng担当者 As Long
        Public txt担当者 As New NnsTextBox.NnsTextBox
        Public btnOK As New Button
        Public btnCancel As New Button
        Public lblMsg As New Label

        Public Sub New()
            Me.Text = "担当者"
            Me.ClientSize = New Size(320, 130)
            Me.StartPosition = FormStartPosition.CenterParent
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Dim lbl As New Label With {.Text = "担当者番号を入力してください。", .AutoSize = False}
            lbl.SetBounds(12, 12, 296, 20)
            txt担当者.Name = "txt担当者" : txt担当者.SetBounds(12, 36, 80, 22)
            txt担当者.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NUMBER : txt担当者.NnsMaxByte = 5 : txt担当者.NnsNextFocus = False
            lblMsg.Name = "lblMsg" : lblMsg.SetBounds(100, 39, 208, 20) : lblMsg.ForeColor = Color.Red
            btnOK.Name = "btnOK" : btnOK.Text = "OK" : btnOK.SetBounds(108, 88, 96, 30)
            btnCancel.Name = "btnCancel" : btnCancel.Text = "キャンセル" : btnCancel.SetBounds(212, 88, 96, 30)
            btnCancel.DialogResult = DialogResult.Cancel
            AddHandler btnOK.Click, AddressOf btnOK_Click
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Me.Controls.AddRange(New Control() {lbl, txt担当者, lblMsg, btnOK, btnCancel})
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim lngCd As Long
            Dim blnOK As Boolean = False
            If Long.TryParse(txt担当者.Text.Trim, lngCd) Then
                Try
                    Dim obj As New clsMaster.clsTanto With {.mcnnMate = mcnnMate, .mobjcommDB = mobjCommDB, .mintKaisya = mintKaisya, .mlngCd = lngCd}
                    blnOK = obj.fncTanto_Check
                Catch ex As Exception
                End Try
            End If
            If Not blnOK Then
                lblMsg.Text = "登録されていない担当者です。"
                txt担当者.Focus()
                txt担当者.SelectAll()
                Exit Sub
            End If
            mlng担当者 = lngCd
            Me.DialogResult = DialogResult.OK
        End Sub
    End Class

End Namespace
