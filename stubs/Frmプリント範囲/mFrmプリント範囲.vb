Namespace Frmプリント範囲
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
        Public mintNnsMaxByte As Integer
        Public mintCopyFlag As Integer
        Public mstrMemo1 As String
        Public mstrMemo2 As String
    End Structure
    Public Structure udtボックス項目Data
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
        Public mblnchkNm1_Chk As Boolean
        Public mblnchkNm2Flag As Boolean
        Public mintchkNm2_X As Integer
        Public mintchkNm2_Y As Integer
        Public mstrchkNm2 As String
        Public mblnchkNm2_Chk As Boolean
        Public mblnchkNm3Flag As Boolean
        Public mintchkNm3_X As Integer
        Public mintchkNm3_Y As Integer
        Public mstrchkNm3 As String
        Public mblnchkNm3_Chk As Boolean
        Public mblnchkNm4Flag As Boolean
        Public mintchkNm4_X As Integer
        Public mintchkNm4_Y As Integer
        Public mstrchkNm4 As String
        Public mblnchkNm4_Chk As Boolean
        Public mblnchkNm5Flag As Boolean
        Public mintchkNm5_X As Integer
        Public mintchkNm5_Y As Integer
        Public mstrchkNm5 As String
        Public mblnchkNm5_Chk As Boolean
        Public mblnchkNm6Flag As Boolean
        Public mintchkNm6_X As Integer
        Public mintchkNm6_Y As Integer
        Public mstrchkNm6 As String
        Public mblnchkNm6_Chk As Boolean
        Public mstrchkNm7 As String
        Public mstrchkNm8 As String
    End Structure
    Public Structure udt帳票ヘッダー項目Data
        Public mstrHeaderNm1 As String
        Public mstrHeaderNm2 As String
        Public mstrHeaderNm3 As String
        Public mstrHeaderNm4 As String
        Public mstrHeaderNm5 As String
        Public mstrHeaderNm6 As String
        Public mstrHeaderNm7 As String
        Public mstrHeaderNm8 As String
        Public mstrHeaderNm9 As String
        Public mstrHeaderNm10 As String
        Public mstrHeaderNm11 As String
        Public mstrHeaderNm12 As String
        Public mstrHeaderNm13 As String
        Public mstrHeaderNm14 As String
        Public mstrHeaderNm15 As String
        Public mstrHeaderNm16 As String
        Public mstrHeaderNm17 As String
        Public mstrHeaderNm18 As String
        Public mstrHeaderNm19 As String
        Public mstrHeaderNm20 As String
        Public mstrHeaderNm21 As String
        Public mstrHeaderNm22 As String
        Public mstrHeaderNm23 As String
        Public mstrHeaderNm24 As String
        Public mstrHeaderNm25 As String
        Public mstrHeaderNm26 As String
        Public mstrHeaderNm27 As String
        Public mstrHeaderNm28 As String
        Public mstrHeaderNm29 As String
        Public mstrHeaderNm30 As String
    End Structure
    Public Structure udtCommandData
        Public mstrConnand As String
    End Structure
    Public Class mFrmプリント範囲
        Inherits Form
        Public Event Frmプリント範囲_Out(ByVal e As Integer)
        Public Event Frmプリント範囲_ShownGo()
        Public WithEvents CntFP As New cntFkeyPanel86.cntFkeyPanel86
        Public CntHP As New cntHaedPanel86.cntHeadPanel86
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public gobjCommDB As NnsComm.clsCommDB
        Public mstr画面定義_File As String
        Public gudt項目Data() As udt項目Data
        Public gudtチェックボックス項目Data() As udtボックス項目Data
        Public gudtラジオボックス項目Data() As udtボックス項目Data
        Public gudtCommandData() As udtCommandData
        Public Fkey(24) As Boolean
        Public mblnChk_Cancel As Boolean
        Public mblnERR_On As Boolean
        Public glngIni担当者 As Long
        Public chk1_1 As New CheckBox
        Public chk1_2 As New CheckBox
        Public rbn1_1 As New RadioButton
        Public rbn1_2 As New RadioButton
        Public rbn2_1 As New RadioButton
        Public rbn2_2 As New RadioButton
        Public rbn2_3 As New RadioButton
        Public rbn2_4 As New RadioButton
        Public rbn2_5 As New RadioButton
        Public rbn2_6 As New RadioButton
        Public lbl年月 As New Label
        Public txtカラーFrom As New NnsTextBox.NnsTextBox
        Public txtカラーTo As New NnsTextBox.NnsTextBox
        Public txtクラスFrom As New NnsTextBox.NnsTextBox
        Public txtクラスTo As New NnsTextBox.NnsTextBox
        Public txtサイズFrom As New NnsTextBox.NnsTextBox
        Public txtサイズTo As New NnsTextBox.NnsTextBox
        Public txtメーカーFrom As New NnsTextBox.NnsTextBox
        Public txtメーカーTo As New NnsTextBox.NnsTextBox
        Public txtレジFrom As New NnsTextBox.NnsTextBox
        Public txtレジTo As New NnsTextBox.NnsTextBox
        Public txtレポートFrom As New NnsTextBox.NnsTextBox
        Public txtレポートTo As New NnsTextBox.NnsTextBox
        Public txt仕入先From As New NnsTextBox.NnsTextBox
        Public txt仕入先To As New NnsTextBox.NnsTextBox
        Public txt分類From As New NnsTextBox.NnsTextBox
        Public txt分類To As New NnsTextBox.NnsTextBox
        Public txt品番From As New NnsTextBox.NnsTextBox
        Public txt品番To As New NnsTextBox.NnsTextBox
        Public txt商品From As New NnsTextBox.NnsTextBox
        Public txt商品To As New NnsTextBox.NnsTextBox
        Public txt大分類From As New NnsTextBox.NnsTextBox
        Public txt大分類To As New NnsTextBox.NnsTextBox
        Public txt委託From As New NnsTextBox.NnsTextBox
        Public txt委託To As New NnsTextBox.NnsTextBox
        Public txt季節From As New NnsTextBox.NnsTextBox
        Public txt季節To As New NnsTextBox.NnsTextBox
        Public txt年月From As New NnsTextBox.NnsTextBox
        Public txt年月To As New NnsTextBox.NnsTextBox
        Public txt年月日From As New NnsTextBox.NnsTextBox
        Public txt年月日To As New NnsTextBox.NnsTextBox
        Public txt年月日２From As New NnsTextBox.NnsTextBox
        Public txt年月日２To As New NnsTextBox.NnsTextBox
        Public txt年月日３From As New NnsTextBox.NnsTextBox
        Public txt年月日３To As New NnsTextBox.NnsTextBox
        Public txt年月日４From As New NnsTextBox.NnsTextBox
        Public txt年月日４To As New NnsTextBox.NnsTextBox
        Public txt店舗From As New NnsTextBox.NnsTextBox
        Public txt店舗To As New NnsTextBox.NnsTextBox
        Public txt得意先From As New NnsTextBox.NnsTextBox
        Public txt得意先To As New NnsTextBox.NnsTextBox
        Public txt担当者From As New NnsTextBox.NnsTextBox
        Public txt担当者To As New NnsTextBox.NnsTextBox
        Public txt日付From As New NnsTextBox.NnsTextBox
        Public txt日付To As New NnsTextBox.NnsTextBox
        Public txt部門From As New NnsTextBox.NnsTextBox
        Public txt部門To As New NnsTextBox.NnsTextBox
        Public Sub subFkey_Function()
        End Sub
    End Class
End Namespace
