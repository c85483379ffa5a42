' Stand-in for the suite's fetch dialog (Frmモニター明細.mFrmモニター明細): reads lines of one
' table of the demo database with the WHERE slots and free lists it is handed.
'
' WHERE slots (gPara基本(n), BETWEEN lngFrom AND lngTo, or IN the free list where its flag is set):
'   1 S_DATE   3 TENPO (mblnTenpoFree)   4 DBNRI   5 BUNRI   6 BUMON (mblnBumonFree)
'   7 SIIRE (mblnSiireFree)   8 MAKER (mblnMakerFree)   9 CLASS   10 JAN   11 TANTO
'   29 KISETU (mblnKisetuFree)
' Get indices (gPara取得M(n).blnGetFlag) → column of gdtbOutTableM:
'   | n  | column  |   | n  | column  |
'   |  2 | S_DATE  |   | 14 | BUMON   |
'   |  3 | TENPO   |   | 15 | JAN     |
'   |  4 | KUBN    |   | 20 | KOSU    |
'   |  6 | SIIRE   |   | 23 | DKINN   |
'   |  7 | SEQ     |   | 26 | UKINN   |
'   |  9 | DENP    |   | 29 | DKEIN   |
'   | 10 | GYO     |   | 32 | UKEIN   |
'   | 12 | TANTO   |   | 36 | DELDATE |
'   | 13 | MAKER   |   | 51 | HDENP   |
' Tables (gintTABLE): 36 t_siire_rireki.
Imports Npgsql

Namespace Frmモニター明細

    Public Structure udtPara基本
        Public blnWhereFlag As Boolean
        Public lngFrom As Long
        Public lngTo As Long
    End Structure

    Public Structure udtPara取得M
        Public blnGetFlag As Boolean
    End Structure

    Public Class mFrmモニター明細
        Inherits Form

        Public gcnnMate As NpgsqlConnection
        Public gblnGeT明細 As Boolean
        Public gblnGet合計 As Boolean
        Public gintBaraType As Integer
        Public gblnFrmDisp As Boolean
        Public gblnSIIRE_ERR As Boolean
        Public gintTABLE As Integer
        Public gblnSort As Boolean
        Public gblnCancel As Boolean
        Public gPara基本(40) As udtPara基本
        Public gPara取得M(60) As udtPara取得M
        Public gdtbOutTableM As New DataTable

        Public mudtTENPO_SET() As Integer
        Public mintTENPO_Free_MAX As Integer
        Public mblnTenpoFree As Boolean
        Public mudtBUMON_SET() As Integer
        Public mintBUMON_Free_MAX As Integer
        Public mblnBumonFree As Boolean
        Public mudtSIIRE_SET() As Integer
        Public mintSIIRE_Free_MAX As Integer
        Public mblnSiireFree As Boolean
        Public mudtMAKER_SET() As Long
        Public mintMAKER_Free_MAX As Integer
        Public mblnMakerFree As Boolean
        Public mudtKISETU_SET() As Integer
        Public mintKISETU_Free_MAX As Integer
        Public mblnKisetuFree As Boolean

        ''' <summary>Get index → column of gdtbOutTableM (the table at the top of this file).</summary>
        Private Shared ReadOnly mdicGet As New SortedDictionary(Of Integer, String) From {
            {2, "S_DATE"}, {3, "TENPO"}, {4, "KUBN"}, {6, "SIIRE"}, {7, "SEQ"}, {9, "DENP"}, {10, "GYO"}, {12, "TANTO"}, {13, "MAKER"},
            {14, "BUMON"}, {15, "JAN"}, {20, "KOSU"}, {23, "DKINN"}, {26, "UKINN"}, {29, "DKEIN"}, {32, "UKEIN"}, {36, "DELDATE"}, {51, "HDENP"}}
        ''' <summary>WHERE slot → column of the table.</summary>
        Private Shared ReadOnly mdicWhere As New SortedDictionary(Of Integer, String) From {
            {1, "s_date"}, {3, "tenpo"}, {4, "dbnri"}, {5, "bunri"}, {6, "bumon"}, {7, "siire"}, {8, "maker"}, {9, "class"}, {10, "jan"}, {11, "tanto"}, {29, "kisetu"}}

        Private ReadOnly mlblMsg As New Label
        Private ReadOnly mbtnCancel As New Button
        Private WithEvents mtmrStart As New Timer
        Private mblnFetching As Boolean

        Public Sub New()
            Me.Text = "データ取得"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.ControlBox = False
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ShowInTaskbar = False
            Me.ClientSize = New Size(300, 110)
            mlblMsg.Text = "データ取得中…"
            mlblMsg.TextAlign = ContentAlignment.MiddleCenter
            mlblMsg.SetBounds(10, 15, 280, 30)
            mbtnCancel.Text = "キャンセル"
            mbtnCancel.SetBounds(100, 60, 100, 30)
            AddHandler mbtnCancel.Click, AddressOf subCancel
            Me.Controls.Add(mlblMsg)
            Me.Controls.Add(mbtnCancel)
            mtmrStart.Interval = 100
            subPara_new()
        End Sub

        ''' <summary>Clears every WHERE slot, get flag, free list and flag, the cancel flag and the result.</summary>
        Public Sub subPara_new()
            Array.Clear(gPara基本, 0, gPara基本.Length)
            Array.Clear(gPara取得M, 0, gPara取得M.Length)
            ReDim mudtTENPO_SET(-1)
            ReDim mudtBUMON_SET(-1)
            ReDim mudtSIIRE_SET(-1)
            ReDim mudtMAKER_SET(-1)
            ReDim mudtKISETU_SET(-1)
            mintTENPO_Free_MAX = 0
            mintBUMON_Free_MAX = 0
            mintSIIRE_Free_MAX = 0
            mintMAKER_Free_MAX = 0
            mintKISETU_Free_MAX = 0
            mblnTenpoFree = False
            mblnBumonFree = False
            mblnSiireFree = False
            mblnMakerFree = False
            mblnKisetuFree = False
            gblnCancel = False
            gdtbOutTableM = New DataTable
        End Sub

        ''' <summary>Fetches into gdtbOutTableM; with gblnFrmDisp a progress window (キャンセル, Esc) is shown meanwhile.</summary>
        Public Shadows Function ShowDialog() As DialogResult
            ' Form.ShowDialog always shows the form modally, but without gblnFrmDisp this version
            ' runs the fetch at once with no window and returns OK, or Cancel when gblnCancel was
            ' set. Because it is declared Shadows and not Overrides, a call made through a
            ' variable typed as Form reaches Form.ShowDialog instead: the window then always
            ' opens, and the fetch starts from the timer tick.
            gblnCancel = False
            If gblnFrmDisp Then Return MyBase.ShowDialog()
            subFetch()
            Return If(gblnCancel, DialogResult.Cancel, DialogResult.OK)
        End Function

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Me.Visible Then mtmrStart.Start()
        End Sub

        Private Sub mtmrStart_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrStart.Tick
            mtmrStart.Stop()
            If Not gblnCancel Then subFetch()
            Me.DialogResult = If(gblnCancel, DialogResult.Cancel, DialogResult.OK)
            Me.Close()
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If keyData = Keys.Escape Then
                subCancel(Me, EventArgs.Empty)
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Private Sub subCancel(ByVal sender As Object, ByVal e As EventArgs)
            gblnCancel = True
            If Not mblnFetching AndAlso Me.Visible Then
                mtmrStart.Stop()
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
            End If
        End Sub

        ''' <summary>One parameterised SELECT from the WHERE slots and get flags; a cancel leaves no rows.</summary>
        Private Sub subFetch()
            Dim dtbOut As New DataTable
            Dim strCols As New List(Of String)
            Dim strWhere As New List(Of String)
            mblnFetching = True
            Try
                Application.DoEvents()
                Using cmd As New NpgsqlCommand()
                    cmd.Connection = gcnnMate
                    For Each kvp As KeyValuePair(Of Integer, String) In mdicGet
                        If gPara取得M(kvp.Key).blnGetFlag Then strCols.Add(kvp.Value)
                    Next
                    For Each kvp As KeyValuePair(Of Integer, String) In mdicWhere
                        Dim intI As Integer = kvp.Key
                        Dim strCol As String = kvp.Value
                        If Not gPara基本(intI).blnWhereFlag Then Continue For
                        Dim lngFree() As Long = fncFreeList(intI)
                        If lngFree Is Nothing Then
                            strWhere.Add(strCol & " BETWEEN @f" & intI & " AND @t" & intI)
                            cmd.Parameters.AddWithValue("f" & intI, gPara基本(intI).lngFrom)
                            cmd.Parameters.AddWithValue("t" & intI, gPara基本(intI).lngTo)
                        Else
                            strWhere.Add(strCol & " = ANY(@l" & intI & ")")
                            cmd.Parameters.AddWithValue("l" & intI, lngFree)
                        End If
                    Next
                    cmd.CommandText = "SELECT " & String.Join(", ", strCols.ConvertAll(Function(c) c.ToLower() & " AS """ & c & """")) &
                        " FROM " & fncTable() &
                        If(strWhere.Count > 0, " WHERE " & String.Join(" AND ", strWhere), "") &
                        " ORDER BY tenpo, s_date, seq, gyo"
                    Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                        For intI As Integer = 0 To rdr.FieldCount - 1
                            dtbOut.Columns.Add(rdr.GetName(intI), rdr.GetFieldType(intI))
                        Next
                        Dim objVal(rdr.FieldCount - 1) As Object
                        Do While rdr.Read()
                            rdr.GetValues(objVal)
                            dtbOut.Rows.Add(objVal)
                            If dtbOut.Rows.Count Mod 100 = 0 Then Application.DoEvents()
                            If gblnCancel Then Exit Do
                        Loop
                    End Using
                End Using
                Application.DoEvents()
            Catch ex As Exception
                MsgBox(ex.Message)
                gblnCancel = True
            Finally
                mblnFetching = False
            End Try
            gdtbOutTableM = If(gblnCancel, New DataTable, dtbOut)
        End Sub

        Private Function fncTable() As String
            Select Case gintTABLE
                Case 36 : Return "t_siire_rireki"
            End Select
            Throw New ArgumentException("gintTABLE " & gintTABLE)
        End Function

        ''' <summary>The free list of a slot (first *_Free_MAX codes) when its free flag is set, else Nothing.</summary>
        Private Function fncFreeList(ByVal intI As Integer) As Long()
            Dim blnFree As Boolean
            Dim objSet As Array = Nothing
            Dim intMax As Integer
            Select Case intI
                Case 3 : blnFree = mblnTenpoFree : objSet = mudtTENPO_SET : intMax = mintTENPO_Free_MAX
                Case 6 : blnFree = mblnBumonFree : objSet = mudtBUMON_SET : intMax = mintBUMON_Free_MAX
                Case 7 : blnFree = mblnSiireFree : objSet = mudtSIIRE_SET : intMax = mintSIIRE_Free_MAX
                Case 8 : blnFree = mblnMakerFree : objSet = mudtMAKER_SET : intMax = mintMAKER_Free_MAX
                Case 29 : blnFree = mblnKisetuFree : objSet = mudtKISETU_SET : intMax = mintKISETU_Free_MAX
            End Select
            If Not blnFree Then Return Nothing
            Dim lngList As New List(Of Long)
            If objSet IsNot Nothing Then
                For intC As Integer = 0 To Math.Min(intMax, objSet.Length) - 1
                    lngList.Add(CLng(objSet.GetValue(intC)))
                Next
            End If
            Return lngList.ToArray()
        End Function
    End Class

End Namespace
