Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as Sub Main starts it, on a UI thread of its own, and plays the test's steps
''' from a WinForms timer in between (the screens are nested modal dialogs). A step returns False
''' to be tried again on the next tick, True to go on.
''' </summary>
Public Class ProgramDriver

    ''' <summary>The program joins INI onto Application.StartupPath: here, the test host's folder.</summary>
    Public Shared ReadOnly AppDir As String = Application.StartupPath
    Private Shared ReadOnly RepoDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..")
    Public Shared ReadOnly DefinitionFile As String = Path.Combine(AppDir, "INI", "MT5041_仕入履歴問合せ.xml")
    Public Shared ReadOnly SettingsFile As String = Path.Combine(AppDir, "INI", "初期設定.xml")
    Public Shared ReadOnly SJIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    Private Shared errFail As Exception

    Public Shared Sub Run(ByVal ParamArray steps() As Func(Of Boolean))
        errFail = Nothing
        Dim intStep As Integer = 0
        Dim thr As New Thread(
            Sub()
                Dim tmr As New System.Windows.Forms.Timer With {.Interval = 150}
                AddHandler tmr.Tick,
                    Sub()
                        If intStep >= steps.Length OrElse errFail IsNot Nothing Then Return
                        Try
                            If steps(intStep)() Then intStep += 1
                        Catch ex As Exception
                            errFail = ex
                            CloseAll()
                        End Try
                    End Sub
                ' An exception that the message loop catches fails the run too.
                Dim hdlThread As ThreadExceptionEventHandler =
                    Sub(s, e)
                        If errFail Is Nothing Then errFail = e.Exception
                        CloseAll()
                    End Sub
                AddHandler Application.ThreadException, hdlThread
                tmr.Start()
                Try
                    ModMT5041_Main.Main()
                Catch ex As Exception
                    If errFail Is Nothing Then errFail = ex
                End Try
                RemoveHandler Application.ThreadException, hdlThread
                tmr.Dispose()
            End Sub)
        thr.SetApartmentState(ApartmentState.STA)
        thr.Start()
        If Not thr.Join(TimeSpan.FromSeconds(90)) Then
            Throw New TimeoutException("program still running at step " & intStep)
        End If
        If errFail IsNot Nothing Then Throw New Exception("step " & intStep & " failed", errFail)
        Assert.Equal(steps.Length, intStep)
    End Sub

    ''' <summary>The open form of that type, or Nothing.</summary>
    Public Shared Function Open(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    ''' <summary>The open message box (Mono shows MsgBox as a form of its own), or Nothing.</summary>
    Public Shared Function MessageBoxForm() As Form
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().Name.Contains("MessageBox"))
    End Function

    ''' <summary>Closes the open message box; False while there is none.</summary>
    Public Shared Function CloseMessageBox() As Boolean
        Dim frm As Form = MessageBoxForm()
        If frm Is Nothing Then Return False
        frm.Close()
        Return True
    End Function

    ''' <summary>Every control inside a control, depth first.</summary>
    Public Shared Function AllControls(ByVal ctl As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each ctlChild As Control In ctl.Controls
            lst.Add(ctlChild)
            lst.AddRange(AllControls(ctlChild))
        Next
        Return lst
    End Function

    ''' <summary>Answers the open save dialog with a path, or cancels it (Nothing); False while there is none.</summary>
    Public Shared Function AnswerFileDialog(ByVal strPath As String, Optional ByRef strOffered As String = Nothing) As Boolean
        Dim frm As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().FullName.Contains("CommonDialog"))
        If frm Is Nothing Then Return False
        Dim lst As List(Of Control) = AllControls(frm)
        Dim cboName As ComboBox = lst.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
        strOffered = cboName.Text
        If strPath Is Nothing Then
            lst.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
        Else
            cboName.Text = strPath
            lst.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
        End If
        Return True
    End Function

    Public Shared Sub CloseAll()
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            frm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Runs an action after the current step, from the message loop: a timer tick does not come
    ''' again on Mono while its handler runs, and keys open modal screens.
    ''' </summary>
    Public Shared Function Post(ByVal frm As Form, ByVal act As Action) As Boolean
        frm.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    act()
                Catch ex As Exception
                    If errFail Is Nothing Then errFail = ex
                    CloseAll()
                End Try
            End Sub))
        Return True
    End Function

    ''' <summary>Presses key n (1..24) on the criteria screen.</summary>
    Public Shared Function Key(ByVal intKey As Integer) As Boolean
        Return Post(gFrmプリント範囲, Sub() gFrmプリント範囲.subKey_Down(intKey))
    End Function

    ''' <summary>Presses key n (1..12) on the history view.</summary>
    Public Shared Function ViewKey(ByVal intKey As Integer) As Boolean
        Dim frm As FrmMT5041_履歴表示 = Open(Of FrmMT5041_履歴表示)()
        If frm Is Nothing OrElse Not frm.Visible Then Return False
        Return Post(frm, Sub() frm.CntFP.cntFkey_Down_Chk(intKey))
    End Function

    ''' <summary>The grid rows of the open history view, or Nothing while it is not up.</summary>
    Public Shared Function ViewRows() As DataTable
        Dim frm As FrmMT5041_履歴表示 = Open(Of FrmMT5041_履歴表示)()
        If frm Is Nothing OrElse Not frm.Visible Then Return Nothing
        Dim dgv As DataGridView = AllControls(frm).OfType(Of DataGridView)().First()
        Return CType(dgv.DataSource, DataTable).Copy()
    End Function

    ''' <summary>Fills the criteria boxes: store From/To and date From/To.</summary>
    Public Shared Function Criteria(ByVal strTenpoFrom As String, ByVal strTenpoTo As String, ByVal strDateFrom As String, ByVal strDateTo As String) As Boolean
        If Not CriteriaShown() Then Return False
        gFrmプリント範囲.txt店舗From.Text = strTenpoFrom
        gFrmプリント範囲.txt店舗To.Text = strTenpoTo
        gFrmプリント範囲.txt日付From.Text = strDateFrom
        gFrmプリント範囲.txt日付To.Text = strDateTo
        Return True
    End Function

    ''' <summary>Copies the settings file of the repository next to the tests, edited by the test.</summary>
    Public Shared Sub ResetSettings(Optional ByVal edit As Func(Of String, String) = Nothing)
        Dim strXml As String = File.ReadAllText(Path.Combine(RepoDir, "stubs", "INI", "初期設定.xml"))
        If edit IsNot Nothing Then strXml = edit(strXml)
        Directory.CreateDirectory(Path.GetDirectoryName(SettingsFile))
        File.WriteAllText(SettingsFile, strXml)
    End Sub

    ''' <summary>Edits the screen definition, written first by a start of the program when missing.</summary>
    Public Shared Sub EditDefinition(ByVal edit As Func(Of String, String))
        If Not File.Exists(DefinitionFile) Then Run(Function() CriteriaShown() AndAlso Key(1))
        File.WriteAllText(DefinitionFile, edit(File.ReadAllText(DefinitionFile, SJIS)), SJIS)
    End Sub

    ''' <summary>Sets the Flag field of one item line of the screen definition (e.g. "Xml店舗", 10).</summary>
    Public Shared Function SetFlag(ByVal strXml As String, ByVal strItem As String, ByVal intFlag As Integer) As String
        Return System.Text.RegularExpressions.Regex.Replace(strXml, "(<" & strItem & ">Dummy,[^,]*,)\d{4}", "${1}" & intFlag.ToString("0000"))
    End Function

    ''' <summary>A step that waits until the criteria screen is up.</summary>
    Public Shared Function CriteriaShown() As Boolean
        Return gFrmプリント範囲 IsNot Nothing AndAlso gFrmプリント範囲.Visible
    End Function

    ''' <summary>The count of the demo lines of the two demo months; the test adds its conditions.</summary>
    Public Const DemoLines As String = "SELECT count(*) FROM t_siire_rireki WHERE s_date BETWEEN 20261001 AND 20261130 "

    ''' <summary>The text of message n in the demo database.</summary>
    Public Shared Function Message(ByVal intNo As Integer) As String
        Return CStr(Sql("SELECT text FROM m_msg WHERE msgno = " & intNo))
    End Function

    ''' <summary>Runs SQL on the demo database (test setup and expected values); the first value.</summary>
    Public Shared Function Sql(ByVal strSql As String) As Object
        Using cnn As New Npgsql.NpgsqlConnection("Host=127.0.0.1;Port=55432;Username=mt5041;Password=mt5041;Database=mt5041")
            cnn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(strSql, cnn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Class
