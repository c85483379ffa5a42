Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as Sub Main starts it, on a UI thread of its own, and plays the test's steps
''' from a WinForms timer in between (the screens are nested modal dialogs). A step returns False
''' to be tried again on the next tick, True to go on.
''' </summary>
Public Class ProgramDriver

    Public Shared ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
    Public Shared ReadOnly DefinitionFile As String = Path.Combine(AppDir, "INI", "MT5041_仕入履歴問合せ.xml")
    Public Shared ReadOnly SettingsFile As String = Path.Combine(AppDir, "INI", "初期設定.xml")
    Public Shared ReadOnly SJIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    Public Shared Sub Run(ByVal ParamArray steps() As Func(Of Boolean))
        Dim errFail As Exception = Nothing
        Dim intStep As Integer = 0
        Dim thr As New Thread(
            Sub()
                Dim tmr As New System.Windows.Forms.Timer With {.Interval = 150}
                AddHandler tmr.Tick,
                    Sub()
                        If intStep >= steps.Length Then Return
                        tmr.Stop()
                        Try
                            If steps(intStep)() Then intStep += 1
                            tmr.Start()
                        Catch ex As Exception
                            errFail = ex
                            CloseAll()
                        End Try
                    End Sub
                tmr.Start()
                Try
                    ModMT5041_Main.Main()
                Catch ex As Exception
                    If errFail Is Nothing Then errFail = ex
                End Try
                tmr.Dispose()
            End Sub)
        thr.SetApartmentState(ApartmentState.STA)
        thr.Start()
        If Not thr.Join(TimeSpan.FromSeconds(180)) Then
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

    Public Shared Sub CloseAll()
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            frm.Close()
        Next
    End Sub

    ''' <summary>A step that waits until the criteria screen is up.</summary>
    Public Shared Function CriteriaShown() As Boolean
        Return gFrmプリント範囲 IsNot Nothing AndAlso gFrmプリント範囲.Visible
    End Function

    ''' <summary>Runs SQL on the demo database (test setup only).</summary>
    Public Shared Sub Sql(ByVal strSql As String)
        Using cnn As New Npgsql.NpgsqlConnection("Host=127.0.0.1;Port=55432;Username=mt5041;Password=mt5041;Database=mt5041")
            cnn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(strSql, cnn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Shared Function SqlCount(ByVal strSql As String) As Long
        Using cnn As New Npgsql.NpgsqlConnection("Host=127.0.0.1;Port=55432;Username=mt5041;Password=mt5041;Database=mt5041")
            cnn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(strSql, cnn)
                Return CLng(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

End Class
