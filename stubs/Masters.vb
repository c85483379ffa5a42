' Stand-in for the suite's master classes: each reads one master table of the demo database
' through mcnnMate (company, code, check function, name).
Imports Npgsql

Namespace clsMaster

    Public Class clsMasterBase
        Public mcnnMate As NpgsqlConnection
        Public mobjcommDB As clsCommDB.clsCommDB
        Public mintKaisya As Integer
        Public mlngCd As Long
    End Class

    ''' <summary>店舗マスタ (m_tenpo)</summary>
    Public Class clsTenpo
        Inherits clsMasterBase
        Public mstrTenpo_Name As String = ""
        Public Function fncTenpo_Check() As Boolean
            Return False
        End Function
    End Class

    ''' <summary>大分類マスタ (m_dbnri)</summary>
    Public Class clsDbnri
        Inherits clsMasterBase
        Public mstrDbnri_Name As String = ""
        Public Function fncDbnri_Check() As Boolean
            Return False
        End Function
    End Class

    ''' <summary>分類マスタ (m_bunri)</summary>
    Public Class clsBunri
        Inherits clsMasterBase
        Public mstrBunri_Name As String = ""
        Public Function fncBunri_Check() As Boolean
            Return False
        End Function
    End Class

    ''' <summary>部門マスタ (m_bumon)</summary>
    Public Class clsBumon
        Inherits clsMasterBase
        Public mstrBumon_Name As String = ""
        Public Function fncBumon_Check() As Boolean
            Return False
        End Function
    End Class

    ''' <summary>担当者マスタ (m_tanto)</summary>
    Public Class clsTanto
        Inherits clsMasterBase
        Public mstrTanto_Name As String = ""
        Public Function fncTanto_Check() As Boolean
            Return False
        End Function
        ''' <summary>Every staff row of the company: TANTO, TANTO_NM.</summary>
        Public Function fncTanto_Table() As DataTable
            Return New DataTable
        End Function
    End Class

    ''' <summary>仕入先マスタ (m_siire)</summary>
    Public Class clsSiire
        Inherits clsMasterBase
        Public mstrSiire_Name As String = ""
        Public Function fncSiire_Check() As Boolean
            Return False
        End Function
    End Class

    ''' <summary>メーカーマスタ (m_maker)</summary>
    Public Class clsMaker
        Inherits clsMasterBase
        Public mstrMaker_Name As String = ""
        Public Function fncMaker_Check() As Boolean
            Return False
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
            Return False
        End Function
    End Class

    ''' <summary>クラスマスタ (m_class)</summary>
    Public Class clsClass
        Inherits clsMasterBase
        Public mstrClass_Name As String = ""
        Public Function fncClass_Check() As Boolean
            Return False
        End Function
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
        Public mstrNAME As String
    End Structure

    ''' <summary>その他名称 (m_sname): company, main, sub → VALUE1.</summary>
    Public Class clsSNAME
        Inherits clsMasterBase
        Public mudtSNAME(0) As udtSNAME
        Public Function fncその他名_get() As Boolean
            Return False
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
        End Sub
        Public Function fncシステム_get() As Boolean
            Return False
        End Function
    End Class

    ''' <summary>The suite's master search dialog; this program only hands it the connection.</summary>
    Public Class clsMs_Get
        Public mcnnMate As NpgsqlConnection
    End Class

End Namespace
