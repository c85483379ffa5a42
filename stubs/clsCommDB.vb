' Stand-in for the suite's common DB class (clsCommDB): settings file, PostgreSQL connection,
' database clock, message texts, CSV/PDF save dialog and writer, print sequence number.
Imports System.IO
Imports System.Xml.Serialization
Imports Npgsql

Namespace clsCommDB

    ''' <summary>The init settings file (INI\初期設定.xml); every field is text.</summary>
    Public Class XmlIni
        Public Xml会社 As String = "1"
        Public Xml店舗 As String = "1"
        Public Xml名称 As String = ""
        Public Xml端末 As String = "1"
        Public Xml端末名称 As String = ""
        Public Xml担当者 As String = "00001"
        Public Xml複数起動 As String = "0"
        Public Xmlオラクル As String = ""
        Public XmlCSV_READ_PATH As String = ""
        Public XmlCSV_READ_PATHLast As String = ""
        Public XmlCSV_READ_Last As String = "0"
        Public XmlCSV_WRITE_PATH As String = ""
        Public XmlCSV_WRITE_PATHLast As String = ""
        Public XmlCSV_WRITE_Last As String = "0"
        Public XmlEXCEL_PATH As String = ""
        Public XmlPDF_PATH As String = ""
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
        Public mstrMsg_2 As String = ""
        Public mstrMsg_3 As String = ""

        Public mstrCSV_Write_Title As String = ""
        Public mstrCSV_Write_Path As String = ""
        Public mstrCSV_Write_Name As String = ""
        Public mstrCSV_Write_Filter As String = ""
        Public mstrCSV_Write_Filter_Chk As String = ""
        Public mstrCSV_Write_File_Name As String = ""
        Public mintCSV_Write_Status As Integer

        Public Function pfc共通開始() As Boolean
            Return True
        End Function

        Public Sub psb共通終了()
        End Sub

        Public Function pfcDBOpen() As Boolean
            Return False
        End Function

        Public Sub pfcGetSysdate()
        End Sub

        Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
            Return False
        End Function

        Public Sub pfcCSV_Write_Main()
        End Sub

        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strText As String) As Boolean
            Return False
        End Function

        ''' <summary>The next print sequence number (1 to 999, then 1 again), kept in the database.</summary>
        Public ReadOnly Property mintPrintSEQ_999 As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

End Namespace
