' Stand-in for the suite's common DB class (clsCommDB): settings file, PostgreSQL connection,
' database clock, message texts, CSV/PDF save dialog and writer, print sequence number.
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Npgsql

Namespace clsCommDB

    ''' <summary>The init settings file (INI\初期設定.xml); every field is text. The defaults point at the demo database.</summary>
    Public Class XmlIni
        Public Xml会社 As String = "1"
        Public Xml店舗 As String = "1"
        Public Xml名称 As String = "本店"
        Public Xml端末 As String = "1"
        Public Xml端末名称 As String = "端末1"
        Public Xml担当者 As String = "00001"
        Public Xml複数起動 As String = "0"
        Public Xmlオラクル As String = "Host=127.0.0.1;Port=55432;Username=mt5041;Password=mt5041;Database=mt5041"
        Public XmlCSV_READ_PATH As String = "/tmp/MT5041/CSV"
        Public XmlCSV_READ_PATHLast As String = "/tmp/MT5041/CSV"
        Public XmlCSV_READ_Last As String = "0"
        Public XmlCSV_WRITE_PATH As String = "/tmp/MT5041/CSV"
        Public XmlCSV_WRITE_PATHLast As String = "/tmp/MT5041/CSV"
        Public XmlCSV_WRITE_Last As String = "0"
        Public XmlEXCEL_PATH As String = ""
        Public XmlPDF_PATH As String = "/tmp/MT5041/PDF"
        Public XmlLOG_PATH As String = ""
        Public XmlLOG As String = "0"
        Public Xml端末Level As String = "0"
        Public Xml担当Level As String = "0"
        Public XmlメンテMode As String = "0"
        Public Xml実行チェック As String = "0"
        Public XmlSuperPassWord As String = "0"
        Public XmlPrintNo As String = "0"
        Public Xml検索 As String = "0"
        Public Xml処理店舗 As String = "99999"
        Public Xmlプリンター As String = ""
        Public Xml週開始曜日 As String = "0"
        Public Xml下代表示 As String = "0"
        Public XmlTotalPage As String = "0"
    End Class

    Public Class clsCommDB
        Public mstrPATH As String = ""
        Public Xml初期設定 As New XmlIni
        Public Property mcnnMate As NpgsqlConnection
        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mstrMsg_1 As String = ""

        Public mstrCSV_Write_Title As String = ""
        Public mstrCSV_Write_Path As String = ""
        Public mstrCSV_Write_Name As String = ""
        Public mstrCSV_Write_Filter As String = ""
        Public mstrCSV_Write_Filter_Chk As String = ""
        Public mstrCSV_Write_File_Name As String = ""
        Public mintCSV_Write_Status As Integer

        ''' <summary>Reads INI\初期設定.xml under mstrPATH into Xml初期設定; writes the defaults when it is missing.</summary>
        Public Function pfc共通開始() As Boolean
            Dim serializer As New XmlSerializer(GetType(XmlIni))
            Dim strFile As String = fncIniFile()
            Try
                If File.Exists(strFile) Then
                    Using objReader As New StreamReader(strFile, Encoding.UTF8)
                        Xml初期設定 = CType(serializer.Deserialize(objReader), XmlIni)
                    End Using
                Else
                    Xml初期設定 = New XmlIni
                    psb共通終了()
                End If
                Return File.Exists(strFile)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Writes Xml初期設定 back to INI\初期設定.xml.</summary>
        Public Sub psb共通終了()
            Dim serializer As New XmlSerializer(GetType(XmlIni))
            Dim strFile As String = fncIniFile()
            Try
                Directory.CreateDirectory(Path.GetDirectoryName(strFile))
                Using objWriter As New StreamWriter(strFile, False, New UTF8Encoding(False))
                    serializer.Serialize(objWriter, Xml初期設定)
                End Using
            Catch ex As Exception
            End Try
        End Sub

        Private Function fncIniFile() As String
            Return Path.Combine(mstrPATH, "INI", "初期設定.xml")
        End Function

        Public Function pfcDBOpen() As Boolean
            Try
                mcnnMate = New NpgsqlConnection(Xml初期設定.Xmlオラクル)
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>The database's clock: mintSYSDATE yyyymmdd, mintSYSDATE_Time hhmmss.</summary>
        Public Sub pfcGetSysdate()
            Using cmd As New NpgsqlCommand("SELECT now()", mcnnMate)
                Dim dtmNow As DateTime = CDate(cmd.ExecuteScalar())
                mintSYSDATE = CInt(dtmNow.ToString("yyyyMMdd"))
                mintSYSDATE_Time = CInt(dtmNow.ToString("HHmmss"))
            End Using
        End Sub

        ''' <summary>Text of the first message from intFrom to intTo into mstrMsg_1; False when none is found.</summary>
        Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
            mstrMsg_1 = ""
            Try
                Using cmd As New NpgsqlCommand("SELECT text FROM m_msg WHERE msgno BETWEEN @from AND @to ORDER BY msgno LIMIT 1", mcnnMate)
                    cmd.Parameters.AddWithValue("from", intFrom)
                    cmd.Parameters.AddWithValue("to", intTo)
                    Dim objText As Object = cmd.ExecuteScalar()
                    If objText Is Nothing Then Return False
                    mstrMsg_1 = CStr(objText)
                End Using
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Save dialog. mintCSV_Write_Status: 0 a file with the extension mstrCSV_Write_Filter_Chk was
        ''' chosen, 1 cancelled, 2 another extension, 9 any other failure.
        ''' </summary>
        Public Sub pfcCSV_Write_Main()
            mstrCSV_Write_File_Name = ""
            Try
                If mstrCSV_Write_Path <> "" AndAlso Not Directory.Exists(mstrCSV_Write_Path) Then
                    Directory.CreateDirectory(mstrCSV_Write_Path)
                End If
                Using dlg As New SaveFileDialog
                    dlg.Title = mstrCSV_Write_Title
                    dlg.InitialDirectory = mstrCSV_Write_Path
                    dlg.FileName = mstrCSV_Write_Name
                    dlg.Filter = mstrCSV_Write_Filter
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Write_Status = 1
                    ElseIf String.Compare(Path.GetExtension(dlg.FileName), mstrCSV_Write_Filter_Chk, True) <> 0 Then
                        mintCSV_Write_Status = 2
                    Else
                        mstrCSV_Write_File_Name = dlg.FileName
                        mstrCSV_Write_Path = Path.GetDirectoryName(dlg.FileName)
                        mintCSV_Write_Status = 0
                    End If
                End Using
            Catch ex As Exception
                mintCSV_Write_Status = 9
            End Try
        End Sub

        ''' <summary>
        ''' Writes to mstrCSV_Write_File_Name in Shift_JIS: blnAppend False creates the file anew with
        ''' strText as given, True appends strText and CR LF.
        ''' </summary>
        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strText As String) As Boolean
            Try
                Using objWriter As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, Encoding.GetEncoding("Shift_JIS"))
                    If blnAppend Then
                        objWriter.Write(strText & vbCrLf)
                    Else
                        objWriter.Write(strText)
                    End If
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>The next print sequence number (1 to 999, then 1 again), kept in the database.</summary>
        Public ReadOnly Property mintPrintSEQ_999 As Integer
            Get
                Using cmd As New NpgsqlCommand("UPDATE m_printseq SET seq = CASE WHEN seq >= 999 THEN 1 ELSE seq + 1 END WHERE id = 1 RETURNING seq", mcnnMate)
                    Return CInt(cmd.ExecuteScalar())
                End Using
            End Get
        End Property
    End Class

End Namespace
