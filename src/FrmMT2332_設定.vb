''' <summary>
''' Sets up the screen's header and function-key bar when the form is shown, then runs a password
''' check before the screen can be used. The Shown handler resets both bars, titles the header,
''' enables and colours F1, F3 and F12, copies the enabled flags into Fkey, draws the bar and only
''' then calls sub処理開始. Key presses F1–F12 are forwarded to the bar as numbers 1–12, and of those
''' numbers only F終了 has an action here, which closes the form.
''' </summary>
Public Class FrmMT2332_設定

#Region " Const "

    ''F1
    Private Const F終了 As Integer = 1
    ''F3
    Private Const F中止 As Integer = 3
    ''F12
    Private Const F実行 As Integer = 12

#End Region

#Region " Variable  "

    ''' <summary>
    ''' Indexed 0 to 24; the Shown handler copies the bar's enabled flags into slots 1–24 only, so
    ''' slot 0 keeps its default False.
    ''' </summary>
    Private Fkey(24) As Boolean

#End Region

#Region "フォームロード"

    Private Sub FrmMT2332_設定_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim ii As Int32

        '印刷条件画面起動時
        '集計条件を設定する

        Call CntHP.mcntHP_Init()
        Call CntFP.mcntFP_Init()

        CntHP.mcntHP_NAME(0) = "メーカー別仕入詳細表 設定"
        CntHP.mcntHP_Disp()

        ''FＫey
        '   F1 
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(F終了) = True
        CntFP.mcntFPstrL_NAME(F終了) = "F1"
        CntFP.mcntFPstrB_NAME(F終了) = "終了"
        CntFP.mcntFPcolBColor(F終了) = Color.LightCoral
        CntFP.mcntFPcolFColor(F終了) = Color.Black

        '   F3
        CntFP.mcntFPintF_FUNC(F中止) = True
        CntFP.mcntFPstrL_NAME(F中止) = "F3"
        CntFP.mcntFPstrB_NAME(F中止) = "中止"
        CntFP.mcntFPcolBColor(F中止) = Color.LightPink
        CntFP.mcntFPcolFColor(F中止) = Color.Red


        '   F12
        CntFP.mcntFPintF_FUNC(F実行) = True
        CntFP.mcntFPstrL_NAME(F実行) = "F12"
        CntFP.mcntFPstrB_NAME(F実行) = "実行"
        CntFP.mcntFPcolBColor(F実行) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(F実行) = Color.DarkGreen

        For ii = 1 To 24
            Fkey(ii) = CntFP.mcntFPintF_FUNC(ii)
        Next ii

        Call CntFP.cntsubFP_Disp(1)

        Call sub処理開始()

    End Sub
#End Region

#Region " キーイベント処理 "
    ''キーイベント処理

    Private Sub FrmMT2332_設定_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Keys.F1 to Keys.F12 are consecutive enum values, so F1 maps to 1, F3 to 3 and F12 to 12,
        ' the same numbering the F終了, F中止 and F実行 constants use.
        If (Keys.F1 <= e.KeyCode) And (e.KeyCode <= Keys.F12) Then
            Call CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        End If

    End Sub

#End Region

#Region "FｷｰClick処理 "

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        Select Case e
            Case F終了
                ' 終了
                Me.Close()
            Case F中止
            Case F実行
        End Select

    End Sub

#End Region

#Region " サブルーチン "

    Private Sub sub処理開始()

        ''スーパーパスワードチェック　スーパーパスワードでない場合はプログラムを終了する
        gobjPassWord.ShowDialog()
        ' The form stays open only when the dialog's mintPassWord equals gintIniSuperPassWord; any
        ' other value shows the message and closes the form.
        If gobjPassWord.mintPassWord = gintIniSuperPassWord Then
        Else
            MsgBox("パスワードが違います。処理を終了します。")
            Me.Close()
        End If
        ''スーパーパスワードチェック　ここまで


    End Sub

#End Region

End Class
