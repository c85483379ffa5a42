' Stand-in for the suite's master classes: each reads one master table of the demo database
' through mcnnMate (company, code, check function, name).
Imports Npgsql

Namespace clsMaster

    Public Class clsMasterBase
        Public mcnnMate As NpgsqlConnection
        Public mobjcommDB As clsCommDB.clsCommDB
        Public mintKaisya As Integer
        Public mlngCd As Long

        ''' <summary>First row of a query on the open connection (parameters name, value, ...), or Nothing.</summary>
        Protected Function fncRow(ByVal strSQL As String, ByVal ParamArray objPara() As Object) As Object()
            If mcnnMate Is Nothing OrElse mcnnMate.State <> ConnectionState.Open Then Return Nothing
            Using cmd As New NpgsqlCommand(strSQL, mcnnMate)
                For intI As Integer = 0 To objPara.Length - 2 Step 2
                    cmd.Parameters.AddWithValue(CStr(objPara(intI)), objPara(intI + 1))
                Next
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    If Not rdr.Read() Then Return Nothing
                    Dim objVal(rdr.FieldCount - 1) As Object
                    rdr.GetValues(objVal)
                    Return objVal
                End Using
            End Using
        End Function

        ''' <summary>Name of code mlngCd of company mintKaisya in a master table into strName; False when not found.</summary>
        Protected Function fncName(ByVal strTable As String, ByVal strColumn As String, ByRef strName As String) As Boolean
            Dim objRow() As Object = fncRow("SELECT name FROM " & strTable & " WHERE kaisya = @kaisya AND " & strColumn & " = @cd",
                                            "kaisya", mintKaisya, "cd", mlngCd)
            If objRow Is Nothing Then Return False
            strName = CStr(objRow(0))
            Return True
        End Function
    End Class

    ''' <summary>店舗マスタ (m_tenpo)</summary>
    Public Class clsTenpo
        Inherits clsMasterBase
        Public mstrTenpo_Name As String = ""
        Public Function fncTenpo_Check() As Boolean
            Return fncName("m_tenpo", "tenpo", mstrTenpo_Name)
        End Function
    End Class

    ''' <summary>大分類マスタ (m_dbnri); the program connects it but never queries it.</summary>
    Public Class clsDbnri
        Inherits clsMasterBase
    End Class

    ''' <summary>分類マスタ (m_bunri)</summary>
    Public Class clsBunri
        Inherits clsMasterBase
        Public mstrBunri_Name As String = ""
        Public Function fncBunri_Check() As Boolean
            Return fncName("m_bunri", "bunri", mstrBunri_Name)
        End Function
    End Class

    ''' <summary>部門マスタ (m_bumon)</summary>
    Public Class clsBumon
        Inherits clsMasterBase
        Public mstrBumon_Name As String = ""
        Public Function fncBumon_Check() As Boolean
            Return fncName("m_bumon", "bumon", mstrBumon_Name)
        End Function
    End Class

    ''' <summary>担当者マスタ (m_tanto)</summary>
    Public Class clsTanto
        Inherits clsMasterBase
        Public mstrTanto_Name As String = ""
        Public Function fncTanto_Check() As Boolean
            Return fncName("m_tanto", "tanto", mstrTanto_Name)
        End Function
        ''' <summary>Every staff row of the company: TANTO, TANTO_NM.</summary>
        Public Function fncTanto_Table() As DataTable
            Dim dtbTanto As New DataTable
            dtbTanto.Columns.Add("TANTO", GetType(Long))
            dtbTanto.Columns.Add("TANTO_NM", GetType(String))
            If mcnnMate Is Nothing OrElse mcnnMate.State <> ConnectionState.Open Then Return dtbTanto
            Using cmd As New NpgsqlCommand("SELECT tanto, name FROM m_tanto WHERE kaisya = @kaisya ORDER BY tanto", mcnnMate)
                cmd.Parameters.AddWithValue("kaisya", mintKaisya)
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read()
                        dtbTanto.Rows.Add(rdr.GetInt64(0), rdr.GetString(1))
                    Loop
                End Using
            End Using
            Return dtbTanto
        End Function
    End Class

    ''' <summary>仕入先マスタ (m_siire)</summary>
    Public Class clsSiire
        Inherits clsMasterBase
        Public mstrSiire_Name As String = ""
        Public Function fncSiire_Check() As Boolean
            Return fncName("m_siire", "siire", mstrSiire_Name)
        End Function
    End Class

    ''' <summary>メーカーマスタ (m_maker)</summary>
    Public Class clsMaker
        Inherits clsMasterBase
        Public mstrMaker_Name As String = ""
        Public Function fncMaker_Check() As Boolean
            Return fncName("m_maker", "maker", mstrMaker_Name)
        End Function
    End Class

    ''' <summary>商品マスタ (m_syohn): per store when mintSyohnTenpoLock is 1, else company-wide (tenpo 0).</summary>
    Public Class clsSyohn
        Inherits clsMasterBase
        Public mintTenpo As Integer
        Public mintSyohnTenpoLock As Integer
        Public mstrSyohn_Name As String = ""
        Public mstrSyohn_Hinban As String = ""
        Public mstrSyohn_Color As String = ""
        Public mstrSyohn_Size As String = ""
        Public Function fncSyohn_Check() As Boolean
            Dim objRow() As Object = fncRow("SELECT name, hinban, color, size FROM m_syohn WHERE kaisya = @kaisya AND tenpo = @tenpo AND jan = @jan",
                                            "kaisya", mintKaisya, "tenpo", If(mintSyohnTenpoLock = 1, mintTenpo, 0), "jan", mlngCd)
            If objRow Is Nothing Then Return False
            mstrSyohn_Name = CStr(objRow(0))
            mstrSyohn_Hinban = CStr(objRow(1))
            mstrSyohn_Color = CStr(objRow(2))
            mstrSyohn_Size = CStr(objRow(3))
            Return True
        End Function
    End Class

    ''' <summary>クラスマスタ (m_class); the program connects it but never queries it.</summary>
    Public Class clsClass
        Inherits clsMasterBase
    End Class

    ''' <summary>Masters the program connects but never queries (Kmf, Regmf).</summary>
    Public Class clsKmf
        Inherits clsMasterBase
    End Class

    Public Class clsRegmf
        Inherits clsMasterBase
    End Class

    Public Structure udtSNAME
        Public mintKAISYA As Integer
        Public mintMAIN As Integer
        Public mlngSUB As Long
        Public mdecVALUE1 As Decimal
    End Structure

    ''' <summary>その他名称 (m_sname): company, main, sub → VALUE1.</summary>
    Public Class clsSNAME
        Inherits clsMasterBase
        Public mudtSNAME(0) As udtSNAME
        Public Function fncその他名_get() As Boolean
            With mudtSNAME(0)
                Dim objRow() As Object = fncRow("SELECT value1 FROM m_sname WHERE kaisya = @kaisya AND main = @main AND sub = @sub",
                                                "kaisya", .mintKAISYA, "main", .mintMAIN, "sub", .mlngSUB)
                If objRow Is Nothing Then Return False
                .mdecVALUE1 = CDec(objRow(0))
            End With
            Return True
        End Function
    End Class

    Public Structure udtSYSTM
        Public mintKAISYA As Integer
        Public mintHAJIME As Integer
        Public mintSIME As Integer
    End Structure

    ''' <summary>システム (m_systm): company → 期首 month, 締日.</summary>
    Public Class clsSystm
        Inherits clsMasterBase
        Public mudtSYSTM(0) As udtSYSTM
        Public Sub subシステム_Clear_All()
            ReDim mudtSYSTM(0)
        End Sub
        Public Function fncシステム_get() As Boolean
            With mudtSYSTM(0)
                Dim objRow() As Object = fncRow("SELECT hajime, sime FROM m_systm WHERE kaisya = @kaisya", "kaisya", .mintKAISYA)
                If objRow Is Nothing Then Return False
                .mintHAJIME = CInt(objRow(0))
                .mintSIME = CInt(objRow(1))
            End With
            Return True
        End Function
    End Class

    ''' <summary>The suite's master search dialog; this program only hands it the connection.</summary>
    Public Class clsMs_Get
        Public mcnnMate As NpgsqlConnection
    End Class

End Namespace
