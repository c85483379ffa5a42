' Stand-in for the suite's fetch dialog (Frmモニター明細.mFrmモニター明細): reads lines of one
' table of the demo database with the WHERE slots and free lists it is handed.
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

        Public Sub subPara_new()
        End Sub
    End Class

End Namespace
