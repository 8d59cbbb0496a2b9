' Drives the output side of a report screen whose range criteria live on the shared range form
' gFrmプリント範囲. A function-key number enters gFrmプリント範囲_Out, which stores the radio-button choices
' in globals and checks preconditions through fnc実行条件チェック. After an extraction step, it prints,
' prints immediately, writes a PDF or writes a CSV, depending on the record count mdecRec_Cnt. The
' yearly and daily data routines each run the summary form gFrm集計明細 twice, once for the entered
' period and once for the same period a year earlier, add the row counts to mdecRec_Cnt and store
' each result under its own slot number. Before each run, sub集計明細_共通項目作成 rebuilds the summary
' parameters from the range form, so the date range must be set after that call.
Option Strict Off
Option Explicit On

Partial Public Class mFrmMT2332
    Inherits System.Windows.Forms.Form

    '=========================================================================================
    '　機能：呼び出しフォームの表示
    '　引数：ARG1 - Integer - [I/ ] ファンクション番号。gFrmプリント範囲.CntFp_P_Clickに定数が定義される。
    '　戻値：なし
    '=========================================================================================
    Private Sub gFrmプリント範囲_Out(ByVal e As Integer)

        ' Handles one function-key number e by comparing it with the constants C_F設定, C_F終了,
        ' C_F印刷, C_F即印刷, C_FＰＤＦ and C_FＣＳＶ. Any other value only resets the progress and message
        ' and refreshes the radio flags. frmPT is built up front, but only the print,
        ' immediate-print and PDF branches show it, each setting gintPrintType to 1, 2 or 3 just
        ' before doing so.
        Dim frmPT As New mFrmRptPrint
        Dim frm設定 As FrmMT2332_設定
        Dim intRet As Integer
        Dim frm As Frmプリント範囲.mFrmプリント範囲 = gFrmプリント範囲

        With frm
            ' The progress value goes back to 0 and the message line is blanked before any branch
            ' runs, so output from an earlier key press does not stay on screen.
            .CntFP.mcntFPintPbar(1) = 0
            .CntFP.cntsubFP_Disp(6)
            .CntFP.mcntFPstrMsg = ""
            .CntFP.cntsubFP_Disp(5)


            ' Both flags start at 0, so a group with no checked button stores 0 rather than an
            ' older value. Example: with rbn2_4 checked and nothing checked in the first group,
            ' gintRbnFlag2 is 4 and gintRbnFlag1 is 0.
            gintRbnFlag1 = 0
            gintRbnFlag2 = 0

            If gFrmプリント範囲.rbn1_1.Checked = True Then
                gintRbnFlag1 = 1
            ElseIf gFrmプリント範囲.rbn1_2.Checked = True Then
                gintRbnFlag1 = 2
            End If

            If gFrmプリント範囲.rbn2_1.Checked = True Then
                gintRbnFlag2 = 1
            ElseIf gFrmプリント範囲.rbn2_2.Checked = True Then
                gintRbnFlag2 = 2
            ElseIf gFrmプリント範囲.rbn2_3.Checked = True Then
                gintRbnFlag2 = 3
            ElseIf gFrmプリント範囲.rbn2_4.Checked = True Then
                gintRbnFlag2 = 4
            ElseIf gFrmプリント範囲.rbn2_5.Checked = True Then
                gintRbnFlag2 = 5
            ElseIf gFrmプリント範囲.rbn2_6.Checked = True Then
                gintRbnFlag2 = 6
            End If

            ' The flags are copied into the type globals for every key, including settings and
            ' close, before the Select runs.
            gintRbn1_Type = gintRbnFlag1
            gintRbn2_Type = gintRbnFlag2

            Select Case e

                Case C_F設定
                    ' The settings dialog is modal. Only after it closes and is disposed is
                    ' cntsubFP_Disp(1) called on the range form's control.
                    frm設定 = New FrmMT2332_設定
                    frm設定.ShowDialog()
                    frm設定.Dispose()
                    frm設定 = Nothing
                    .CntFP.cntsubFP_Disp(1)

                Case C_F終了
                    ' The person-in-charge value held on the range form is copied into the global
                    ' before both forms close, the range form first.
                    glngIni担当者 = .glngIni担当者
                    .Close()
                    Me.Close()

                Case C_F印刷
                    ' Each output branch keeps the same order: check preconditions, run
                    ' subプリント実行処理, then output only when mdecRec_Cnt is above zero.
                    If fnc実行条件チェック() Then

                        'プリント実行処理
                        subプリント実行処理()
                        If mdecRec_Cnt > 0 Then
                            gintPrintType = 1
                            frmPT.ShowDialog()
                            frmPT.Dispose()
                            frmPT = Nothing
                        End If

                    End If

                Case C_F即印刷
                    If fnc実行条件チェック() Then

                        'プリント実行処理
                        subプリント実行処理()
                        If mdecRec_Cnt > 0 Then


                            With gobjCommDB
                                ' Message 24 is set before the dialog and message 25 after it.
                                ' When FncGET_MSG returns False, the previous text stays in place.
                                If .FncGET_MSG(24, 24) = True Then
                                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                                End If
                            End With

                            .CntFP.cntsubFP_Disp(5)
                            ' Refresh repaints the control at once, so the message is visible
                            ' before the modal dialog takes over the UI thread.
                            .CntFP.Refresh()


                            gintPrintType = 2
                            frmPT.ShowDialog()
                            frmPT.Dispose()
                            frmPT = Nothing


                            With gobjCommDB
                                If .FncGET_MSG(25, 25) = True Then
                                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                                End If
                            End With

                            .CntFP.cntsubFP_Disp(5)
                            .CntFP.Refresh()

                        End If
                    End If

                Case C_FＰＤＦ
                    If fnc実行条件チェック() Then


                        'プリント実行処理
                        subプリント実行処理()
                        If mdecRec_Cnt > 0 Then

                            'PDFファイルの生成
                            With gobjCommDB
                                ' Message 28 is shown while subPDFFile_Out runs. Only a return
                                ' value of 0 leads to frmPT with type 3; any other value skips the
                                ' dialog.
                                If .FncGET_MSG(28, 28) Then gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                            End With
                            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

                            intRet = subPDFFile_Out()
                            If intRet = 0 Then
                                gintPrintType = 3
                                frmPT.ShowDialog()
                                frmPT.Dispose()
                                frmPT = Nothing
                            End If

                        Else
                            With gobjCommDB
                                ' With no records, the message line is blanked instead of showing
                                ' a message text.
                                gFrmプリント範囲.CntFP.mcntFPstrMsg = ""
                            End With
                            .CntFP.cntsubFP_Disp(5)
                        End If
                    End If
                Case C_FＣＳＶ
                    If fnc実行条件チェック() Then
                        'プリント実行処理
                        subプリント実行処理()
                        ' CSV output does not use frmPT or gintPrintType. With zero records, the
                        ' message is cleared instead.
                        If mdecRec_Cnt > 0 Then
                            'ＣＳＶ書出処理
                            subＣＳＶ書出処理()
                        Else
                            .CntFP.mcntFPstrMsg = ""
                            .CntFP.cntsubFP_Disp(5)
                        End If
                    End If

            End Select

        End With

        frm = Nothing
        e = 0

    End Sub

    '------------------------------------------------------------------------------------------
    Private Function fnc実行条件チェック() As Boolean
        '------------------------------------------------------------------------------------------

        Dim frm As Frmプリント範囲.mFrmプリント範囲 = gFrmプリント範囲

        'プリント範囲オブジェクトへの参照をセット
        With frm
            ' Output is refused while the form's error flag is set; both refusals show message
            ' number 17.
            If .mblnERR_On = True Then

                With gobjCommDB
                    If .FncGET_MSG(17, 17) Then gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End With
                .CntFP.cntsubFP_Disp(5)
                fnc実行条件チェック = False
                Exit Function
            End If

            ' Output needs at least one of chk1_1 and chk1_2 checked; with both unchecked the
            ' result is False and message 17 is shown. The error flag is tested first and shows
            ' the same message.
            If .chk1_1.Checked = False And .chk1_2.Checked = False Then
                With gobjCommDB
                    If .FncGET_MSG(17, 17) Then gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End With
                .CntFP.cntsubFP_Disp(5)
                fnc実行条件チェック = False
                Exit Function
            End If
        End With

        frm = Nothing

        ' True only when neither refusal applied. Every output branch skips extraction entirely on
        ' False.
        fnc実行条件チェック = True
    End Function


    '------------------------------------------------------------------------------------------
    Public Sub sub年次ﾃﾞｰﾀ取得()
        '------------------------------------------------------------------------------------------
        Dim strDate As Date
        ' Runs two extractions for yearly data, first the year range and then the range one year
        ' back, stored as slots 9 and 10. The progress value moves through 2, 3, 4 and 5 around
        ' the steps.
        Dim endDate As Date
        Dim frm As Frmプリント範囲.mFrmプリント範囲 = gFrmプリント範囲

        '->配列でセット
        sub集計明細_共通項目作成()

        '開始フラグセット
        With frm
            .CntFP.mcntFPintPbar(1) = 2
            .CntFP.cntsubFP_Disp(6)
        End With

        With gFrm集計明細
            ' The year range comes from gobj日付管理 as it stands on entry. sub集計明細_共通項目作成 has just
            ' reset the parameters, so these bounds must be set after that call.
            .gPara基本(1).lngFrom = gobj日付管理.mintStart年日付
            .gPara基本(1).lngTo = gobj日付管理.mintEnd年日付
            ' ShowDialog runs the summary form modally. Its row count is added, not assigned, so
            ' mdecRec_Cnt accumulates both runs on top of whatever it held before.
            .ShowDialog()

            '再抽出用のレコード件数を取得
            mdecRec_Cnt += .gudtOutTable_1.Rows.Count
        End With

        '-> データテーブルを出力用のメインデータテーブルにセット
        subdtbData_To_dtbMain_Syori(9)

        'Pパラメータセット
        With frm
            .CntFP.mcntFPintPbar(1) = 3
            .CntFP.cntsubFP_Disp(6)
        End With
        ' *** 日付計算の初期値を設定 ***
        gobj日付管理.mint週開始 = gintIni週開始曜日
        gobj日付管理.mint期首 = gint期首
        gobj日付管理.mint締日 = gint締日

        strDate = CDate(frm.txt日付From.Text)
        ' Both start and end are taken from txt日付From and moved back one year. Date.AddYears turns
        ' February 29 into February 28 when the target year has no leap day.
        strDate = strDate.AddYears(-1)

        endDate = CDate(frm.txt日付From.Text)
        endDate = endDate.AddYears(-1)

        ' The Date is turned into text by implicit conversion, so the result follows the current
        ' short-date format. With a yyyy/MM/dd format, 2024/05/10 minus one year becomes 20230510.
        gobj日付管理.mintStartDate = Replace(strDate, "/", "")
        gobj日付管理.mintEndDate = Replace(endDate, "/", "")

        ' These two calls recompute the ranges from the dates above. The second extraction then
        ' reads mintStart年日付 and mintEnd年日付.
        gobj日付管理.Fnc日付範囲取得()
        gobj日付管理.Fnc年月範囲取得()

        ' -> 配列を表示用にセット
        sub集計明細_共通項目作成()

        'Pパラメータセット
        With frm
            .CntFP.mcntFPintPbar(1) = 4
            .CntFP.cntsubFP_Disp(6)
        End With

        With gFrm集計明細
            .gPara基本(1).lngFrom = gobj日付管理.mintStart年日付
            .gPara基本(1).lngTo = gobj日付管理.mintEnd年日付
            .ShowDialog()

            '再抽出用のレコード件数を取得
            mdecRec_Cnt += .gudtOutTable_1.Rows.Count
        End With

        ' -> データテーブルを出力用のメインデータテーブルにセット
        subdtbData_To_dtbMain_Syori(10)

        'Pパラメータセット
        With frm
            .CntFP.mcntFPintPbar(1) = 5
            .CntFP.cntsubFP_Disp(6)
        End With

        frm = Nothing
    End Sub


    '------------------------------------------------------------------------------------------

    Public Sub sub日次ﾃﾞｰﾀ取得()
        '------------------------------------------------------------------------------------------
        Dim strDate As Date
        ' Uses the same two-pass pattern for a single day: first the day in txt日付From, then the
        ' same day one year earlier, stored as slots 1 and 2.
        Dim endDate As Date
        Dim frm As Frmプリント範囲.mFrmプリント範囲 = gFrmプリント範囲


        '->配列でセット
        sub集計明細_共通項目作成()

        With frm
            .CntFP.mcntFPintPbar(1) = 2
            .CntFP.cntsubFP_Disp(6)
        End With

        With gFrm集計明細
            ' From and To both come from txt日付From, so the first run covers exactly one day. For
            ' example, "2024/05/10" becomes 20240510 once the slashes are removed.
            .gPara基本(1).lngFrom = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
            .gPara基本(1).lngTo = CLng(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
            .ShowDialog()

            '再抽出用のレコード件数を取得
            mdecRec_Cnt += .gudtOutTable_1.Rows.Count
        End With

        '-> データテーブルを出力用のメインデータテーブルにセット
        subdtbData_To_dtbMain_Syori(1)

        'Pパラメータセット
        With frm
            .CntFP.mcntFPintPbar(1) = 3
            .CntFP.cntsubFP_Disp(6)
        End With
        ' *** 日付計算の初期値を設定 ***
        gobj日付管理.mint週開始 = gintIni週開始曜日
        gobj日付管理.mint期首 = gint期首
        gobj日付管理.mint締日 = gint締日

        strDate = CDate(frm.txt日付From.Text)
        strDate = strDate.AddYears(-1)

        endDate = CDate(frm.txt日付From.Text)
        endDate = endDate.AddYears(-1)

        gobj日付管理.mintStartDate = Replace(strDate, "/", "")
        gobj日付管理.mintEndDate = Replace(endDate, "/", "")

        gobj日付管理.Fnc日付範囲取得()
        gobj日付管理.Fnc年月範囲取得()

        '->後に続くパラメータセット
        sub集計明細_共通項目作成()

        'Pパラメータセット
        With frm
            .CntFP.mcntFPintPbar(1) = 4
            .CntFP.cntsubFP_Disp(6)
        End With

        With gFrm集計明細
            ' Unlike the yearly routine, this run uses mintStartDate and mintEndDate directly, so
            ' both bounds are the one prior-year day, such as 20230510.
            .gPara基本(1).lngFrom = gobj日付管理.mintStartDate
            .gPara基本(1).lngTo = gobj日付管理.mintEndDate
            .ShowDialog()

            '再抽出用のレコード件数を取得
            mdecRec_Cnt += .gudtOutTable_1.Rows.Count
        End With

        '-> データテーブルを出力用のメインデータテーブルにセット
        subdtbData_To_dtbMain_Syori(2)


        'Pパラメータセット
        With frm
            .CntFP.mcntFPintPbar(1) = 5
            .CntFP.cntsubFP_Disp(6)
        End With

        frm = Nothing
    End Sub

    '------------------------------------------------------------------------------------------
    Private Sub sub集計明細_共通項目作成()
        '------------------------------------------------------------------------------------------
        With gFrm集計明細
            '集計明細パラメータ初期設定
            .subPara_new()
            ' Called before every extraction because subPara_new resets the summary form's
            ' parameters. What follows is fixed settings plus range filters, and only items whose
            ' gudt項目Data flag is 1 are read from the range form.
            .gintDataTableNo = 1
            .gintBaraType = 0
            .gblnFrmDisp = True
            .gintTanaDate = 0

            .gPara基本(3).intGroup = 0
            .gPara基本(8).intGroup = 1

            .gPara取得(13).blnGetFlag = True
            .gPara取得(14).blnGetFlag = True
            .gPara取得(15).blnGetFlag = True
            .gPara取得(16).blnGetFlag = True

            .gPara明細(1).blnGetFlag = True
            .gPara明細(2).blnGetFlag = True
            .gPara明細(3).blnGetFlag = True

            ' The hint text for slot 4 uses optimizer-hint syntax naming index urtzm_idx_1 on
            ' alias urtzm.
            .gParaヒント(4).strHinto = " /*+ INDEX(urtzm urtzm_idx_1) */ "

            '-> パラメータセット

            '店コードFrom～Toｾｯﾄ
            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_TENPO).mintFlag = 1 Then
                ' When gintIni処理店舗 is 99999 the user's store range applies; otherwise the filter
                ' is pinned to that one store, whatever the form says. Example: From 0 and To
                ' 99999 leaves the store filter off, while From 10 and To 20 filters stores 10 to
                ' 20.
                If gintIni処理店舗 = 99999 Then
                    ' Every enabled box must hold a number, since CLng throws on empty or
                    ' non-numeric text.
                    If CLng(gFrmプリント範囲.txt店舗From.Text) = 0 And CLng(gFrmプリント範囲.txt店舗To.Text) >= 99999 Then
                        .gPara基本(3).blnWhereFlag = False
                    Else
                        .gPara基本(3).blnWhereFlag = True
                        .gPara基本(3).lngFrom = CLng(gFrmプリント範囲.txt店舗From.Text)
                        .gPara基本(3).lngTo = CLng(gFrmプリント範囲.txt店舗To.Text)
                    End If
                Else
                    .gPara基本(3).blnWhereFlag = True
                    .gPara基本(3).lngFrom = gintIni処理店舗
                    .gPara基本(3).lngTo = gintIni処理店舗
                End If
            End If

            '閉店伝票売上含む
            .gPara基本(1).blnWhereFlag = True


            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_BUNRUI1).mintFlag = 1 Then
                ' Each remaining item follows one rule. A From of 0 with a To at or above the
                ' item's maximum means the whole range and leaves blnWhereFlag untouched, and any
                ' other pair turns the filter on with those bounds. Example: 大分類 0 to 9999 adds no
                ' filter, while 5 to 12 filters 5 through 12.
                If CLng(gFrmプリント範囲.txt大分類From.Text) = 0 And CLng(gFrmプリント範囲.txt大分類To.Text) >= 9999 Then
                Else
                    .gPara基本(4).blnWhereFlag = True
                    .gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)
                    .gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類To.Text)
                End If
            End If


            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_BUNRUI2).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txt分類From.Text) = 0 And CLng(gFrmプリント範囲.txt分類To.Text) >= 9999 Then
                Else
                    .gPara基本(5).blnWhereFlag = True
                    .gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)
                    .gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類To.Text)
                End If
            End If


            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_BUNRUI3).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txt部門From.Text) = 0 And CLng(gFrmプリント範囲.txt部門To.Text) >= 9999 Then
                Else
                    .gPara基本(6).blnWhereFlag = True
                    .gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)
                    .gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門To.Text)
                End If
            End If

            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_SIIRE).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txt仕入先From.Text) = 0 And CLng(gFrmプリント範囲.txt仕入先To.Text) >= 999999 Then
                Else
                    .gPara基本(7).blnWhereFlag = True
                    .gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)
                    .gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先To.Text)
                End If
            End If

            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_MAKER).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txtメーカーFrom.Text) = 0 And CLng(gFrmプリント範囲.txtメーカーTo.Text) >= 999999999 Then
                Else
                    .gPara基本(8).blnWhereFlag = True
                    .gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)
                    .gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーTo.Text)
                End If
            End If

            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_CLASS).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txtクラスFrom.Text) = 0 And CLng(gFrmプリント範囲.txtクラスTo.Text) >= 9999 Then
                Else
                    .gPara基本(9).blnWhereFlag = True
                    .gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)
                    .gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスTo.Text)
                End If
            End If

            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_SYOHIN).mintFlag = 1 Then
                ' The item maximums differ: 9999, 999999, 999999999 or 9999999999999. The last one
                ' needs the Long range that CLng provides.
                If CLng(gFrmプリント範囲.txt商品From.Text) = 0 And CLng(gFrmプリント範囲.txt商品To.Text) >= 9999999999999 Then
                Else
                    .gPara基本(10).blnWhereFlag = True
                    .gPara基本(10).lngFrom = CLng(gFrmプリント範囲.txt商品From.Text)
                    .gPara基本(10).lngTo = CLng(gFrmプリント範囲.txt商品To.Text)
                End If
            End If

            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_TANTO).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txt担当者From.Text) = 0 And CLng(gFrmプリント範囲.txt担当者To.Text) >= 9999999999999 Then
                Else
                    .gPara基本(11).blnWhereFlag = True
                    .gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)
                    .gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者To.Text)
                End If
            End If

            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_TOKU).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txt得意先From.Text) = 0 And CLng(gFrmプリント範囲.txt得意先To.Text) >= 9999999999999 Then
                Else
                    .gPara基本(12).blnWhereFlag = True
                    .gPara基本(12).lngFrom = CLng(gFrmプリント範囲.txt得意先From.Text)
                    .gPara基本(12).lngTo = CLng(gFrmプリント範囲.txt得意先To.Text)
                End If
            End If

            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_ITAKU).mintFlag = 1 Then
                ' Only here is the To bound compared with = instead of >=, so a 委託 To above
                ' 999999999 still turns the filter on.
                If CLng(gFrmプリント範囲.txt委託From.Text) = 0 And CLng(gFrmプリント範囲.txt委託To.Text) = 999999999 Then
                Else
                    ' Slot numbers do not follow item order: 委託 goes to slot 19, レポート to slot 15
                    ' and レジ to slot 20.
                    .gPara基本(19).blnWhereFlag = True
                    .gPara基本(19).lngFrom = CLng(gFrmプリント範囲.txt委託From.Text)
                    .gPara基本(19).lngTo = CLng(gFrmプリント範囲.txt委託To.Text)
                End If
            End If

            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_REPO).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txtレポートFrom.Text) = 0 And CLng(gFrmプリント範囲.txtレポートTo.Text) >= 9999 Then
                Else
                    .gPara基本(15).blnWhereFlag = True
                    .gPara基本(15).lngFrom = CLng(gFrmプリント範囲.txtレポートFrom.Text)
                    .gPara基本(15).lngTo = CLng(gFrmプリント範囲.txtレポートTo.Text)
                End If
            End If

            If gudt項目Data(FRM_PRINT_NO.PRINT_POS_REGINO).mintFlag = 1 Then
                If CLng(gFrmプリント範囲.txtレジFrom.Text) = 0 And CLng(gFrmプリント範囲.txtレジTo.Text) >= 9999 Then
                Else
                    .gPara基本(20).blnWhereFlag = True
                    .gPara基本(20).lngFrom = CLng(gFrmプリント範囲.txtレジFrom.Text)
                    .gPara基本(20).lngTo = CLng(gFrmプリント範囲.txtレジTo.Text)
                End If
            End If

        End With

    End Sub

End Class
