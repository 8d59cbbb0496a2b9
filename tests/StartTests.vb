Imports System.Reflection

''' <summary>Start, the print-range dialog's checks, 担当者 (Shift+F1), 設定 (Shift+F5) and 終了 (F1).</summary>
Public Class StartTests

    Private Shared ReadOnly mShift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    Private Shared Function Settings() As NnsComm.clsXml初期設定
        Dim objIni As New NnsComm.clsCommDB With {.mstrPATH = ProgramRun.AppPath}
        objIni.pfc共通開始(Nothing)
        Return objIni.Xml初期設定
    End Function

    <Fact>
    Public Sub StartWritesTheMissingLayoutAndShowsTheDialog()
        ' The start has to write the layout itself, because no old file can exist.
        File.Delete(ProgramRun.LayoutFile)
        ProgramRun.WriteSettings()
        Dim strHeader As String() = Nothing
        Dim strKeys As String() = Nothing
        Dim blnShown As Boolean() = Nothing
        Dim run As New ProgramRun
        run.AndThen(Sub()
                        With ProgramRun.Dialog
                            strHeader = {.CntHP.mcntHP_NAME(0), .CntHP.mcntHP_NAME(1), .CntHP.mcntHP_NAME(8)}
                            ' A "-" is added to any key whose function is disabled, so the
                            ' expected names with no "-" mean all eight keys are enabled.
                            strKeys = {1, 3, 5, 6, 7, 8, 13, 17}.Select(Function(n) .CntFP.mcntFPstrB_NAME(n) & If(.CntFP.mcntFPintF_FUNC(n), "", "-")).ToArray
                            blnShown = {.txt店舗From.Visible, .txt店舗To.Visible, .txt年月From.Visible, .txt日付From.Visible, .txtメーカーTo.Visible,
                                        .txt大分類From.Visible, .chk1_1.Checked, .chk1_2.Checked, .rbn2_6.Checked, .txt日付To.Visible}
                        End With
                    End Sub).Key(1).Run()

        Assert.Equal({"メーカー別仕入詳細表", "サンプル商事株式会社", "00001"}, strHeader)
        Assert.Equal({"終了", "中止", "表示", "即印字", "ＰＤＦ", "ＣＳＶ", "担当者", "設定"}, strKeys)
        ' Of the ten flags, only txt大分類From is expected hidden; the two check boxes and rbn2_6 are
        ' expected checked on start.
        Assert.Equal({True, True, True, True, True, False, True, True, True, True}, blnShown)
        Assert.True(File.Exists(ProgramRun.LayoutFile))
    End Sub

    <Fact>
    Public Sub AnEditedLayoutShowsOnTheNextStart()
        ProgramRun.WriteSettings()
        ' One plain run makes sure the layout file exists before it is edited.
        Call New ProgramRun().Key(1).Run()
        Dim strLayout As String = File.ReadAllText(ProgramRun.LayoutFile, mShift_JIS)
        File.WriteAllText(ProgramRun.LayoutFile, strLayout.Replace("Dummy,店舗コード*:   ,0001,003,0270,0124", "Dummy,店番号*:       ,0001,003,0400,0124"), mShift_JIS)
        Dim intLeft As Integer
        Dim lstLabels As New List(Of String)
        Dim run As New ProgramRun
        run.AndThen(Sub()
                        intLeft = ProgramRun.Dialog.txt店舗From.Left
                        For Each ctl As Control In ProgramRun.Dialog.Controls
                            If TypeOf ctl Is Label Then lstLabels.Add(ctl.Text.Trim)
                        Next
                    End Sub).Key(1).Run()
        ' Deleted so later starts write the default layout again.
        File.Delete(ProgramRun.LayoutFile)

        Assert.Equal(400, intLeft)
        Assert.Contains("店番号*:", lstLabels)
        Assert.DoesNotContain("店舗コード*:", lstLabels)
    End Sub

    ''' <summary>The command line picks the 期間指定 radio: 1–6 as given, anything else 6.</summary>
    <Fact>
    Public Sub CommandLineArgumentPicksThePeriod()
        Dim lstChosen As New List(Of Integer)
        ' The form is built and the private method called on the UI thread.
        UiThread.Invoke(Sub()
                            Dim frm As New mFrmMT2332
                            Dim subCommand As MethodInfo = GetType(mFrmMT2332).GetMethod("subCommand_処理", BindingFlags.Instance Or BindingFlags.NonPublic)
                            For Each strArg As String In {"3", "1", "x", Nothing, "0", "7", "-2"}
                                ' Each argument gets a new dialog and a new radio array, so no
                                ' choice is left over from the one before; only element 2 has
                                ' mintFlag set to 1.
                                gFrmプリント範囲 = New Frmプリント範囲.mFrmプリント範囲
                                ReDim gFrmプリント範囲.gudtラジオボックス項目Data(3)
                                gFrmプリント範囲.gudtラジオボックス項目Data(2).mintFlag = 1
                                gudtCommandData(1).mstrConnand = strArg
                                subCommand.Invoke(frm, Nothing)
                                With gFrmプリント範囲.gudtラジオボックス項目Data(2)
                                    ' The leading False moves the index up by one, so the result
                                    ' is the radio number 1–6, or -1 when none is checked; "3"
                                    ' gives 3, and "x", Nothing, "0", "7" and "-2" give 6.
                                    lstChosen.Add(Array.IndexOf({False, .mblnchkNm1_Chk, .mblnchkNm2_Chk, .mblnchkNm3_Chk, .mblnchkNm4_Chk, .mblnchkNm5_Chk, .mblnchkNm6_Chk}, True))
                                End With
                            Next
                            frm.Dispose()
                        End Sub)
        Assert.Equal({3, 1, 6, 6, 6, 6, 6}, lstChosen)
    End Sub

    <Fact>
    Public Sub OutputIsRefusedWithMessage17WhileTheCriteriaAreWrong()
        ProgramRun.WriteSettings()
        Dim lstMsg As New List(Of String)
        Dim run As New ProgramRun
        ' A file answer is ready, so a CSV that got past the checks would ask for a name and fill
        ' AskedName.
        run.CommDB.AnswerFile = Path.Combine(Path.GetTempPath(), "refused.csv")
        ' Each message is stored and then cleared, so every check sees only the message of its own
        ' key.
        Dim keep As Action = Sub()
                                 lstMsg.Add(ProgramRun.Dialog.CntFP.mcntFPstrMsg)
                                 ProgramRun.Dialog.CntFP.mcntFPstrMsg = ""
                             End Sub
        ' Three wrong inputs in turn: a store code with a letter (F5), a From store above its To
        ' (F8), and both check boxes cleared (F6). Each one has to leave message 17, and the first
        ' also sets mblnERR_On.
        run.AndThen(Sub() ProgramRun.Dialog.txt店舗From.Text = "1a").Key(5).AndThen(keep) _
           .AndThen(Sub() lstMsg.Add(ProgramRun.Dialog.mblnERR_On.ToString)) _
           .AndThen(Sub()
                        ProgramRun.Dialog.txt店舗From.Text = "5"
                        ProgramRun.Dialog.txt店舗To.Text = "2"
                    End Sub).Key(8).AndThen(keep) _
           .AndThen(Sub()
                        ProgramRun.Dialog.txt店舗To.Text = "9"
                        ProgramRun.Dialog.chk1_1.Checked = False
                        ProgramRun.Dialog.chk1_2.Checked = False
                    End Sub).Key(6).AndThen(keep).Key(1).Run()

        Assert.Equal({"入力内容に誤りがあります。確認してください。", "True", "入力内容に誤りがあります。確認してください。", "入力内容に誤りがあります。確認してください。"}, lstMsg)
        Assert.Null(run.CommDB.AskedName)
    End Sub

    <Fact>
    Public Sub StaffNumberChangedWithShiftF1IsWrittenBackOnF1()
        ProgramRun.WriteSettings()
        Dim strShown As String = Nothing
        Dim run As New ProgramRun
        run.AndThen(Sub()
                        ' The handler is added before Shift+F1 opens the form, so the number is
                        ' typed and confirmed as soon as the form shows.
                        Dim frm As Form = ProgramRun.Dialog.mfrm担当者入力
                        AddHandler frm.Shown, Sub()
                                                  ProgramRun.Dialog.mfrm担当者入力.txt担当者.Text = "42"
                                                  ProgramRun.Dialog.mfrm担当者入力.btnOK.PerformClick()
                                              End Sub
                    End Sub).Key(13) _
           .AndThen(Sub() strShown = ProgramRun.Dialog.CntHP.mcntHP_NAME(8)).Key(1).Run()

        Assert.Equal("00042", strShown)
        Assert.Equal("00042", Settings().Xml担当者)
    End Sub

    <Fact>
    Public Sub SettingsScreenOpensOnlyWithTheSuperPassword()
        ProgramRun.WriteSettings()
        Dim strPassWord As String = "4649"
        Dim lstOpen As New List(Of Boolean)
        Dim run As New ProgramRun
        run.AndThen(Sub() AddHandler gobjPassWord.Shown, Sub() gobjPassWord.BeginInvoke(Sub()
                                                                                           gobjPassWord.txtPassWord.Text = strPassWord
                                                                                           gobjPassWord.btnOK.PerformClick()
                                                                                       End Sub))
        run.Key(17).OnForm(Of FrmMT2332_設定)(Sub(frm)
                                                lstOpen.Add(frm.Visible)
                                                ' Function key 1 on the settings form closes it, so
                                                ' the next check expects no open settings form.
                                                frm.CntFP.cntFkey_Down_Chk(1)
                                            End Sub) _
           .AndThen(Sub()
                        lstOpen.Add(Application.OpenForms.OfType(Of FrmMT2332_設定).Any)
                        strPassWord = "1111"
                    End Sub).Key(17) _
           .AndThen(Sub() lstOpen.Add(Application.OpenForms.OfType(Of FrmMT2332_設定).Any)).Key(1).Run()

        ' The first attempt opens the form; after closing it none is open, and the wrong password
        ' opens none.
        Assert.Equal({True, False, False}, lstOpen)
        ' Only the wrong password leaves a message; the right one leaves none.
        Assert.Equal({"パスワードが違います。処理を終了します。"}, run.Messages)
    End Sub

End Class
