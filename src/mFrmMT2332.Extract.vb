' Collects the report rows for the shared print-range form gFrmプリント範囲. subプリント実行処理 reads the
' form's store, maker and date fields, loads maker rows into gdtbMain through gobjMaker, then
' picks a period routine from gintRbnFlag2. The weekly, monthly and range routines each run the
' gFrm集計明細 dialog twice, once for the entered period and once for the period moved back one year,
' and after each run pass a slot number to subdtbData_To_dtbMain_Syori (3/4, 5/6, 11/12). Dates
' travel through the shared gobj日付管理 object, whose settings and start/end values are filled before
' Fnc日付範囲取得 and Fnc年月範囲取得 are called and the period bounds are read. The collected table is then
' rebuilt in TENPO, MAKER order, and subPDFFile_Out separately drives a save dialog through
' gobjCommDB and reports its status.
Partial Public Class mFrmMT2332
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups one string value per report attribute (store, dates, category levels, maker,
    ''' customer, checkbox and radio states, header lines, printer) into a single value type.
    ''' </summary>
    Structure XmlData
        Public Xml名称 As String
        Public Xmlタイトル As String
        Public Xml店舗 As String
        Public Xml年月 As String
        Public Xml日付 As String
        Public Xml大分類 As String
        Public Xml分類 As String
        Public Xml部門 As String
        Public Xml仕入先 As String
        Public Xmlメーカー As String
        Public Xml商品 As String
        Public Xml得意先 As String
        Public Xml担当者 As String
        Public Xmlクラス As String
        Public Xml委託 As String
        Public Xmlレポート As String
        Public Xmlレジ As String
        Public Xmlチェック1 As String
        Public Xmlチェック2 As String
        Public Xmlラジオ1 As String
        Public Xmlラジオ2 As String
        Public Xmlラジオ3 As String
        Public Xml帳票ヘッダーA As String
        Public Xml帳票ヘッダーB As String
        Public Xml帳票ヘッダーC As String
        Public Xml帳票ヘッダーD As String
        Public Xmlプリンター As String
    End Structure

#Region " 定数定義  "

#End Region

#Region " 月次ﾃﾞｰﾀ取得　関数 "
    ''' <summary>
    ''' 月次データ取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub sub月次ﾃﾞｰﾀ取得()

        ' Local alias for the shared print-range form; setting it to Nothing at the end drops only
        ' this reference, not the form.
        Dim frm As Frmプリント範囲.mFrmプリント範囲 = ModMT2332_Main.gFrmプリント範囲

        Dim Re_DateFrom As Date
        Dim Re_DateTo As Date
        ' Called before each of the two dialog runs, ahead of setting the bounds on gPara基本(1).
        Call sub集計明細_共通項目作成()

        ' Progress goes 2, 3, 4, 5 through this routine; subプリント実行処理 sets 1 before calling it and
        ' 6 afterwards.
        frm.CntFP.mcntFPintPbar(1) = 2
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        ' First run uses the month bounds read from gobj日付管理 after subプリント実行処理 called the range
        ' functions for the entered date.
        gFrm集計明細.gPara基本(1).lngFrom = ModMT2332_Main.gobj日付管理.mintStart月日付
        gFrm集計明細.gPara基本(1).lngTo = ModMT2332_Main.gobj日付管理.mintEnd月日付
        ' ShowDialog blocks until the dialog closes, so gudtOutTable_1 is read only after the run
        ' finishes.
        gFrm集計明細.ShowDialog()

        ' gudtOutTable_1 holds only the latest dialog run.
        mdecRec_Cnt = mdecRec_Cnt + gFrm集計明細.gudtOutTable_1.Rows.Count


        '共通変数に退避
        Call subdtbData_To_dtbMain_Syori(5)

        frm.CntFP.mcntFPintPbar(1) = 3
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        ' Calendar settings are reapplied before the shifted dates are stored and the range
        ' functions are called again.
        ModMT2332_Main.gobj日付管理.mint週開始 = ModMT2332_Main.gintIni週開始曜日
        ModMT2332_Main.gobj日付管理.mint期首 = ModMT2332_Main.gint期首
        ModMT2332_Main.gobj日付管理.mint締日 = ModMT2332_Main.gint締日

        ' The text is parsed with CDate, so it must be a date in a form the current culture
        ' accepts, or a cast exception is raised.
        Re_DateFrom = CDate(frm.txt日付From.Text)
        Re_DateFrom = Re_DateFrom.AddYears(-1)

        Re_DateTo = CDate(frm.txt日付From.Text)
        Re_DateTo = Re_DateTo.AddYears(-1)

        ' For a midnight value CStr gives only the date in the culture's short format, so removing
        ' "/" from a yyyy/MM/dd form yields yyyymmdd as an integer.
        ModMT2332_Main.gobj日付管理.mintStartDate = CInt(Replace(CStr(Re_DateFrom), "/", ""))
        ModMT2332_Main.gobj日付管理.mintEndDate = CInt(Replace(CStr(Re_DateTo), "/", ""))

        '日付範囲項目値取得
        ModMT2332_Main.gobj日付管理.Fnc日付範囲取得()

        '年月範囲項目値取得
        ModMT2332_Main.gobj日付管理.Fnc年月範囲取得()

        ' Rebuilds the common items for the second run, which uses the prior-year bounds.
        Call sub集計明細_共通項目作成()

        frm.CntFP.mcntFPintPbar(1) = 4
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        gFrm集計明細.gPara基本(1).lngFrom = ModMT2332_Main.gobj日付管理.mintStart月日付
        gFrm集計明細.gPara基本(1).lngTo = ModMT2332_Main.gobj日付管理.mintEnd月日付
        gFrm集計明細.ShowDialog()

        mdecRec_Cnt = mdecRec_Cnt + gFrm集計明細.gudtOutTable_1.Rows.Count


        '共通変数に退避
        Call subdtbData_To_dtbMain_Syori(6)

        frm.CntFP.mcntFPintPbar(1) = 5
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        frm = Nothing

    End Sub
#End Region

#Region " 期間ﾃﾞｰﾀ取得　関数 "
    ''' <summary>
    ''' 期間データ取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub sub期間ﾃﾞｰﾀ取得()

        Dim frm As Frmプリント範囲.mFrmプリント範囲 = ModMT2332_Main.gFrmプリント範囲

        Dim Re_DateFrom As Date
        Dim Re_DateTo As Date
        Call sub集計明細_共通項目作成()

        frm.CntFP.mcntFPintPbar(1) = 2
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        ' The range routine takes its bounds directly from the text boxes, with slashes stripped,
        ' instead of from gobj日付管理.
        gFrm集計明細.gPara基本(1).lngFrom = CLng(Replace(ModMT2332_Main.gFrmプリント範囲.txt日付From.Text, "/", ""))
        gFrm集計明細.gPara基本(1).lngTo = CLng(Replace(ModMT2332_Main.gFrmプリント範囲.txt日付To.Text, "/", ""))
        gFrm集計明細.ShowDialog()

        mdecRec_Cnt = mdecRec_Cnt + gFrm集計明細.gudtOutTable_1.Rows.Count



        '共通変数に退避
        Call subdtbData_To_dtbMain_Syori(11)

        frm.CntFP.mcntFPintPbar(1) = 3
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        ModMT2332_Main.gobj日付管理.mint週開始 = ModMT2332_Main.gintIni週開始曜日
        ModMT2332_Main.gobj日付管理.mint期首 = ModMT2332_Main.gint期首
        ModMT2332_Main.gobj日付管理.mint締日 = ModMT2332_Main.gint締日

        Re_DateFrom = CDate(frm.txt日付From.Text)
        Re_DateFrom = Re_DateFrom.AddYears(-1)

        Re_DateTo = CDate(frm.txt日付To.Text)
        Re_DateTo = Re_DateTo.AddYears(-1)

        ModMT2332_Main.gobj日付管理.mintStartDate = CInt(Replace(CStr(Re_DateFrom), "/", ""))
        ModMT2332_Main.gobj日付管理.mintEndDate = CInt(Replace(CStr(Re_DateTo), "/", ""))

        '日付範囲項目値取得
        ModMT2332_Main.gobj日付管理.Fnc日付範囲取得()

        '年月範囲項目値取得
        ModMT2332_Main.gobj日付管理.Fnc年月範囲取得()

        Call sub集計明細_共通項目作成()

        frm.CntFP.mcntFPintPbar(1) = 4
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        ' The second run uses mintStartDate and mintEndDate, the year-shifted dates stored above,
        ' as its bounds.
        gFrm集計明細.gPara基本(1).lngFrom = ModMT2332_Main.gobj日付管理.mintStartDate
        gFrm集計明細.gPara基本(1).lngTo = ModMT2332_Main.gobj日付管理.mintEndDate
        gFrm集計明細.ShowDialog()

        mdecRec_Cnt = mdecRec_Cnt + gFrm集計明細.gudtOutTable_1.Rows.Count


        '共通変数に退避
        Call subdtbData_To_dtbMain_Syori(12)

        frm.CntFP.mcntFPintPbar(1) = 5
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        frm = Nothing

    End Sub
#End Region

#Region " 週ﾃﾞｰﾀ取得　関数 "
    ''' <summary>
    ''' 週データ取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub sub週ﾃﾞｰﾀ取得()

        Dim frm As Frmプリント範囲.mFrmプリント範囲 = ModMT2332_Main.gFrmプリント範囲

        Dim Re_DateFrom As Date
        Dim Re_DateTo As Date
        Call sub集計明細_共通項目作成()

        frm.CntFP.mcntFPintPbar(1) = 2
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        ' Weekly bounds come from the week fields of gobj日付管理 set by the earlier range calls.
        gFrm集計明細.gPara基本(1).lngFrom = ModMT2332_Main.gobj日付管理.mintStart週日付
        gFrm集計明細.gPara基本(1).lngTo = ModMT2332_Main.gobj日付管理.mintEnd週日付
        gFrm集計明細.ShowDialog()

        mdecRec_Cnt = mdecRec_Cnt + gFrm集計明細.gudtOutTable_1.Rows.Count



        '共通変数に退避
        Call subdtbData_To_dtbMain_Syori(3)

        frm.CntFP.mcntFPintPbar(1) = 3
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        ModMT2332_Main.gobj日付管理.mint週開始 = ModMT2332_Main.gintIni週開始曜日
        ModMT2332_Main.gobj日付管理.mint期首 = ModMT2332_Main.gint期首
        ModMT2332_Main.gobj日付管理.mint締日 = ModMT2332_Main.gint締日

        Re_DateFrom = CDate(frm.txt日付From.Text)
        Re_DateFrom = Re_DateFrom.AddYears(-1)

        Re_DateTo = CDate(frm.txt日付From.Text)
        Re_DateTo = Re_DateTo.AddYears(-1)

        ModMT2332_Main.gobj日付管理.mintStartDate = CInt(Replace(CStr(Re_DateFrom), "/", ""))
        ModMT2332_Main.gobj日付管理.mintEndDate = CInt(Replace(CStr(Re_DateTo), "/", ""))

        '日付範囲項目値取得
        ModMT2332_Main.gobj日付管理.Fnc日付範囲取得()

        '年月範囲項目値取得
        ModMT2332_Main.gobj日付管理.Fnc年月範囲取得()

        Call sub集計明細_共通項目作成()

        frm.CntFP.mcntFPintPbar(1) = 4
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        gFrm集計明細.gPara基本(1).lngFrom = ModMT2332_Main.gobj日付管理.mintStart週日付
        gFrm集計明細.gPara基本(1).lngTo = ModMT2332_Main.gobj日付管理.mintEnd週日付
        gFrm集計明細.ShowDialog()

        mdecRec_Cnt = mdecRec_Cnt + gFrm集計明細.gudtOutTable_1.Rows.Count


        '共通変数に退避
        Call subdtbData_To_dtbMain_Syori(4)

        frm.CntFP.mcntFPintPbar(1) = 5
        frm.CntFP.cntsubFP_Disp(6)                        '進捗状況表示

        frm = Nothing

    End Sub
#End Region

#Region "帳票出力並び替え後ＰＤＦ出力処理"
    ''' <summary>
    ''' 帳票出力PDFファイル出力
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function subPDFFile_Out() As Integer

        'PDF出力確認 & PDF出力処理
        '■                                                ■
        '■ GLOBAL 領域に下記項目をセットしてサブルーチンをコール    ■
        '■     gobjCommDB.mstrCSV_Write_Title      ｳｨﾝﾄﾞｳﾀｲﾄﾙ              ■
        '■     gobjCommDB.mstrCSV_Write_Path       出力場所パス            ■
        '■     gobjCommDB.mstrCSV_Write_Name       出力ファイル名     デフォルト■
        '■     gobjCommDB.mstrCSV_Write_Filter     出力ファイル名     フィルター文字■
        '■     gobjCommDB.mstrCSV_Write_Filter_Chk の文字が無ければフィルター文字を付加 ■
        '■ Cal gobjCommDB.pfcCSV_Write_Main()                  ■
        '■ サブルーチンより下記項目を格納                   ■
        '■    gobjCommDB.mstrCSV_Write_File_Name    出力ファイル名     ■
        '■    gobjCommDB.mintCSV_Write_Status       出力ステータス     ■
        '■                                                ■

        gobjCommDB.mstrCSV_Write_Title = _
            Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH
        ' The default file name is the header title with full- and half-width spaces removed, then
        ' "_", the program ID and ".PDF".
        gobjCommDB.mstrCSV_Write_Name = _
            Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"
        gobjCommDB.pfcCSV_Write_Main()
        ' The status is only meaningful after pfcCSV_Write_Main has returned.
        Dim lngStatus As Integer = gobjCommDB.mintCSV_Write_Status

        ' Each status picks a message number (0→29, 1→21, 2→23, any other→20); the text is copied
        ' only when FncGET_MSG returns True, but the bar is redrawn in every case.
        Select Case lngStatus
            Case 0 'ファイル名確定
                With gobjCommDB
                    If .FncGET_MSG(29, 29) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)


            Case 1 'ｷｬﾝｾﾙ
                With gobjCommDB
                    If .FncGET_MSG(21, 21) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                End With

            Case 2 '上書きキャンセル
                With gobjCommDB
                    If .FncGET_MSG(23, 23) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                End With

            Case Else 'ｴﾗｰ
                With gobjCommDB
                    If .FncGET_MSG(20, 20) = True Then
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                End With

        End Select

        ' The raw status is returned so a caller can tell a chosen file name (0) from a cancel or
        ' an error.
        Return lngStatus

    End Function
    ''' <summary>
    ''' プリント実行
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub subプリント実行処理()
        Dim strSortKey As String
        Dim dtbView As DataView
        Dim dtbMain As DataTable

        Dim drwView As DataRowView

        Dim frm As Frmプリント範囲.mFrmプリント範囲 = ModMT2332_Main.gFrmプリント範囲
        ' Index 0 is set to 6, the highest value index 1 reaches in this routine.
        frm.CntFP.mcntFPintPbar(0) = 6
        '開始ステータス

        'プログレスバー初期化
        frm.CntFP.mcntFPintPbar(1) = 1
        frm.CntFP.cntsubFP_Disp(6)

        With ModMT2332_Main.gobjCommDB
            If .FncGET_MSG(37, 37) = True Then
                gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
            End If
        End With
        gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

        ' Checkbox states are stored globally and passed into every FncMAKER_DataTable_Get_A call
        ' below.
        ModMT2332_Main.gblnItemTenpo = frm.chk1_1.Checked
        ModMT2332_Main.gblnAllTenpo = frm.chk1_2.Checked

        ' Both tables are emptied so a repeated run does not add to the rows of an earlier one.
        ModMT2332_Main.gdtbMain.Clear()
        ModMT2332_Main.gdtbKyaku.Clear()

        '週開始曜日の設定
        ModMT2332_Main.gobj日付管理.mint週開始 = ModMT2332_Main.gintIni週開始曜日
        ModMT2332_Main.gobj日付管理.mint期首 = ModMT2332_Main.gint期首
        ModMT2332_Main.gobj日付管理.mint締日 = ModMT2332_Main.gint締日

        ' Slashes are removed and the rest is converted with CInt, so text that is not numeric
        ' after that raises a cast exception.
        ModMT2332_Main.gobj日付管理.mintStartDate = CInt(Replace(frm.txt日付From.Text, "/", ""))
        ModMT2332_Main.gobj日付管理.mintEndDate = CInt(Replace(frm.txt日付From.Text, "/", ""))
        '日付範囲項目値取得
        ModMT2332_Main.gobj日付管理.Fnc日付範囲取得()

        '年月範囲項目値取得
        ModMT2332_Main.gobj日付管理.Fnc年月範囲取得()

        ' Reset before the period routines add their dialog row counts.
        mdecRec_Cnt = 0

        ' Flag 1 passes the maker range 0 to 999999999, flag 2 passes the entered maker range, and
        ' any other flag loads no maker rows here.
        If gudt項目Data(0).mintFlag = 1 Then
            ModMT2332_Main.gobjMaker.mintKaisya = gintIni会社
            ' With gintIni処理店舗 equal to 99999 the From–To store range is passed; otherwise the
            ' From store is passed as both bounds, so only that one store is read.
            If ModMT2332_Main.gintIni処理店舗 = 99999 Then

                ModMT2332_Main.gobjMaker.FncMAKER_DataTable_Get_A(gdtbMain, _
                                                       ModMT2332_Main.gblnItemTenpo, _
                                                       ModMT2332_Main.gblnAllTenpo, _
                                                       CInt(frm.txt店舗From.Text), _
                                                       CInt(frm.txt店舗To.Text), _
                                                       0, _
                                                       999999999)

            Else
                ModMT2332_Main.gobjMaker.FncMAKER_DataTable_Get_A(gdtbMain, _
                                                       ModMT2332_Main.gblnItemTenpo, _
                                                       ModMT2332_Main.gblnAllTenpo, _
                                                       CInt(frm.txt店舗From.Text), _
                                                       CInt(frm.txt店舗From.Text), _
                                                        0, _
                                                       999999999)

            End If

        End If

        If gudt項目Data(0).mintFlag = 2 Then
            ModMT2332_Main.gobjMaker.mintKaisya = gintIni会社
            If ModMT2332_Main.gintIni処理店舗 = 99999 Then
                ModMT2332_Main.gobjMaker.FncMAKER_DataTable_Get_A(gdtbMain, _
                                                       ModMT2332_Main.gblnItemTenpo, _
                                                       ModMT2332_Main.gblnAllTenpo, _
                                                       CInt(frm.txt店舗From.Text), _
                                                       CInt(frm.txt店舗To.Text), _
                                                       CInt(frm.txtメーカーFrom.Text), _
                                                       CInt(frm.txtメーカーTo.Text))
            Else
                ModMT2332_Main.gobjMaker.FncMAKER_DataTable_Get_A(gdtbMain, _
                                                       ModMT2332_Main.gblnItemTenpo, _
                                                       ModMT2332_Main.gblnAllTenpo, _
                                                       CInt(frm.txt店舗From.Text), _
                                                       CInt(frm.txt店舗From.Text), _
                                                       CInt(frm.txtメーカーFrom.Text), _
                                                       CInt(frm.txtメーカーTo.Text))
            End If

        End If

        ' Values outside 1 to 6 skip period collection, leaving only the maker rows loaded above.
        Select Case ModMT2332_Main.gintRbnFlag2
            Case 1
                Call sub日次ﾃﾞｰﾀ取得()
            Case 2
                Call sub週ﾃﾞｰﾀ取得()
            Case 3
                Call sub月次ﾃﾞｰﾀ取得()
            Case 4
                Call sub4半期ﾃﾞｰﾀ取得()
            Case 5
                Call sub年次ﾃﾞｰﾀ取得()
            Case 6
                Call sub期間ﾃﾞｰﾀ取得()
        End Select

        '終了ステータス
        'プログレスバー初期化
        frm.CntFP.mcntFPintPbar(1) = 6
        frm.CntFP.cntsubFP_Disp(6)
        'ｿｰﾄ
        dtbView = ModMT2332_Main.gdtbMain.DefaultView
        ' Clone copies the column layout only, giving an empty table to fill in sorted order.
        dtbMain = ModMT2332_Main.gdtbMain.Clone

        strSortKey = " TENPO , MAKER "


        ' Sorting affects only the view; importing its rows in view order produces a table whose
        ' rows are stored in TENPO, MAKER order.
        dtbView.Sort = strSortKey

        '並び替え後の順番でテーブル再取得，テーブル置き換え

        For Each drwView In dtbView
            'RPTテーブルに並び替え後のデータをセット
            dtbMain.ImportRow(drwView.Row)
        Next

        '元のRPTテーブルと入れ替える 
        ModMT2332_Main.gdtbMain.Clear()
        ' ImportRow copied the rows, so clearing the old table does not affect the new one that
        ' now replaces it.
        ModMT2332_Main.gdtbMain = dtbMain


        frm.CntFP.mcntFPstrMsg = ""
        frm.CntFP.cntsubFP_Disp(5)

        ' Overwrites the per-dialog totals with the real row count of the sorted table.
        mdecRec_Cnt = gdtbMain.Rows.Count

        ' With no rows, message 15 is shown, focus returns to the store field if it is enabled or
        ' else to the date field, and progress resets to 0.
        If mdecRec_Cnt = 0 Then
            With ModMT2332_Main.gobjCommDB
                If .FncGET_MSG(15, 15) = True Then

                    MsgBox(.mstrMsg_1)

                End If
            End With
            If frm.txt店舗From.Enabled = True Then
                frm.txt店舗From.Focus()
            Else
                frm.txt日付From.Focus()
            End If

            frm.CntFP.mcntFPintPbar(1) = 0
            frm.CntFP.cntsubFP_Disp(6)
        End If

        frm = Nothing


    End Sub
#End Region

End Class
