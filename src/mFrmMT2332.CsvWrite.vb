' Builds store-and-maker purchase summary data and writes it to a CSV file through the shared
' gobjCommDB writer. The quarterly routine runs the 集計明細 dialog twice: once for the current
' quarter range, and once after moving the date manager back one year, merging each result into
' gdtbMain. The CSV routine asks gobjCommDB for a destination, then writes a label line, a column
' title line and one line per gdtbMain row, stopping at the first failed write. Detail lines are
' built in the shared fields mRow and mstrData, which the per-period routine chosen by
' gintRbnFlag2 extends. Their columns must match the title line, including the cost columns
' switched by gintIni下代表示.
Partial Public Class mFrmMT2332
    Inherits System.Windows.Forms.Form

#Region "変数定義"

#End Region

#Region "4半期データ取得"
    '********************************************************************************
    '*  処理名  ：  4半期データ取得
    '*  機能　  ：  4半期データ取得
    '*  戻り　  ：
    '*  備考　  ：
    '********************************************************************************
    Public Sub sub4半期ﾃﾞｰﾀ取得()

        Dim dtDateFrom As Date
        Dim dtDateTo As Date
        With gFrmプリント範囲

            ' Builds the common parameters on gFrm集計明細 for the current-period run; it is called
            ' again after the date manager has been moved to the prior year.
            Call sub集計明細_共通項目作成()

            ' Progress steps 2 to 5 mark the stages of the two runs, and cntsubFP_Disp(6) redraws
            ' the progress display after each change.
            .CntFP.mcntFPintPbar(1) = 2
            .CntFP.cntsubFP_Disp(6)


            ' The quarter bounds come from gobj日付管理 as set for the current selection; ShowDialog
            ' blocks until the summary form closes, so gudtOutTable_1 is filled before its row
            ' count is added.
            gFrm集計明細.gPara基本(1).lngFrom = gobj日付管理.mintStart４半日付
            gFrm集計明細.gPara基本(1).lngTo = gobj日付管理.mintEnd４半日付
            gFrm集計明細.ShowDialog()
            mdecRec_Cnt = mdecRec_Cnt + gFrm集計明細.gudtOutTable_1.Rows.Count
            ' Argument 7 tags the current-year result merged into gdtbMain; the prior-year run
            ' below passes 8.
            Call subdtbData_To_dtbMain_Syori(7)

            .CntFP.mcntFPintPbar(1) = 3
            .CntFP.cntsubFP_Disp(6)

            '-- 前年の準備 ----------------
            gobj日付管理.mint週開始 = gintIni週開始曜日
            ' Week start, fiscal start and closing day are reset from the initial settings so the
            ' prior-year ranges are computed with the same rules as the current ones.
            gobj日付管理.mint期首 = gint期首
            gobj日付管理.mint締日 = gint締日
            dtDateFrom = CDate(.txt日付From.Text)
            ' The entered date is moved back one year with DateAdd; a 29 February date becomes 28
            ' February.
            dtDateFrom = DateAdd(DateInterval.Year, -1, dtDateFrom)
            dtDateTo = CDate(.txt日付From.Text)
            dtDateTo = DateAdd(DateInterval.Year, -1, dtDateTo)
            ' The date becomes an integer by dropping the slashes from its string form, so a date
            ' written as 2023/04/01 becomes 20230401; this depends on the current culture writing
            ' dates with slashes in year-month-day order, and CInt throws if the remaining text is
            ' not numeric.
            gobj日付管理.mintStartDate = CInt(Replace(CStr(dtDateFrom), "/", ""))
            gobj日付管理.mintEndDate = CInt(Replace(CStr(dtDateTo), "/", ""))
            ' Both range routines run after the start and end dates are set, because the quarter
            ' bounds read below are taken from gobj日付管理 after these calls.
            gobj日付管理.Fnc日付範囲取得()

            gobj日付管理.Fnc年月範囲取得()
            '-------------------------------------

            Call sub集計明細_共通項目作成()

            .CntFP.mcntFPintPbar(1) = 4
            .CntFP.cntsubFP_Disp(6)

            '前年の処理
            gFrm集計明細.gPara基本(1).lngFrom = gobj日付管理.mintStart４半日付
            gFrm集計明細.gPara基本(1).lngTo = gobj日付管理.mintEnd４半日付
            gFrm集計明細.ShowDialog()
            ' The count accumulates across both runs, so mdecRec_Cnt ends up holding the
            ' current-year plus prior-year row totals.
            mdecRec_Cnt = mdecRec_Cnt + gFrm集計明細.gudtOutTable_1.Rows.Count
            Call subdtbData_To_dtbMain_Syori(8)

            .CntFP.mcntFPintPbar(1) = 5
            .CntFP.cntsubFP_Disp(6)
        End With

    End Sub

#End Region

#Region "ＣＳＶ書出し"
    '********************************************************************************
    '*  処理概要  ：  ＣＳＶ書出し
    '*  引数説明  ：
    '*  戻り　　  ：
    '*  備考　　  :
    '********************************************************************************
    Private Sub subＣＳＶ書出処理()
        Dim intStatus As Integer

        '実行確認メッセージを取得し出力
        With gobjCommDB
            ' Message 26 is shown in the progress panel before the destination is chosen; if the
            ' lookup fails, the panel keeps its previous text.
            If .FncGET_MSG(26, 26) Then         '注意メッセージのGET
                gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
            End If
        End With
        gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

        ' Full-width and half-width spaces are stripped from gHeaderTitle, so a title of "仕入 集計"
        ' gives the dialog title "仕入集計ＣＳＶ書出し".
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＣＳＶ書出し"
        '-- 前回出力したパスが有効か -------------------------------
        If gintIniCSV_WRITE_Last = 1 Then
            ' The folder of the last successful export is offered only when gintIniCSV_WRITE_Last
            ' is 1; any other value falls back to the configured default path.
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If
        '------------------------------------------------------------

        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".csv"
        ' The default file name is the stripped title, an underscore, the program ID and ".csv";
        ' the filter and extension check both limit the choice to CSV files.
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"

        '-- ＣＳＶ書出し処理 ---------------------------------------
        gobjCommDB.pfcCSV_Write_Main()
        ' pfcCSV_Write_Main reports its outcome only through mintCSV_Write_Status: per the case
        ' labels, 0 is success, 1 failure and 2 cancel.
        intStatus = gobjCommDB.mintCSV_Write_Status


        '------------------------------------------------------------
        Select Case intStatus
            Case 0      '成功
                ' The writes are nested so detail rows are written only after both header lines
                ' succeed, and message 27 and the remembered path follow only a complete export.
                If fncCSV_Write_Head() Then         'ヘッダー項目書き込み(成功した場合）
                    If fncCSV_Write_Item() Then      '明細行の項目書き込み(成功した場合)
                        '実行確認メッセージを取得し出力
                        With gobjCommDB
                            If .FncGET_MSG(27, 27) Then         '注意メッセージのGET
                                gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                            End If
                        End With
                        gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                        '-- 出力パスの記憶 --------------------
                        gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path
                        '---------------------------------------
                    End If
                End If
            Case 1      '失敗
                '警告メッセージを取得し出力
                With gobjCommDB
                    If .FncGET_MSG(21, 21) Then         '注意メッセージのGET
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case 2      'キャンセル
                '警告メッセージを取得し出力
                With gobjCommDB
                    If .FncGET_MSG(22, 22) Then         '注意メッセージのGET
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case Else
                '警告メッセージを取得し出力
                With gobjCommDB
                    ' Any unlisted status shows message 20, the same message used when a single
                    ' line write fails.
                    If .FncGET_MSG(20, 20) Then         '注意メッセージのGET
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
        End Select

    End Sub

    '********************************************************************************
    '*  処理概要  ：  ヘッダーデータのタイトル項目書込み
    '********************************************************************************
    Private Function fncCSV_Write_Head() As Boolean
        Dim strイベント名 As String

        '-- ＣＳＶ書出し処理 ---------------------------------------
        strイベント名 = ""

        ' The period label follows gintRbnFlag2 from 1 (daily) to 6 (period). Any other value
        ' passes an empty string as the first line; for example, daily with title "仕入 集計" gives
        ' "仕入集計(日次)(" plus the program ID and ")" and a line break.
        Select Case gintRbnFlag2
            Case 1
                strイベント名 = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(日次)" & "(" & gstrPGMID & ")" & vbNewLine
            Case 2
                strイベント名 = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(週)" & "(" & gstrPGMID & ")" & vbNewLine
            Case 3
                strイベント名 = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(月次)" & "(" & gstrPGMID & ")" & vbNewLine
            Case 4
                strイベント名 = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(4半期)" & "(" & gstrPGMID & ")" & vbNewLine
            Case 5
                strイベント名 = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(年次)" & "(" & gstrPGMID & ")" & vbNewLine
            Case 6
                strイベント名 = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(期間)" & "(" & gstrPGMID & ")" & vbNewLine
        End Select

        ' The label line is the only write that passes False as the second argument; the title and
        ' detail lines pass True.
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strイベント名) Then     'ヘッダー情報書き込み
            If fncCSV_Write_Title() Then      'ヘッダーのタイトル項目書き込み
                fncCSV_Write_Head = True
            Else
                fncCSV_Write_Head = False
            End If
        Else
            '警告メッセージを取得し出力
            With gobjCommDB
                ' Failure here is reported in a MsgBox rather than the progress panel, and
                ' returning False stops the caller before any detail row is written.
                If .FncGET_MSG(20, 20) Then         '注意メッセージのGET
                    MsgBox(.mstrMsg_1)
                End If
            End With
            fncCSV_Write_Head = False
        End If
    End Function

    '********************************************************************************
    '*  処理概要  ：  ヘッダーのタイトル項目書込み
    '********************************************************************************
    Private Function fncCSV_Write_Title() As Boolean
        Dim strData As String

        ' The column order here must match the order in which the per-period routines append
        ' values to each detail line.
        strData = "店舗,店舗名称,メーカー,メーカー名称,"

        strData = strData & "仕入数量,返品数量,数量合計,前年比＿数量,"

        ' When gintIni下代表示 is 0, the four cost detail columns are left out, giving 15 columns
        ' instead of 19; the period routines skip the same four values under the same setting.
        If gintIni下代表示 = 0 Then
            strData = strData & "前年比＿原価,予算対比＿原価,"
        Else
            strData = strData & "仕入原価,返品原価,値引,原価合計,前年比＿原価,予算対比＿原価,"
        End If

        strData = strData & "仕入売価,返品売価,売価変更,売価合計,前年比＿売価"

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strData) Then      'ヘッダーのタイトル項目書き込み
            fncCSV_Write_Title = True                       '正常終了
        Else
            '警告メッセージを取得し出力
            With gobjCommDB
                If .FncGET_MSG(20, 20) Then         '注意メッセージのGET
                    MsgBox(.mstrMsg_1)
                End If
            End With
            fncCSV_Write_Title = False                      'この時点でエラーなので処理を抜ける
        End If
    End Function

    '********************************************************************************
    '*  処理概要  ：  明細行の項目書込みデータ取得処理
    '*  引き数　  ；  なし
    '********************************************************************************
    Private Function fncCSV_Write_Item() As Boolean
        Dim intRowNo As Integer            '行カウンタ

        '全件数を出力
        intRowNo = 0
        ' The progress maximum is the gdtbMain row count, and the current value advances once per
        ' row written.
        gFrmプリント範囲.CntFP.mcntFPintPbar(0) = gdtbMain.Rows.Count
        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = intRowNo

        ' The result starts as True, so an empty gdtbMain writes no detail lines and still counts
        ' as success.
        fncCSV_Write_Item = True                    '正常終了

        ' mRow and mstrData are class fields rather than locals because the period routines called
        ' below read mRow and append to mstrData.
        For Each mRow In gdtbMain.Rows                  '行方向のループ
            intRowNo = intRowNo + 1
            gFrmプリント範囲.CntFP.mcntFPintPbar(1) = intRowNo
            gFrmプリント範囲.CntFP.cntsubFP_Disp(6)

            mstrData = ""

            '店舗、店舗名称
            If CInt(mRow.Item("TENPO")) = 99999 Then
                ' Store code 99999 marks the store total row: its code field is left empty and the
                ' name field reads 店舗合計 instead of a looked-up name.
                mstrData = mstrData & ","
                mstrData = mstrData & "店舗合計,"
            Else
                mstrData = mstrData & mRow.Item("TENPO").ToString & ","
                mstrData = mstrData & gFnc店舗名称取得(CInt(mRow.Item("TENPO"))) & ","
            End If

            'メーカー、メーカー名称
            mstrData = mstrData & mRow.Item("MAKER").ToString & ","
            mstrData = mstrData & gFncメーカー名称取得(CInt(mRow.Item("MAKER"))) & ","

            '基本
            Select Case gintRbnFlag2
                Case 1    '日次
                    Call sub日次CSVﾃﾞｰﾀ設定()
                Case 2    '週
                    Call sub週CSVﾃﾞｰﾀ設定()
                Case 3    '月次
                    Call sub月次CSVﾃﾞｰﾀ設定()
                Case 4    '４半期
                    Call sub4半期CSVﾃﾞｰﾀ設定()
                Case 5    '年次
                    Call sub年次CSVﾃﾞｰﾀ設定()
                Case 6    '期間
                    Call sub期間CSVﾃﾞｰﾀ設定()
            End Select

            If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, mstrData) Then
                '正常終了
            Else
                '警告メッセージを取得し出力
                With gobjCommDB
                    If .FncGET_MSG(20, 20) Then         '注意メッセージのGET
                        MsgBox(.mstrMsg_1)
                    End If
                End With

                ' The first failed write ends the export with rows already written left in the
                ' file, and the caller then skips the success message and path memory.
                Return False                      'この時点でエラーなので処理を抜ける
            End If
        Next
    End Function
#End Region

#Region "日次"
    ''' <summary>
    ''' Appends the daily quantity, cost and selling-price values of mRow to mstrData, each followed
    ''' by a comma, in the title line's column order.
    ''' </summary>
    Public Sub sub日次CSVﾃﾞｰﾀ設定()
        '----------------------------------------------------------------------------------------------------------
        mstrData = mstrData & mRow.Item("D_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("D_H_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("D_TOTAL_KOSU").ToString & ","

        ' The ratio is the current total over the prior-year total times 100, to two decimals: 150
        ' over 120 gives "125.00". A zero on either side gives "0.00" instead of dividing by zero.
        ' VB's Or evaluates both CDec calls, and CDec throws on a null column value.
        If CDec(mRow.Item("D_TOTAL_KOSU")) = 0 Or CDec(mRow.Item("ZD_TOTAL_KOSU")) = 0 Then
            ' The pattern "###0.00" has no group separator, so a ratio of 1234.5 prints as
            ' "1234.50" with no comma to split the CSV field.
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("D_TOTAL_KOSU")) / CDec(mRow.Item("ZD_TOTAL_KOSU")) * 100, "###0.00") & ","
        End If

        If gintIni下代表示 <> 0 Then
            ' These four cost values are written only when gintIni下代表示 is nonzero, matching the
            ' optional title columns.
            mstrData = mstrData & mRow.Item("D_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("D_H_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("D_N_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("D_TOTAL_DKEI").ToString & ","
        End If

        If CDec(mRow.Item("D_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("ZD_TOTAL_DKEI")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("D_TOTAL_DKEI")) / CDec(mRow.Item("ZD_TOTAL_DKEI")) * 100, "###0.00") & ","
        End If

        ' The budget ratio divides total cost by D_YOSAN: a cost of 80 against a budget of 100
        ' gives "80.00", and a zero on either side gives "0.00".
        If CDec(mRow.Item("D_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("D_YOSAN")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("D_TOTAL_DKEI")) / CDec(mRow.Item("D_YOSAN")) * 100, "###0.00") & ","
        End If

        mstrData = mstrData & mRow.Item("D_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("D_H_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("D_B_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("D_TOTAL_UKEI").ToString & ","

        If CDec(mRow.Item("D_TOTAL_UKEI")) = 0 Or CDec(mRow.Item("ZD_TOTAL_UKEI")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("D_TOTAL_UKEI")) / CDec(mRow.Item("ZD_TOTAL_UKEI")) * 100, "###0.00") & ","
        End If

        '----------------------------------------------------------------------------------------------------------

    End Sub
#End Region

#Region "週"
    ''' <summary>
    ''' Uses the same column layout and zero-guarded ratios as the daily routine, reading the W_
    ''' columns, the ZW_ prior-year columns and W_YOSAN for the budget ratio.
    ''' </summary>
    Public Sub sub週CSVﾃﾞｰﾀ設定()
        '----------------------------------------------------------------------------------------------------------
        mstrData = mstrData & mRow.Item("W_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("W_H_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("W_TOTAL_KOSU").ToString & ","

        If CDec(mRow.Item("W_TOTAL_KOSU")) = 0 Or CDec(mRow.Item("ZW_TOTAL_KOSU")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("W_TOTAL_KOSU")) / CDec(mRow.Item("ZW_TOTAL_KOSU")) * 100, "###0.00") & ","
        End If

        ' Optional cost columns follow the same gintIni下代表示 rule as the title line.
        If gintIni下代表示 <> 0 Then
            mstrData = mstrData & mRow.Item("W_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("W_H_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("W_N_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("W_TOTAL_DKEI").ToString & ","
        End If

        If CDec(mRow.Item("W_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("ZW_TOTAL_DKEI")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("W_TOTAL_DKEI")) / CDec(mRow.Item("ZW_TOTAL_DKEI")) * 100, "###0.00") & ","
        End If

        If CDec(mRow.Item("W_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("W_YOSAN")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("W_TOTAL_DKEI")) / CDec(mRow.Item("W_YOSAN")) * 100, "###0.00") & ","
        End If

        mstrData = mstrData & mRow.Item("W_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("W_H_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("W_B_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("W_TOTAL_UKEI").ToString & ","

        If CDec(mRow.Item("W_TOTAL_UKEI")) = 0 Or CDec(mRow.Item("ZW_TOTAL_UKEI")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("W_TOTAL_UKEI")) / CDec(mRow.Item("ZW_TOTAL_UKEI")) * 100, "###0.00") & ","
        End If
        '----------------------------------------------------------------------------------------------------------
    End Sub
#End Region

#Region "月次"
    ''' <summary>
    ''' Uses the same column layout and zero-guarded ratios as the daily routine, reading the M_
    ''' columns, the ZM_ prior-year columns and M_YOSAN for the budget ratio.
    ''' </summary>
    Public Sub sub月次CSVﾃﾞｰﾀ設定()
        '----------------------------------------------------------------------------------------------------------
        mstrData = mstrData & mRow.Item("M_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("M_H_KOSU").ToString & ","
        mstrData = mstrData & mRow.Item("M_TOTAL_KOSU").ToString & ","

        If CDec(mRow.Item("M_TOTAL_KOSU")) = 0 Or CDec(mRow.Item("ZM_TOTAL_KOSU")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("M_TOTAL_KOSU")) / CDec(mRow.Item("ZM_TOTAL_KOSU")) * 100, "###0.00") & ","
        End If

        ' Optional cost columns follow the same gintIni下代表示 rule as the title line.
        If gintIni下代表示 <> 0 Then
            mstrData = mstrData & mRow.Item("M_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("M_H_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("M_N_DKEI").ToString & ","
            mstrData = mstrData & mRow.Item("M_TOTAL_DKEI").ToString & ","
        End If

        If CDec(mRow.Item("M_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("ZM_TOTAL_DKEI")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("M_TOTAL_DKEI")) / CDec(mRow.Item("ZM_TOTAL_DKEI")) * 100, "###0.00") & ","
        End If

        If CDec(mRow.Item("M_TOTAL_DKEI")) = 0 Or CDec(mRow.Item("M_YOSAN")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("M_TOTAL_DKEI")) / CDec(mRow.Item("M_YOSAN")) * 100, "###0.00") & ","
        End If

        mstrData = mstrData & mRow.Item("M_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("M_H_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("M_B_UKEI").ToString & ","
        mstrData = mstrData & mRow.Item("M_TOTAL_UKEI").ToString & ","

        If CDec(mRow.Item("M_TOTAL_UKEI")) = 0 Or CDec(mRow.Item("ZM_TOTAL_UKEI")) = 0 Then
            mstrData = mstrData & Format(0, "###0.00") & ","
        Else
            mstrData = mstrData & Format(CDec(mRow.Item("M_TOTAL_UKEI")) / CDec(mRow.Item("ZM_TOTAL_UKEI")) * 100, "###0.00") & ","
        End If

        '----------------------------------------------------------------------------------------------------------

    End Sub
#End Region

End Class
