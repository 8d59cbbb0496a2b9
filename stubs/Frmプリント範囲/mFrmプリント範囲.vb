' Stand-in for the maker's print-range dialog. On Shown it raises Frmプリント範囲_ShownGo, then lays
' itself out from the arrays the program hands it (range boxes of items 1–23, check box and radio
' groups), checks the ranges (note of the item in the message line, mblnERR_On), passes the
' function keys on through Frmプリント範囲_Out and handles Shift+F1 (担当者) itself.
Imports System.Globalization

Namespace Frmプリント範囲
    Public Class mFrmプリント範囲
        Inherits Form

        Private Const C_F担当 As Integer = 13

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
        ''' <summary>Shift+F1 で担当者番号を聞く画面（OK で閉じたときの txt担当者 を取り込む）</summary>
        Public mfrm担当者入力 As New mFrm担当者入力

        Public chk1_1 As New CheckBox
        Public chk1_2 As New CheckBox
        Public chk1_3 As New CheckBox
        Public chk1_4 As New CheckBox
        Public chk1_5 As New CheckBox
        Public chk1_6 As New CheckBox
        Public chk2_1 As New CheckBox
        Public chk2_2 As New CheckBox
        Public chk2_3 As New CheckBox
        Public chk2_4 As New CheckBox
        Public chk2_5 As New CheckBox
        Public chk2_6 As New CheckBox
        Public rbn1_1 As New RadioButton
        Public rbn1_2 As New RadioButton
        Public rbn1_3 As New RadioButton
        Public rbn1_4 As New RadioButton
        Public rbn1_5 As New RadioButton
        Public rbn1_6 As New RadioButton
        Public rbn2_1 As New RadioButton
        Public rbn2_2 As New RadioButton
        Public rbn2_3 As New RadioButton
        Public rbn2_4 As New RadioButton
        Public rbn2_5 As New RadioButton
        Public WithEvents rbn2_6 As New RadioButton
        Public rbn3_1 As New RadioButton
        Public rbn3_2 As New RadioButton
        Public rbn3_3 As New RadioButton
        Public rbn3_4 As New RadioButton
        Public rbn3_5 As New RadioButton
        Public rbn3_6 As New RadioButton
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

        '項目番号 1–23 ごとのボックスとラベル
        Private mtxtFrom(23) As NnsTextBox.NnsTextBox
        Private mtxtTo(23) As NnsTextBox.NnsTextBox
        Private mlbl項目(23) As Label
        Private mlblから(23) As Label
        'グループ（チェック 1–2, ラジオ 1–3）とその中のボタン 1–6
        Private mgbxChk(2) As GroupBox
        Private mgbxRbn(3) As GroupBox
        Private mchk(2, 6) As CheckBox
        Private mrbn(3, 6) As RadioButton

        Public Sub New()
            Dim intI As Integer
            Dim intJ As Integer

            Me.Text = "プリント範囲"
            Me.ClientSize = New Size(1024, 700)
            Me.KeyPreview = True
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Me.MaximizeBox = False

            mtxtFrom = New NnsTextBox.NnsTextBox() {Nothing, txt店舗From, txt年月From, txt日付From, txt大分類From, txt分類From,
                txt部門From, txt仕入先From, txtメーカーFrom, txt商品From, txt得意先From, txt担当者From, txtクラスFrom, txt委託From,
                txtレポートFrom, txtレジFrom, txt品番From, txtカラーFrom, txtサイズFrom, txt季節From, txt年月日From, txt年月日２From,
                txt年月日３From, txt年月日４From}
            mtxtTo = New NnsTextBox.NnsTextBox() {Nothing, txt店舗To, txt年月To, txt日付To, txt大分類To, txt分類To,
                txt部門To, txt仕入先To, txtメーカーTo, txt商品To, txt得意先To, txt担当者To, txtクラスTo, txt委託To,
                txtレポートTo, txtレジTo, txt品番To, txtカラーTo, txtサイズTo, txt季節To, txt年月日To, txt年月日２To,
                txt年月日３To, txt年月日４To}
            mchk = New CheckBox(,) {{Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing},
                {Nothing, chk1_1, chk1_2, chk1_3, chk1_4, chk1_5, chk1_6},
                {Nothing, chk2_1, chk2_2, chk2_3, chk2_4, chk2_5, chk2_6}}
            mrbn = New RadioButton(,) {{Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing},
                {Nothing, rbn1_1, rbn1_2, rbn1_3, rbn1_4, rbn1_5, rbn1_6},
                {Nothing, rbn2_1, rbn2_2, rbn2_3, rbn2_4, rbn2_5, rbn2_6},
                {Nothing, rbn3_1, rbn3_2, rbn3_3, rbn3_4, rbn3_5, rbn3_6}}

            CntHP.Location = New Point(0, 0)
            CntHP.Width = Me.ClientSize.Width
            CntHP.TabStop = False
            CntFP.Location = New Point((Me.ClientSize.Width - CntFP.Width) \ 2, Me.ClientSize.Height - CntFP.Height - 2)
            CntFP.TabStop = False
            Me.Controls.Add(CntHP)
            Me.Controls.Add(CntFP)

            For intI = 1 To 23
                mlbl項目(intI) = If(intI = 2, lbl年月, New Label)
                mlbl項目(intI).AutoSize = True
                mlbl項目(intI).Visible = False
                mlblから(intI) = New Label With {.Text = "～", .AutoSize = True, .Visible = False}
                mtxtFrom(intI).Visible = False
                mtxtTo(intI).Visible = False
                AddHandler mtxtFrom(intI).Validated, AddressOf subBox_Validated
                AddHandler mtxtTo(intI).Validated, AddressOf subBox_Validated
                Me.Controls.AddRange(New Control() {mlbl項目(intI), mtxtFrom(intI), mlblから(intI), mtxtTo(intI)})
            Next intI

            For intI = 1 To 2
                mgbxChk(intI) = New GroupBox With {.Visible = False, .TabIndex = 200 + intI}
                For intJ = 1 To 6
                    mchk(intI, intJ).AutoSize = True
                    mgbxChk(intI).Controls.Add(mchk(intI, intJ))
                Next intJ
                Me.Controls.Add(mgbxChk(intI))
            Next intI
            For intI = 1 To 3
                mgbxRbn(intI) = New GroupBox With {.Visible = False, .TabIndex = 210 + intI}
                For intJ = 1 To 6
                    mrbn(intI, intJ).AutoSize = True
                    mgbxRbn(intI).Controls.Add(mrbn(intI, intJ))
                Next intJ
                Me.Controls.Add(mgbxRbn(intI))
            Next intI
        End Sub

#Region " 表示 "

        Private Sub mFrmプリント範囲_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
            RaiseEvent Frmプリント範囲_ShownGo()
            If gobjCommDB IsNot Nothing Then glngIni担当者 = CLng(Val(gobjCommDB.Xml初期設定.Xml担当者))
            mblnERR_On = False
            subLayout()
        End Sub

        ''' <summary>配列から範囲ボックス・チェックボックス・ラジオボタンを配置する</summary>
        Private Sub subLayout()
            Dim intI As Integer
            Dim intJ As Integer
            Dim intW As Integer
            Dim txtFirst As TextBox = Nothing
            Dim intFirst As Integer = Integer.MaxValue

            Me.SuspendLayout()
            For intI = 1 To 23
                Dim udt As udt項目Data = fnc項目(intI)
                Dim bln表示 As Boolean = (udt.mintFlag = 1)
                mlbl項目(intI).Visible = bln表示
                mtxtFrom(intI).Visible = bln表示
                mtxtFrom(intI).Enabled = True
                If bln表示 Then
                    intW = Math.Max(40, udt.mintNnsMaxByte * 8 + 12)
                    mlbl項目(intI).Text = Trim(udt.mstrName)
                    mlbl項目(intI).Location = New Point(udt.mintPosX - mlbl項目(intI).PreferredWidth - 4, udt.mintPosY + 4)
                    mlbl項目(intI).BringToFront()
                    mtxtFrom(intI).mintNnsMaxByte = 0
                    mtxtTo(intI).mintNnsMaxByte = 0
                    mtxtFrom(intI).SetBounds(udt.mintPosX, udt.mintPosY, intW, 20)
                    mlblから(intI).Location = New Point(udt.mintPosX + intW + 4, udt.mintPosY + 4)
                    mtxtTo(intI).SetBounds(udt.mintPosX + intW + 26, udt.mintPosY, intW, 20)
                    mtxtFrom(intI).TabIndex = udt.mintIndex * 2
                    mtxtTo(intI).TabIndex = udt.mintIndex * 2 + 1
                    Select Case intI
                        Case 2
                            mtxtFrom(intI).Text = Today.ToString("yyyy/MM", CultureInfo.InvariantCulture)
                            mtxtTo(intI).Text = mtxtFrom(intI).Text
                        Case 3, 20 To 23
                            mtxtFrom(intI).Text = Today.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
                            mtxtTo(intI).Text = mtxtFrom(intI).Text
                        Case Else
                            mtxtFrom(intI).Text = CStr(udt.mlngInitFrom)
                            mtxtTo(intI).Text = CStr(udt.mlngInitTo)
                    End Select
                    If intI = 1 And fnc処理店舗() <> 99999 Then
                        mtxtFrom(intI).Text = CStr(fnc処理店舗())
                        mtxtFrom(intI).Enabled = False
                    End If
                    mtxtFrom(intI).mintNnsMaxByte = udt.mintNnsMaxByte
                    mtxtTo(intI).mintNnsMaxByte = udt.mintNnsMaxByte
                    If mtxtFrom(intI).Enabled And udt.mintIndex < intFirst Then
                        intFirst = udt.mintIndex
                        txtFirst = mtxtFrom(intI)
                    End If
                End If
            Next intI

            For intI = 1 To 2
                Dim udt As udtボックス項目Data = fncボックス(gudtチェックボックス項目Data, intI)
                subGroup_Set(mgbxChk(intI), udt)
                For intJ = 1 To 6
                    subButton_Set(mchk(intI, intJ), udt, intJ)
                    mchk(intI, intJ).Checked = (udt.mintFlag = 1 And fnc選択(udt, intJ))
                Next intJ
            Next intI
            For intI = 1 To 3
                Dim udt As udtボックス項目Data = fncボックス(gudtラジオボックス項目Data, intI)
                subGroup_Set(mgbxRbn(intI), udt)
                For intJ = 1 To 6
                    subButton_Set(mrbn(intI, intJ), udt, intJ)
                    mrbn(intI, intJ).Checked = False
                Next intJ
                For intJ = 1 To 6
                    If udt.mintFlag = 1 And fnc選択(udt, intJ) Then mrbn(intI, intJ).Checked = True
                Next intJ
            Next intI

            For intI = 1 To 23
                sub_To表示(intI)
            Next intI
            Me.ResumeLayout()

            If txtFirst IsNot Nothing Then
                txtFirst.Focus()
                txtFirst.SelectAll()
            End If
        End Sub

        ''' <summary>To ボックスと「～」の表示（日付は期間指定のときだけ）</summary>
        Private Sub sub_To表示(ByVal intI As Integer)
            Dim bln As Boolean = (fnc項目(intI).mintFlag = 1) And fncTo表示(intI)
            mtxtTo(intI).Visible = bln
            mlblから(intI).Visible = bln
        End Sub

        Private Function fncTo表示(ByVal intI As Integer) As Boolean
            If intI = 3 Then Return rbn2_6.Checked
            Return fnc項目(intI).mintToTxtFlag = 1
        End Function

        Private Sub rbn2_6_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbn2_6.CheckedChanged
            sub_To表示(3)
            If mblnERR_On Then fnc範囲チェック()
        End Sub

        Private Sub subGroup_Set(ByVal gbx As GroupBox, ByVal udt As udtボックス項目Data)
            gbx.Visible = (udt.mintFlag = 1)
            If udt.mintFlag <> 1 Then Exit Sub
            gbx.Text = Trim(udt.mstrGbxNm)
            gbx.SetBounds(udt.mintLocationX, udt.mintLocationY, udt.mintSizeWidth, udt.mintSizeHeight)
        End Sub

        Private Sub subButton_Set(ByVal btn As ButtonBase, ByVal udt As udtボックス項目Data, ByVal intN As Integer)
            Dim blnFlag As Boolean
            Dim intX As Integer
            Dim intY As Integer
            Dim strNm As String = ""
            Select Case intN
                Case 1 : blnFlag = udt.mblnchkNm1Flag : intX = udt.mintchkNm1_X : intY = udt.mintchkNm1_Y : strNm = udt.mstrchkNm1
                Case 2 : blnFlag = udt.mblnchkNm2Flag : intX = udt.mintchkNm2_X : intY = udt.mintchkNm2_Y : strNm = udt.mstrchkNm2
                Case 3 : blnFlag = udt.mblnchkNm3Flag : intX = udt.mintchkNm3_X : intY = udt.mintchkNm3_Y : strNm = udt.mstrchkNm3
                Case 4 : blnFlag = udt.mblnchkNm4Flag : intX = udt.mintchkNm4_X : intY = udt.mintchkNm4_Y : strNm = udt.mstrchkNm4
                Case 5 : blnFlag = udt.mblnchkNm5Flag : intX = udt.mintchkNm5_X : intY = udt.mintchkNm5_Y : strNm = udt.mstrchkNm5
                Case 6 : blnFlag = udt.mblnchkNm6Flag : intX = udt.mintchkNm6_X : intY = udt.mintchkNm6_Y : strNm = udt.mstrchkNm6
            End Select
            btn.Visible = blnFlag
            btn.Text = Trim(strNm)
            btn.Location = New Point(intX, intY)
        End Sub

        Private Function fnc選択(ByVal udt As udtボックス項目Data, ByVal intN As Integer) As Boolean
            Select Case intN
                Case 1 : Return udt.mblnchkNm1Flag And udt.mblnchkNm1_Chk
                Case 2 : Return udt.mblnchkNm2Flag And udt.mblnchkNm2_Chk
                Case 3 : Return udt.mblnchkNm3Flag And udt.mblnchkNm3_Chk
                Case 4 : Return udt.mblnchkNm4Flag And udt.mblnchkNm4_Chk
                Case 5 : Return udt.mblnchkNm5Flag And udt.mblnchkNm5_Chk
                Case 6 : Return udt.mblnchkNm6Flag And udt.mblnchkNm6_Chk
            End Select
            Return False
        End Function

        Private Function fnc項目(ByVal intI As Integer) As udt項目Data
            If gudt項目Data Is Nothing OrElse intI > UBound(gudt項目Data) Then Return New udt項目Data
            Return gudt項目Data(intI)
        End Function

        Private Function fncボックス(ByVal udtArr() As udtボックス項目Data, ByVal intI As Integer) As udtボックス項目Data
            If udtArr Is Nothing OrElse intI > UBound(udtArr) Then Return New udtボックス項目Data
            Return udtArr(intI)
        End Function

        ''' <summary>設定の処理店舗（99999 は全店）</summary>
        Private Function fnc処理店舗() As Long
            If gobjCommDB Is Nothing Then Return 99999
            Return CLng(Val(gobjCommDB.Xml初期設定.Xml処理店舗))
        End Function

#End Region

#Region " 範囲チェック "

        Private Sub subBox_Validated(ByVal sender As Object, ByVal e As EventArgs)
            fnc範囲チェック()
        End Sub

        ''' <summary>
        ''' 表示中の全項目を調べ、誤りがあれば最初の項目の注記をメッセージ行に出して mblnERR_On を立てる。
        ''' 誤りがなくなれば mblnERR_On を下ろしてメッセージを消す。
        ''' </summary>
        Public Function fnc範囲チェック() As Boolean
            Dim intI As Integer
            For intI = 1 To 23
                If fnc項目チェック(intI) = False Then
                    mblnERR_On = True
                    CntFP.mcntFPstrMsg = Trim(fnc項目(intI).mstrMemo1)
                    CntFP.cntsubFP_Disp(5)
                    Return False
                End If
            Next intI
            If mblnERR_On Then
                mblnERR_On = False
                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)
            End If
            Return True
        End Function

        Private Function fnc項目チェック(ByVal intI As Integer) As Boolean
            Dim udt As udt項目Data = fnc項目(intI)
            Dim blnTo As Boolean = fncTo表示(intI)
            If udt.mintFlag <> 1 Then Return True
            Select Case intI
                Case 2, 3, 20 To 23
                    Dim strFmt As String = If(intI = 2, "yyyy/MM", "yyyy/MM/dd")
                    Dim dtFrom As Date
                    Dim dtTo As Date
                    If Not Date.TryParseExact(Trim(mtxtFrom(intI).Text), strFmt, CultureInfo.InvariantCulture, DateTimeStyles.None, dtFrom) Then Return False
                    If Not blnTo Then Return True
                    If Not Date.TryParseExact(Trim(mtxtTo(intI).Text), strFmt, CultureInfo.InvariantCulture, DateTimeStyles.None, dtTo) Then Return False
                    Return dtFrom <= dtTo
                Case Else
                    Dim lngFrom As Long
                    Dim lngTo As Long
                    If Not fnc数値範囲(mtxtFrom(intI).Text, udt, lngFrom) Then Return False
                    If Not blnTo Then Return True
                    If Not fnc数値範囲(mtxtTo(intI).Text, udt, lngTo) Then Return False
                    Return lngFrom <= lngTo
            End Select
        End Function

        Private Function fnc数値範囲(ByVal strText As String, ByVal udt As udt項目Data, ByRef lngVal As Long) As Boolean
            If Not Long.TryParse(Trim(strText), NumberStyles.None, CultureInfo.InvariantCulture, lngVal) Then Return False
            Return lngVal >= udt.mlngInitFrom And lngVal <= udt.mlngInitTo
        End Function

#End Region

#Region " ファンクションキー "

        ''' <summary>Fkey(1–24) をキーパネルの有効フラグに写して描き直す</summary>
        Public Sub subFkey_Function()
            Dim intI As Integer
            For intI = 1 To 24
                CntFP.mcntFPintF_FUNC(intI) = Fkey(intI)
            Next intI
            CntFP.cntsubFP_Disp(1)
        End Sub

        Private Sub mFrmプリント範囲_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
                Dim intKey As Integer = CInt(e.KeyCode) - CInt(Keys.F1) + 1
                If e.Shift Then intKey += 12
                e.Handled = True
                CntFP.cntFkey_Down_Chk(intKey)
            End If
        End Sub

        Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
            fnc範囲チェック()
            If e = C_F担当 Then
                sub担当者入力()
            Else
                RaiseEvent Frmプリント範囲_Out(e)
            End If
        End Sub

        ''' <summary>担当者番号を聞き、0–99999 ならば glngIni担当者 とヘッダーに反映する</summary>
        Private Sub sub担当者入力()
            Dim lng担当者 As Long
            mfrm担当者入力.txt担当者.Text = Format(glngIni担当者, "00000")
            If mfrm担当者入力.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If Not Long.TryParse(Trim(mfrm担当者入力.txt担当者.Text), NumberStyles.None, CultureInfo.InvariantCulture, lng担当者) Then Exit Sub
            If lng担当者 > 99999 Then Exit Sub
            glngIni担当者 = lng担当者
            CntHP.mcntHP_NAME(8) = Format(lng担当者, "00000")
            CntHP.mcntHP_Disp()
        End Sub

#End Region

    End Class
End Namespace
