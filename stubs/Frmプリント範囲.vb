' Stand-in for the suite's criteria dialog (Frmプリント範囲.mFrmプリント範囲): lays out the items of
' the screen definition, checks the entries, looks up names and raises its events to the host.

Namespace Frmプリント範囲

    ''' <summary>One item line of the screen definition.</summary>
    Public Structure udt項目Data
        Public mstrName As String
        Public mintFlag As Integer
        Public mintKey As Integer
        Public mintPosX As Integer
        Public mintPosY As Integer
        Public mintIndex As Integer
        Public mintTabStop As Integer
        Public mintHome As Integer
        Public mintOrder As Integer
        Public mintNoteFlag As Integer
        Public mstrNoteContents As String
        Public mintToTxtFlag As Integer
        Public mlngInitFrom As Long
        Public mlngInitTo As Long
        Public mstrInitFrom As String
        Public mstrInitTo As String
        Public mintNnsMaxByte As Integer
        Public mintCopyFlag As Integer
        Public mstrMemo1 As String
        Public mstrMemo2 As String
    End Structure

    ''' <summary>A check-box or radio group of the screen definition (up to 8 boxes).</summary>
    Public Structure udtBox項目Data
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mintLocationX As Integer
        Public mintLocationY As Integer
        Public mintSizeWidth As Integer
        Public mintSizeHeight As Integer
        Public mblnchkNm1Flag As Boolean
        Public mintchkNm1_X As Integer
        Public mintchkNm1_Y As Integer
        Public mstrchkNm1 As String
        Public mblnchkNm2Flag As Boolean
        Public mintchkNm2_X As Integer
        Public mintchkNm2_Y As Integer
        Public mstrchkNm2 As String
        Public mblnchkNm3Flag As Boolean
        Public mintchkNm3_X As Integer
        Public mintchkNm3_Y As Integer
        Public mstrchkNm3 As String
        Public mblnchkNm4Flag As Boolean
        Public mintchkNm4_X As Integer
        Public mintchkNm4_Y As Integer
        Public mstrchkNm4 As String
        Public mblnchkNm5Flag As Boolean
        Public mintchkNm5_X As Integer
        Public mintchkNm5_Y As Integer
        Public mstrchkNm5 As String
        Public mblnchkNm6Flag As Boolean
        Public mintchkNm6_X As Integer
        Public mintchkNm6_Y As Integer
        Public mstrchkNm6 As String
        Public mblnchkNm7Flag As Boolean
        Public mintchkNm7_X As Integer
        Public mintchkNm7_Y As Integer
        Public mstrchkNm7 As String
        Public mblnchkNm8Flag As Boolean
        Public mintchkNm8_X As Integer
        Public mintchkNm8_Y As Integer
        Public mstrchkNm8 As String
    End Structure

    ''' <summary>One command-line field.</summary>
    Public Structure udtCommandData
        Public mstrConnand As String
    End Structure

    Public Class mFrmプリント範囲
        Inherits Form

        Public Event Frmプリント範囲_ShownGo()
        Public Event Frmプリント範囲_Disp_New_Go()
        Public Event Frmプリント範囲_Out(ByVal e As Integer)
        Public Event Frmプリント範囲_TxtIn(ByVal e As Integer)
        Public Event Frmプリント範囲_Lost(ByVal e As Integer)
        Public Event Frmプリント範囲_Got(ByVal e As Integer)
        Public Event Frmプリント範囲_Txtchg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn2Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn3Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk2chg(ByVal e As Integer)

        Public mcnnMate As Npgsql.NpgsqlConnection
        Public gobjCommDB As clsCommDB.clsCommDB
        Public mstr画面定義_File As String = ""
        Public gudt項目Data() As udt項目Data
        Public gudtチェックボックス項目Data() As udtBox項目Data
        Public gudtラジオボックス項目Data() As udtBox項目Data
        Public gudtCommandData() As udtCommandData
        Public mblnChk_Cancel As Boolean
        Public mblnERR_On As Boolean
        Public glngIni担当者 As Long
        Public Fkey(24) As Boolean

        Public CntHP As New cntHaedPanel.cntHeadPanel
        Public CntFP As New cntFkeyPanel.cntFkeyPanel

        Public gFrm店舗選択 As New Frm店舗選択
        Public gFrm部門選択 As New Frm部門選択
        Public gFrm仕入選択 As New Frm仕入選択
        Public gFrmメーカー選択 As New Frmメーカー選択
        Public gFrm季節選択 As New Frm季節選択

        Public chk1_1, chk1_2 As New CheckBox
        Public rbn1_1, rbn1_2, rbn1_3, rbn1_4 As New RadioButton
        Public rbn2_1, rbn2_2, rbn2_3, rbn2_4, rbn2_5, rbn2_6 As New RadioButton

        Public lbl店舗, lbl年月, lbl日付, lbl大分類, lbl分類, lbl部門, lbl仕入先, lblメーカー, lbl商品, lbl得意先, lbl担当者, lblクラス, lbl委託, lblレポート, lblレジ, lbl品番, lblカラー, lblサイズ, lbl季節, lbl年月日, lbl年月日２, lbl年月日３, lbl年月日４ As New Label
        Public lbl店舗NmFrom, lbl店舗NmTo, lbl分類NmFrom, lbl分類NmTo, lbl部門NmFrom, lbl部門NmTo, lbl仕入先NmFrom, lbl仕入先NmTo As New Label
        Public txt店舗From, txt店舗To, txt年月From, txt年月To, txt日付From, txt日付To, txt大分類From, txt大分類To, txt分類From, txt分類To, txt部門From, txt部門To, txt仕入先From, txt仕入先To, txtメーカーFrom, txtメーカーTo, txt商品From, txt商品To, txt得意先From, txt得意先To, txt担当者From, txt担当者To, txtクラスFrom, txtクラスTo, txt委託From, txt委託To, txtレポートFrom, txtレポートTo, txtレジFrom, txtレジTo, txt品番From, txt品番to, txtカラーFrom, txtカラーTo, txtサイズFrom, txtサイズTo, txt季節From, txt季節To, txt年月日From, txt年月日To, txt年月日２From, txt年月日２To, txt年月日３From, txt年月日３To, txt年月日４From, txt年月日４To As New NnsTextBox.NnsTextBox

        Public Sub subFkey_Function()
        End Sub

        Public Sub Sub店舗自由選択()
        End Sub
    End Class

    Public Structure udtSEL
        Public blnSEL As Boolean
        Public blnTSEL As Boolean
        Public blnBSEL As Boolean
        Public intCd As Integer
        Public strName As String
    End Structure

    Public Class Frm店舗選択
        Inherits Form
        Public mintTenpo_Max As Integer
        Public mudtTENPO_SET() As udtSEL
    End Class

    Public Class Frm部門選択
        Inherits Form
        Public mintBumon_Max As Integer
        Public mudtBUMON_SET() As udtSEL
    End Class

    Public Class Frm仕入選択
        Inherits Form
        Public mintSiire_Max As Integer
        Public mudtSiire_SET() As udtSEL
    End Class

    Public Class Frmメーカー選択
        Inherits Form
        Public mintmaker_Max As Integer
        Public mudtmaker_SET() As udtSEL
    End Class

    Public Class Frm季節選択
        Inherits Form
        Public mintKisetu_Max As Integer
        Public mudtKISETU_SET() As udtSEL
    End Class

End Namespace
