' Builds an ActiveReports report from the shared table gdtbMain, printing one detail line per row
' and a GrpFTENPO footer that works out its percentage boxes again from its own totals.
' DataInitialize declares the unbound fields, fills the search-condition and header labels, and
' hides some columns. FetchData then walks gdtbMain with the cursor mintI and hands the current
' row, through mRow_Main, to one of six data subs picked by gintRbnFlag2. Each data sub reads a
' different column prefix but writes the same field names, so the layout is the same in every
' mode. Detail_Format and GrpFTENPO_Format share mintStripe to alternate row shading inside each
' footer group.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

''' <summary>
''' Unbound report: the engine gets no data source, and every field value comes from FetchData.
''' DataInitialize resets the stripe and page counters but never mintI, so running the same instance
''' a second time fetches no rows.
''' </summary>
Public Class RptMT2332_Out
    Inherits ActiveReport

#Region " Private  "
    ''' <summary>
    ''' Index of the next gdtbMain row to fetch. FetchData reads row mintI and then advances it, and
    ''' nothing else assigns it, so it starts at 0 only once per instance.
    ''' </summary>
    Private mintI As Integer = 0
    ''' <summary>
    ''' Shading counter for detail lines: even values give WhiteSmoke and odd values give White. The
    ''' initial 1 never takes effect, because DataInitialize sets it to 0 before any line is
    ''' formatted.
    ''' </summary>
    Private mintStripe As Integer = 1
    Private mintGyo As Integer
    Private mintDataMax As Integer
    ''' <summary>
    ''' Row count captured when the instance is created, because field initializers run inside New
    ''' before InitializeReport. gdtbMain must already be filled at that point; rows added later are
    ''' neither fetched nor counted in the progress maximum. An empty table gives 0 and an immediate
    ''' end of data.
    ''' </summary>
    Private mintDetailMax As Integer = gdtbMain.Rows.Count
    Private mintMaxPage As Integer
    Private mintPage As Integer
    Private mbln1LinePrint As Boolean
    ''' <summary>
    ''' Row being printed, set by FetchData before it calls a data sub. The six detail data subs
    ''' read their columns only from this row, so calling one before FetchData has set it would
    ''' fail.
    ''' </summary>
    Private mRow_Main As DataRow
#End Region

    ''' <summary>
    ''' Field initializers, including the read of gdtbMain.Rows.Count, run right after MyBase.New
    ''' and before InitializeReport builds the designer controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeReport()
    End Sub

#Region " ReportStart  "

    ''' <summary>
    ''' Runs once before the first FetchData: adjusts the layout, fills the header labels, declares
    ''' every unbound field that FetchData and the data subs write later, resets the per-run
    ''' counters and sets the progress maximum. A name used in Me.Fields(...) elsewhere must be
    ''' added here, or the lookup finds no field.
    ''' </summary>
    Private Sub RptMT2332_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize

        ' When gintIniTotalPage is 1, the page-number box and Label5 are hidden, Label6 moves to
        ' left 9.66, and txtTotalPage accumulates its summary over the whole report.
        If gintIniTotalPage = 1 Then
            Me.Label6.Left = 9.66
            Me.txtTotalPage.SummaryRunning = SummaryRunning.All
            Me.txtPage.Visible = False
            Me.Label5.Visible = False
        End If
        ' Reads the print-range form gFrmプリント範囲 and the radio and header arrays, so all of them
        ' must be populated before the report starts.
        Call sub検索条件設定処理()

        ' The footer is made visible in every run. Its Format handler is the only place in this
        ' class where the footer percentage boxes get their text.
        Me.GrpFTENPO.Visible = True

        ' With gintIni下代表示 = 0, only the DKEI, H_DKEI, N_DKEI and TOTAL_DKEI boxes and their
        ' captions lblH4, lblH5, lblH11 and lblH12 are hidden, in both the detail and the store
        ' footer. The DKEI ratio boxes and YOSAN are left as they are.
        If gintIni下代表示 = 0 Then
            Me.lblH4.Visible = False
            Me.lblH5.Visible = False

            Me.lblH11.Visible = False
            Me.lblH12.Visible = False

            Me.txtDKEI.Visible = False
            Me.txtH_DKEI.Visible = False
            Me.txtN_DKEI.Visible = False
            Me.txtTOTAL_DKEI.Visible = False

            Me.txtTENPO_DKEI.Visible = False
            Me.txtTENPO_H_DKEI.Visible = False
            Me.txtTENPO_N_DKEI.Visible = False
            Me.txtTENPO_TOTAL_DKEI.Visible = False
        End If

        ' Unbound fields feed the controls whose DataField names them. PGMID, VER, SEQ and DATE
        ' are set once below, and the rest are rewritten on each fetched row.
        Call Me.Fields.Add("PGMID")
        Call Me.Fields.Add("VER")
        Call Me.Fields.Add("SEQ")
        Call Me.Fields.Add("DATE")
        Call Me.Fields.Add("TITLE")

        Call Me.Fields.Add("H_TENPO_CD")
        Call Me.Fields.Add("H_TENPO_NM")
        ' TENPO_KEY holds the formatted store code for every row, including 99999, while
        ' H_TENPO_CD and TENPO_CD are blank for that row.
        Call Me.Fields.Add("TENPO_KEY")
        Call Me.Fields.Add("KOSU")
        Call Me.Fields.Add("H_KOSU")
        Call Me.Fields.Add("TOTAL_KOSU")
        Call Me.Fields.Add("Z_TOTAL_KOSU")
        Call Me.Fields.Add("ZENNEN_KOSU")
        Call Me.Fields.Add("DKEI")
        Call Me.Fields.Add("H_DKEI")
        Call Me.Fields.Add("N_DKEI")
        Call Me.Fields.Add("TOTAL_DKEI")
        Call Me.Fields.Add("Z_TOTAL_DKEI")
        Call Me.Fields.Add("ZENNEN_DKEI")
        Call Me.Fields.Add("YOSAN_DKEI")
        Call Me.Fields.Add("UKEI")
        Call Me.Fields.Add("H_UKEI")
        Call Me.Fields.Add("B_UKEI")
        Call Me.Fields.Add("TOTAL_UKEI")
        Call Me.Fields.Add("Z_TOTAL_UKEI")
        Call Me.Fields.Add("ZENNEN_UKEI")
        Call Me.Fields.Add("YOSAN")

        Call Me.Fields.Add("MAKER_CD")
        Call Me.Fields.Add("MAKER_NM")

        Call Me.Fields.Add("TENPO_CD")
        Call Me.Fields.Add("TENPO_NM")

        ' The stripe restarts at 0, so the first detail line of the run takes the even, WhiteSmoke
        ' branch.
        mintStripe = 0
        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True
        Me.Fields("PGMID").Value = gstrPGMID
        Me.Fields("VER").Value = gstrVER
        ' The '#######0' pattern prints at least one digit and no group separators: 42 prints as
        ' '42' and 0 as '0'.
        Me.Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' Stamped once when the run starts rather than per page, so every page shows the same
        ' time.
        Me.Fields("DATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        'プログレスバー

        gcntFP.mcntFPintPbar(0) = mintDetailMax
    End Sub

    ''' <summary>
    ''' Called by the engine for each record until EOF is set. It copies row mintI of gdtbMain into
    ''' the unbound fields, advances mintI and reports progress. Setting EOF to False at the end
    ''' tells the engine that this call produced a record.
    ''' </summary>
    Private Sub RptMT2332_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData
        ' Past the last row, or at once when the table is empty and mintDetailMax is 0, the report
        ' stops and nothing below runs.
        If mintI > (mintDetailMax - 1) Then
            eArgs.EOF = True
            Exit Sub
        End If

        ' The title, name and data steps below all read mRow_Main, so it is assigned first.
        mRow_Main = gdtbMain.Rows(mintI)

        ' The title is rebuilt on every row from gHeaderTitle plus a suffix chosen by gintRbnFlag2
        ' in the range 1 to 6. Any other value leaves TITLE untouched.
        Select Case gintRbnFlag2
            Case 1 '日次
                Me.Fields("TITLE").Value = gHeaderTitle & "（日次）"
            Case 2 '週間
                Me.Fields("TITLE").Value = gHeaderTitle & "（週）"
            Case 3 '月間
                Me.Fields("TITLE").Value = gHeaderTitle & "（月次）"
            Case 4 '4半期
                Me.Fields("TITLE").Value = gHeaderTitle & "（4半期）"
            Case 5 '年次
                Me.Fields("TITLE").Value = gHeaderTitle & "（年次）"
            Case 6 '期間
                Me.Fields("TITLE").Value = gHeaderTitle & "（期間）"
        End Select

        ' '####0' prints the code with no separators or padding, so 123 prints as '123'. CInt on
        ' the same column just below throws if TENPO is null or not numeric.
        Me.Fields("TENPO_KEY").Value = Format(mRow_Main("TENPO"), "####0")
        ' The row with store code 99999 gets blank code fields and a fixed name text instead of a
        ' lookup. Every other code goes through gFnc店舗名称取得 twice: once for the header name and
        ' once for the detail name.
        If CInt(mRow_Main("TENPO")) = 99999 Then
            Me.Fields("H_TENPO_CD").Value = ""
            Me.Fields("H_TENPO_NM").Value = "店舗合計"

            Me.Fields("TENPO_CD").Value = ""
            Me.Fields("TENPO_NM").Value = "店舗合計"
        Else
            Me.Fields("H_TENPO_CD").Value = Format(mRow_Main("TENPO"), "####0")
            Me.Fields("H_TENPO_NM").Value = gFnc店舗名称取得(CInt(mRow_Main("TENPO")))

            Me.Fields("TENPO_CD").Value = Format(mRow_Main("TENPO"), "####0")
            Me.Fields("TENPO_NM").Value = gFnc店舗名称取得(CInt(mRow_Main("TENPO")))
        End If

        ' '###0' prints the maker code as plain digits. gFncメーカー名称取得 receives the same value,
        ' converted with CInt, for the name printed beside it.
        Me.Fields("MAKER_CD").Value = Format(mRow_Main("MAKER"), "###0")
        Me.Fields("MAKER_NM").Value = gFncメーカー名称取得(CInt(mRow_Main("MAKER")))

        ' Same mode switch as the title. Each case writes the same field names from a different
        ' column prefix of mRow_Main. With an unknown mode, the numeric fields stay as the
        ' previous row left them.
        Select Case gintRbnFlag2
            Case 1 '日次
                Call Me.sub日次ﾃﾞｰﾀ設定()
            Case 2 '週間
                Call Me.sub週ﾃﾞｰﾀ設定()
            Case 3 '月間
                Call Me.sub月次ﾃﾞｰﾀ設定()
            Case 4 '4半期
                Call Me.sub4半期ﾃﾞｰﾀ設定()
            Case 5 '年次
                Call Me.sub年次ﾃﾞｰﾀ設定()
            Case 6 '期間
                Call Me.sub期間ﾃﾞｰﾀ設定()
        End Select


        ' mintI is advanced only after the row is fully written, so the progress value below
        ' counts finished rows: after the first of 40 rows it reads 1 against a maximum of 40.
        mintI = mintI + 1

        ' Current progress value, measured against the maximum set to mintDetailMax in
        ' DataInitialize.
        gcntFP.mcntFPintPbar(1) = mintI
        gcntFP.cntsubFP_Disp(6)

        eArgs.EOF = False
    End Sub
#End Region
#Region "検索条件設定処理"
    ''' <summary>
    ''' Collects one row per active print-range item into a DataTable, reorders the rows by POSY,
    ''' and copies rows 0 to 9 onto ten label slots. It then labels the three radio-setting boxes
    ''' and copies seventeen header captions onto lblH1 to lblH17.
    ''' </summary>
    Private Sub sub検索条件設定処理()
        Dim intmax As Integer
        Dim dtbTitle As DataTable
        Dim dataView As DataView
        Dim dtbTitle_New As DataTable
        Dim strSortKey As String
        Dim drv As DataRowView

        Dim intNo As Integer

        dtbTitle = New DataTable
        ' Sort expression for the DataView. The surrounding spaces are ignored and the direction
        ' defaults to ascending, so the smallest POSY lands in the first slot.
        strSortKey = " POSY "

        ' The columns must exist before Sub検索条件格納 adds rows, and their defaults decide what the
        ' unset TO and TOFLAG cells hold.
        subdtbTitle_New_Set(dtbTitle)               '検索条件テーブル設定
        ' The counter starts at -1, so after n rows are stored it equals n - 1, the last index,
        ' which Sub検索条件設定 uses as its loop bound. With no rows it stays -1 and no condition label
        ' is touched.
        intmax = -1
        Call Sub検索条件格納(dtbTitle, intmax)      '検索条件格納
        dataView = dtbTitle.DefaultView             'データビュー生成
        ' Clone copies the columns and defaults but not the rows, and ImportRow then refills the
        ' copy in the view's sorted order. Sorting the DataView alone would not change the order
        ' of dtbTitle.Rows, which is what Sub検索条件設定 indexes.
        dtbTitle_New = dtbTitle.Clone
        dataView.Sort = strSortKey                      'データビュー　ソート

        For Each drv In dataView
            dtbTitle_New.ImportRow(drv.Row)
        Next
        ' The old rows are cleared and the variable now points to the sorted copy. intmax stays
        ' valid because the copy has the same row count.
        Call dtbTitle.Clear()
        dtbTitle = dtbTitle_New
        Call Sub検索条件設定(dtbTitle, intmax)      '検索条件設定
        ' The sorted table is released once the labels are filled; nothing else in the report
        ' keeps a reference to it.
        dtbTitle = Nothing

        '***************************************
        'ラジオボタン項目設定
        '***************************************
        intNo = FRM_RADIO_NO.RBN2_TYPE
        ' Each radio block is shown only when its item flag is 1. The label then reads the group
        ' name, two spaces and the name of the chosen option, selected by the matching type value
        ' from 1 to 8. Any other type value leaves the label visible with its designer text.
        If gudtラジオボックス項目Data(intNo).mintFlag = 1 Then
            Me.lbl11.Visible = True
            Select Case gintRbn2_Type
                Case 1 '日次
                    Me.lbl11.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm1
                Case 2 '週間
                    Me.lbl11.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm2
                Case 3 '月間
                    Me.lbl11.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm3
                Case 4 '4半期
                    Me.lbl11.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm4
                Case 5 '年次
                    Me.lbl11.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm5
                Case 6 '期間
                    Me.lbl11.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm6
                Case 7 '自由選択
                    Me.lbl11.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm7
                Case 8 '年月日
                    Me.lbl11.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm8
            End Select
        End If
        ' lbl12 takes the RBN1 item and gintRbn1_Type, while lbl11 above takes RBN2. The
        ' label-to-item pairing is set here, not by the enum order.
        intNo = FRM_RADIO_NO.RBN1_TYPE
        If gudtラジオボックス項目Data(intNo).mintFlag = 1 Then
            Me.lbl12.Visible = True
            Select Case gintRbn1_Type
                Case 1 '日次
                    Me.lbl12.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm1
                Case 2 '週間
                    Me.lbl12.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm2
                Case 3 '月間
                    Me.lbl12.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm3
                Case 4 '4半期
                    Me.lbl12.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm4
                Case 5 '年次
                    Me.lbl12.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm5
                Case 6 '期間
                    Me.lbl12.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm6
                Case 7 '自由選択
                    Me.lbl12.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm7
                Case 8 '年月日
                    Me.lbl12.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm8
            End Select
        End If
        ' lbl13 follows the same pattern, using the RBN3 item and gintRbn3_Type.
        intNo = FRM_RADIO_NO.RBN3_TYPE
        If gudtラジオボックス項目Data(intNo).mintFlag = 1 Then
            Me.lbl13.Visible = True
            Select Case gintRbn3_Type
                Case 1 '日次
                    Me.lbl13.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm1
                Case 2 '週間
                    Me.lbl13.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm2
                Case 3 '月間
                    Me.lbl13.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm3
                Case 4 '4半期
                    Me.lbl13.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm4
                Case 5 '年次
                    Me.lbl13.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm5
                Case 6 '期間
                    Me.lbl13.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm6
                Case 7 '自由選択
                    Me.lbl13.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm7
                Case 8 '年月日
                    Me.lbl13.Text = gudtラジオボックス項目Data(intNo).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(intNo).mstrchkNm8
            End Select
        End If

        '*****************************************
        'ヘッダーテキストボックス設定
        '*****************************************
        intNo = FRM_HEADER_NO.HEADER_POS1
        ' All seventeen captions come from the HEADER_POS1 entry, including lblH4, lblH5, lblH11
        ' and lblH12, which DataInitialize may hide right after this returns.
        Me.lblH1.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm1
        Me.lblH2.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm2
        Me.lblH3.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm3
        Me.lblH4.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm4
        Me.lblH5.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm5
        Me.lblH6.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm6
        Me.lblH7.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm7
        Me.lblH8.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm8
        Me.lblH9.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm9
        Me.lblH10.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm10
        Me.lblH11.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm11
        Me.lblH12.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm12
        Me.lblH13.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm13
        Me.lblH14.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm14
        Me.lblH15.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm15
        Me.lblH16.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm16
        Me.lblH17.Text = gudt帳票ヘッダー項目Data(intNo).mstrHeaderNm17
    End Sub
    ''' <summary>
    ''' Clears dtbtitle and defines its five columns. Adding these columns to a table that already
    ''' has them would throw on the duplicate names, so the table passed in must be new.
    ''' </summary>
    Private Sub subdtbTitle_New_Set(ByRef dtbtitle As DataTable)
        Call dtbtitle.Clear()
        Call dtbtitle.Columns.Add("NAME", GetType(String))
        Call dtbtitle.Columns.Add("POSY", GetType(Integer))
        Call dtbtitle.Columns.Add("FROM", GetType(String))
        ' The column is created as 'To' but written as 'TO' elsewhere. DataColumnCollection falls
        ' back to a case-insensitive match when only one column fits, so both spellings reach this
        ' column.
        Call dtbtitle.Columns.Add("To", GetType(String))
        Call dtbtitle.Columns.Add("TOFLAG", GetType(Integer))

        ' The defaults matter: a row whose TO or TOFLAG is never assigned gets '' and 0. TOFLAG 0
        ' means Sub検索条件設定 leaves that slot's Kara and To labels untouched.
        dtbtitle.Columns("NAME").DefaultValue = ""
        dtbtitle.Columns("POSY").DefaultValue = 0
        dtbtitle.Columns("FROM").DefaultValue = ""
        dtbtitle.Columns("To").DefaultValue = ""
        dtbtitle.Columns("TOFLAG").DefaultValue = 0
    End Sub

    ''' <summary>
    ''' Walks the print-range item indices from PRINT_POS_TENPO to PRINT_POS_YYMMDD5. For each
    ''' active item it adds a row holding the item's label position, its name with every '*'
    ''' removed, and the From and To text read from gFrmプリント範囲. intJ is shared by reference with the
    ''' caller and grows by one per added row; indices in the range with no matching Case add
    ''' nothing.
    ''' </summary>
    Private Sub Sub検索条件格納(ByRef dtbTitle As DataTable, ByRef intJ As Integer)

        Dim drow As DataRow
        Dim i As Integer

        For i = FRM_PRINT_NO.PRINT_POS_TENPO To FRM_PRINT_NO.PRINT_POS_YYMMDD5
            With gFrmプリント範囲
                Select Case i
                    Case FRM_PRINT_NO.PRINT_POS_TENPO
                        ' The store item is added when its flag is 1 or when gintIni処理店舗 is not
                        ' 99999. In the second case only FROM is set, so TO stays '' and TOFLAG
                        ' stays 0, and only the From text prints.
                        If .gudt項目Data(i).mintFlag = 1 Or gintIni処理店舗 <> 99999 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt店舗From.Text
                            If gintIni処理店舗 = 99999 Then
                                drow("TO") = gFrmプリント範囲.txt店舗To.Text
                                drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If
                        ' Flag 10 or 11 adds a separate row whose From is '自由選択' and whose To is
                        ' empty. This test is independent of the one above, so with gintIni処理店舗
                        ' not 99999 and flag 10, the store item yields two rows with the same POSY
                        ' and takes two label slots.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = "自由選択"
                            drow("TO") = ""
                            drow("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    ' The year-month item depends on whether lbl年月 is visible on the form, not on
                    ' its flag, and it always takes both the From and To text.
                    Case FRM_PRINT_NO.PRINT_POS_YYMM
                        If gFrmプリント範囲.lbl年月.Visible Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt年月From.Text
                            drow("TO") = gFrmプリント範囲.txt年月To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    ' Here TOFLAG depends on whether txt日付To is visible on the form, not on
                    ' mintToTxtFlag. When that box is hidden, the row keeps TO as '' and TOFLAG as
                    ' 0.
                    Case FRM_PRINT_NO.PRINT_POS_YYMMDD1
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt日付From.Text
                            If gFrmプリント範囲.txt日付To.Visible = True Then
                                drow("TO") = gFrmプリント範囲.txt日付To.Text
                                drow("TOFLAG") = 1
                            End If
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    ' From here on most items follow one pattern: flag 1 adds a row with the
                    ' form's From and To text and the item's own mintToTxtFlag, and the To text
                    ' prints only when that flag is 1.
                    Case FRM_PRINT_NO.PRINT_POS_BUNRUI1
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt大分類From.Text
                            drow("TO") = gFrmプリント範囲.txt大分類To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_BUNRUI2
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt分類From.Text
                            drow("TO") = gFrmプリント範囲.txt分類To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	                '行のデータテーブルへの追加
                        End If

                    ' As with the store item, flags 10 and 11 add a '自由選択' row. The flag cannot be
                    ' both 1 and 10 or 11, so this item yields at most one row, and the same holds
                    ' for the supplier, maker and season items below.
                    Case FRM_PRINT_NO.PRINT_POS_BUNRUI3
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                        '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt部門From.Text
                            drow("TO") = gFrmプリント範囲.txt部門To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	                    '行のデータテーブルへの追加
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = "自由選択"
                            drow("TO") = ""
                            drow("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_SIIRE
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt仕入先From.Text
                            drow("TO") = gFrmプリント範囲.txt仕入先To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = "自由選択"
                            drow("TO") = ""
                            drow("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_MAKER
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txtメーカーFrom.Text
                            drow("TO") = gFrmプリント範囲.txtメーカーTo.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = "自由選択"
                            drow("TO") = ""
                            drow("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If


                    Case FRM_PRINT_NO.PRINT_POS_SYOHIN
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt商品From.Text
                            drow("TO") = gFrmプリント範囲.txt商品To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_TOKU
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt得意先From.Text
                            drow("TO") = gFrmプリント範囲.txt得意先To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_TANTO
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt担当者From.Text
                            drow("TO") = gFrmプリント範囲.txt担当者To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_CLASS
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txtクラスFrom.Text
                            drow("TO") = gFrmプリント範囲.txtクラスTo.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_ITAKU
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt委託From.Text
                            drow("TO") = gFrmプリント範囲.txt委託To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_REPO
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txtレポートFrom.Text
                            drow("TO") = gFrmプリント範囲.txtレポートTo.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_REGINO
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txtレジFrom.Text
                            drow("TO") = gFrmプリント範囲.txtレジTo.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_HINBAN
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt品番From.Text
                            drow("TO") = gFrmプリント範囲.txt品番to.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_COLOR
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txtカラーFrom.Text
                            drow("TO") = gFrmプリント範囲.txtカラーTo.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_SIZE
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txtサイズFrom.Text
                            drow("TO") = gFrmプリント範囲.txtサイズTo.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_KISETU
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt季節From.Text
                            drow("TO") = gFrmプリント範囲.txt季節To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = "自由選択"
                            drow("TO") = ""
                            drow("TOFLAG") = 0
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    ' The four date items below differ only in which pair of form text boxes they
                    ' read.
                    Case FRM_PRINT_NO.PRINT_POS_YYMMDD2
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt年月日From.Text
                            drow("TO") = gFrmプリント範囲.txt年月日To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If
                    Case FRM_PRINT_NO.PRINT_POS_YYMMDD3
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt年月日２From.Text
                            drow("TO") = gFrmプリント範囲.txt年月日２To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_YYMMDD4
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt年月日３From.Text
                            drow("TO") = gFrmプリント範囲.txt年月日３To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                    Case FRM_PRINT_NO.PRINT_POS_YYMMDD5
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            drow = dtbTitle.NewRow()                    '新規行の作成
                            drow("POSY") = .gudt項目Data(i).mintPosY
                            drow("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            drow("FROM") = gFrmプリント範囲.txt年月日４From.Text
                            drow("TO") = gFrmプリント範囲.txt年月日４To.Text
                            drow("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            Call dtbTitle.Rows.Add(drow)	              '行のデータテーブルへの追加
                        End If

                End Select
            End With
        Next
    End Sub


    ''' <summary>
    ''' Maps the sorted rows onto ten fixed label slots: row i goes to lbl(i+1) and lbl(i+1)From,
    ''' and also to lbl(i+1)Kara and lbl(i+1)To when its TOFLAG is 1. Rows with index 10 or more
    ''' have no Case, so at most ten conditions print, and slots with no row keep their designer
    ''' visibility. intmax must not exceed the row count minus one, or Rows(i) throws.
    ''' </summary>
    Private Sub Sub検索条件設定(ByVal dtbTitle As DataTable, ByVal intmax As Integer)

        Dim drow As DataRow
        Dim i As Integer

        For i = 0 To intmax
            drow = dtbTitle.Rows(i)
            Select Case i
                Case 0
                    ' CInt on TOFLAG always has a number to convert, because the column default is
                    ' 0. Name and From are set whether or not the To part shows.
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl1Kara.Visible = True
                        Me.lbl1To.Visible = True
                        ' drow("TO") is an Object assigned to a String property; Option Strict Off
                        ' lets this convert implicitly.
                        Me.lbl1To.Text = drow("TO")
                    End If

                    Me.lbl1.Visible = True
                    Me.lbl1From.Visible = True
                    Me.lbl1.Text = drow("NAME")
                    Me.lbl1From.Text = drow("FROM")
                Case 1
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl2Kara.Visible = True
                        Me.lbl2To.Visible = True
                        Me.lbl2To.Text = drow("TO")
                    End If

                    Me.lbl2.Visible = True
                    Me.lbl2From.Visible = True
                    Me.lbl2.Text = drow("NAME")
                    Me.lbl2From.Text = drow("FROM")
                Case 2
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl3Kara.Visible = True
                        Me.lbl3To.Visible = True
                        Me.lbl3To.Text = drow("TO")
                    End If

                    Me.lbl3.Visible = True
                    Me.lbl3From.Visible = True
                    Me.lbl3.Text = drow("NAME")
                    Me.lbl3From.Text = drow("FROM")
                Case 3
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl4Kara.Visible = True
                        Me.lbl4To.Visible = True
                        Me.lbl4To.Text = drow("TO")
                    End If

                    Me.lbl4.Visible = True
                    Me.lbl4From.Visible = True
                    Me.lbl4.Text = drow("NAME")
                    Me.lbl4From.Text = drow("FROM")
                Case 4
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl5Kara.Visible = True
                        Me.lbl5To.Visible = True
                        Me.lbl5To.Text = drow("TO")
                    End If

                    Me.lbl5.Visible = True
                    Me.lbl5From.Visible = True
                    Me.lbl5.Text = drow("NAME")
                    Me.lbl5From.Text = drow("FROM")
                Case 5
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl6Kara.Visible = True
                        Me.lbl6To.Visible = True
                        Me.lbl6To.Text = drow("TO")
                    End If

                    Me.lbl6.Visible = True
                    Me.lbl6From.Visible = True
                    Me.lbl6.Text = drow("NAME")
                    Me.lbl6From.Text = drow("FROM")
                Case 6
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl7Kara.Visible = True
                        Me.lbl7To.Visible = True
                        Me.lbl7To.Text = drow("TO")
                    End If

                    Me.lbl7.Visible = True
                    Me.lbl7From.Visible = True
                    Me.lbl7.Text = drow("NAME")
                    Me.lbl7From.Text = drow("FROM")
                Case 7
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl8Kara.Visible = True
                        Me.lbl8To.Visible = True
                        Me.lbl8To.Text = drow("TO")
                    End If

                    Me.lbl8.Visible = True
                    Me.lbl8From.Visible = True
                    Me.lbl8.Text = drow("NAME")
                    Me.lbl8From.Text = drow("FROM")
                Case 8
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl9Kara.Visible = True
                        Me.lbl9To.Visible = True
                        Me.lbl9To.Text = drow("TO")
                    End If

                    Me.lbl9.Visible = True
                    Me.lbl9From.Visible = True
                    Me.lbl9.Text = drow("NAME")
                    Me.lbl9From.Text = drow("FROM")
                Case 9
                    If CInt(drow("TOFLAG")) = 1 Then
                        Me.lbl10Kara.Visible = True
                        Me.lbl10To.Visible = True
                        Me.lbl10To.Text = drow("TO")
                    End If

                    Me.lbl10.Visible = True
                    Me.lbl10From.Visible = True
                    Me.lbl10.Text = drow("NAME")
                    Me.lbl10From.Text = drow("FROM")
            End Select
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Runs before each detail line is drawn. It adds a bookmark for the line, shades the line by
    ''' the parity of mintStripe, and then advances the counter. Starting from 0, lines print
    ''' WhiteSmoke, White, WhiteSmoke and so on.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The bookmark text is built from the controls' current Text, which already holds this
        ' row's bound values. The backslash splits it into a store level and a maker level in the
        ' report's bookmark tree.
        Detail.AddBookmark("(店舗：" & Me.txtTENPO_KEY.Text & ")" & Me.lblH_TENPO_NM.Text & "\(メーカー：" & Me.txtMAKER_CD.Text & ")" & Me.txtMAKER_NM.Text)
        If mintStripe Mod 2 = 0 Then
            Detail.BackColor = System.Drawing.Color.WhiteSmoke
        Else
            Detail.BackColor = System.Drawing.Color.White
        End If
        mintStripe = mintStripe + 1
    End Sub

    ''' <summary>
    ''' Runs when the footer is formatted. The mode picks one of six footer subs, whose bodies are
    ''' identical, so the mode changes only which one runs. An unknown mode leaves the footer
    ''' percentage boxes as designed.
    ''' </summary>
    Private Sub GrpFTENPO_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpFTENPO.Format
        Select Case gintRbnFlag2
            Case 1 '日次
                Call sub店舗計日次ﾃﾞｰﾀ設定()
            Case 2 '週間
                Call sub店舗計週ﾃﾞｰﾀ設定()
            Case 3 '月間
                Call sub店舗計月次ﾃﾞｰﾀ設定()
            Case 4 '4半期
                Call sub店舗計4半期ﾃﾞｰﾀ設定()
            Case 5 '年次
                Call sub店舗計年次ﾃﾞｰﾀ設定()
            Case 6 '期間
                Call sub店舗計期間ﾃﾞｰﾀ設定()
        End Select
        ' Reset after the footer so the stripe pattern restarts for each group. A group ending
        ' after 3 lines would otherwise leave mintStripe at 3 and start the next group on White.
        mintStripe = 0
    End Sub

#Region "データ設定"
    ''' <summary>
    ''' Mode 4 mapping: copies the K_ columns of mRow_Main into the shared field names and the ZK_
    ''' totals into the Z_TOTAL fields. It then derives three ratios against the prior-total columns
    ''' and one against K_YOSAN. Amounts use '###,###,##0', so 1234567 prints as '1,234,567' and
    ''' 12.6 rounds to '13'.
    ''' </summary>
    Public Sub sub4半期ﾃﾞｰﾀ設定()
        Me.Fields("KOSU").Value = Format(mRow_Main("K_KOSU"), "###,###,##0")
        Me.Fields("H_KOSU").Value = Format(mRow_Main("K_H_KOSU"), "###,###,##0")
        Me.Fields("TOTAL_KOSU").Value = Format(mRow_Main("K_TOTAL_KOSU"), "###,###,##0")
        Me.Fields("Z_TOTAL_KOSU").Value = Format(mRow_Main("ZK_TOTAL_KOSU"), "###,###,##0")
        ' A zero on either side prints '0.00%' instead of dividing. Or evaluates both CDec calls,
        ' so both columns must hold numbers even when the first is zero; a null makes CDec throw.
        If CDec(mRow_Main("K_TOTAL_KOSU")) = 0 Or CDec(mRow_Main("ZK_TOTAL_KOSU")) = 0 Then
            Me.Fields("ZENNEN_KOSU").Value = Format(0, "###0.00") & "%"
        Else
            ' Example: K_TOTAL_KOSU 1500 and ZK_TOTAL_KOSU 1200 give 1500 / 1200 * 100 = 125,
            ' printed '125.00%'. The '###0.00' pattern has no group separator, so 12345.6 prints
            ' as '12345.60%'.
            Me.Fields("ZENNEN_KOSU").Value = Format(CDec(mRow_Main("K_TOTAL_KOSU")) / CDec(mRow_Main("ZK_TOTAL_KOSU")) * 100, "###0.00") & "%"
        End If
        Me.Fields("DKEI").Value = Format(mRow_Main("K_DKEI"), "###,###,##0")
        Me.Fields("H_DKEI").Value = Format(mRow_Main("K_H_DKEI"), "###,###,##0")
        Me.Fields("N_DKEI").Value = Format(mRow_Main("K_N_DKEI"), "###,###,##0")
        Me.Fields("TOTAL_DKEI").Value = Format(mRow_Main("K_TOTAL_DKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_DKEI").Value = Format(mRow_Main("ZK_TOTAL_DKEI"), "###,###,##0")
        If CDec(mRow_Main("K_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("ZK_TOTAL_DKEI")) = 0 Then
            Me.Fields("ZENNEN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_DKEI").Value = Format(CDec(mRow_Main("K_TOTAL_DKEI")) / CDec(mRow_Main("ZK_TOTAL_DKEI")) * 100, "###0.00") & "%"
        End If
        Me.Fields("YOSAN").Value = Format(mRow_Main("K_YOSAN"), "###,###,##0")
        ' The budget ratio divides by K_YOSAN instead of a prior-period column: K_TOTAL_DKEI 800
        ' and K_YOSAN 1000 give '80.00%'. Only zero is guarded, so a negative budget still divides
        ' and prints a negative percentage.
        If CDec(mRow_Main("K_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("K_YOSAN")) = 0 Then
            Me.Fields("YOSAN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("YOSAN_DKEI").Value = Format(CDec(mRow_Main("K_TOTAL_DKEI")) / CDec(mRow_Main("K_YOSAN")) * 100, "###0.00") & "%"
        End If
        Me.Fields("UKEI").Value = Format(mRow_Main("K_UKEI"), "###,###,##0")
        Me.Fields("H_UKEI").Value = Format(mRow_Main("K_H_UKEI"), "###,###,##0")
        Me.Fields("B_UKEI").Value = Format(mRow_Main("K_B_UKEI"), "###,###,##0")
        Me.Fields("TOTAL_UKEI").Value = Format(mRow_Main("K_TOTAL_UKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_UKEI").Value = Format(mRow_Main("ZK_TOTAL_UKEI"), "###,###,##0")
        If CDec(mRow_Main("K_TOTAL_UKEI")) = 0 Or CDec(mRow_Main("ZK_TOTAL_UKEI")) = 0 Then
            Me.Fields("ZENNEN_UKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_UKEI").Value = Format(CDec(mRow_Main("K_TOTAL_UKEI")) / CDec(mRow_Main("ZK_TOTAL_UKEI")) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Footer counterpart used in mode 4. It reads the footer boxes' displayed text, not mRow_Main,
    ''' so each ratio reflects the totals printed in that footer. CDec parses the text with the
    ''' current culture: grouped text such as '1,500' reads as 1500, while empty or non-numeric text
    ''' throws.
    ''' </summary>
    Public Sub sub店舗計4半期ﾃﾞｰﾀ設定()
        If CDec(Me.txtTENPO_TOTAL_KOSU.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) = 0 Then
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(0, "###0.00") & "%"
        Else
            ' Dividing the displayed totals does not average the detail percentages. Lines of 100
            ' over 50 and 100 over 150 show '200.00%' and '66.67%', but if the footer shows their
            ' sums, 200 over 200, this prints '100.00%'.
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(CDec(Me.txtTENPO_TOTAL_KOSU.Text) / CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) * 100, "###0.00") & "%"
        End If
        ' The footer budget ratio uses txtTENPO_YOSAN as the divisor, with only zero guarded: text
        ' '900' over '1,000' gives '90.00%'.
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_YOSAN.Text) = 0 Then
            Me.txtTENPO_YOSAN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_YOSAN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_YOSAN.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_UKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_UKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 5 mapping from the Y_ and ZY_ columns. The body matches the mode 4 sub step for step,
    ''' so any change to the field set or the ratio rules has to be repeated in all six detail subs.
    ''' </summary>
    Public Sub sub年次ﾃﾞｰﾀ設定()
        Me.Fields("KOSU").Value = Format(mRow_Main("Y_KOSU"), "###,###,##0")
        Me.Fields("H_KOSU").Value = Format(mRow_Main("Y_H_KOSU"), "###,###,##0")
        Me.Fields("TOTAL_KOSU").Value = Format(mRow_Main("Y_TOTAL_KOSU"), "###,###,##0")
        Me.Fields("Z_TOTAL_KOSU").Value = Format(mRow_Main("ZY_TOTAL_KOSU"), "###,###,##0")
        ' Y_TOTAL_KOSU 0 with ZY_TOTAL_KOSU 500 takes the guard and prints '0.00%', the same value
        ' the division would give. The guard changes the outcome only when ZY_TOTAL_KOSU is 0,
        ' where Decimal division would throw.
        If CDec(mRow_Main("Y_TOTAL_KOSU")) = 0 Or CDec(mRow_Main("ZY_TOTAL_KOSU")) = 0 Then
            Me.Fields("ZENNEN_KOSU").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_KOSU").Value = Format(CDec(mRow_Main("Y_TOTAL_KOSU")) / CDec(mRow_Main("ZY_TOTAL_KOSU")) * 100, "###0.00") & "%"
        End If
        Me.Fields("DKEI").Value = Format(mRow_Main("Y_DKEI"), "###,###,##0")
        Me.Fields("H_DKEI").Value = Format(mRow_Main("Y_H_DKEI"), "###,###,##0")
        Me.Fields("N_DKEI").Value = Format(mRow_Main("Y_N_DKEI"), "###,###,##0")
        Me.Fields("TOTAL_DKEI").Value = Format(mRow_Main("Y_TOTAL_DKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_DKEI").Value = Format(mRow_Main("ZY_TOTAL_DKEI"), "###,###,##0")
        If CDec(mRow_Main("Y_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("ZY_TOTAL_DKEI")) = 0 Then
            Me.Fields("ZENNEN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_DKEI").Value = Format(CDec(mRow_Main("Y_TOTAL_DKEI")) / CDec(mRow_Main("ZY_TOTAL_DKEI")) * 100, "###0.00") & "%"
        End If
        Me.Fields("YOSAN").Value = Format(mRow_Main("Y_YOSAN"), "###,###,##0")
        ' Both DKEI guards read Y_TOTAL_DKEI, so a zero total sets the prior-period ratio and the
        ' budget ratio to '0.00%' together.
        If CDec(mRow_Main("Y_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("Y_YOSAN")) = 0 Then
            Me.Fields("YOSAN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("YOSAN_DKEI").Value = Format(CDec(mRow_Main("Y_TOTAL_DKEI")) / CDec(mRow_Main("Y_YOSAN")) * 100, "###0.00") & "%"
        End If
        Me.Fields("UKEI").Value = Format(mRow_Main("Y_UKEI"), "###,###,##0")
        Me.Fields("H_UKEI").Value = Format(mRow_Main("Y_H_UKEI"), "###,###,##0")
        Me.Fields("B_UKEI").Value = Format(mRow_Main("Y_B_UKEI"), "###,###,##0")
        Me.Fields("TOTAL_UKEI").Value = Format(mRow_Main("Y_TOTAL_UKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_UKEI").Value = Format(mRow_Main("ZY_TOTAL_UKEI"), "###,###,##0")
        If CDec(mRow_Main("Y_TOTAL_UKEI")) = 0 Or CDec(mRow_Main("ZY_TOTAL_UKEI")) = 0 Then
            Me.Fields("ZENNEN_UKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_UKEI").Value = Format(CDec(mRow_Main("Y_TOTAL_UKEI")) / CDec(mRow_Main("ZY_TOTAL_UKEI")) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 5 footer sub, selected when gintRbnFlag2 is 5. Its four ratios use the same guards as
    ''' the detail sub.
    ''' </summary>
    Public Sub sub店舗計年次ﾃﾞｰﾀ設定()
        If CDec(Me.txtTENPO_TOTAL_KOSU.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) = 0 Then
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(CDec(Me.txtTENPO_TOTAL_KOSU.Text) / CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_YOSAN.Text) = 0 Then
            Me.txtTENPO_YOSAN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_YOSAN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_YOSAN.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_UKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_UKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 1 mapping from the D_ and ZD_ columns into the same fields that the other modes use.
    ''' </summary>
    Public Sub sub日次ﾃﾞｰﾀ設定()
        Me.Fields("KOSU").Value = Format(mRow_Main("D_KOSU"), "###,###,##0")
        Me.Fields("H_KOSU").Value = Format(mRow_Main("D_H_KOSU"), "###,###,##0")
        Me.Fields("TOTAL_KOSU").Value = Format(mRow_Main("D_TOTAL_KOSU"), "###,###,##0")
        Me.Fields("Z_TOTAL_KOSU").Value = Format(mRow_Main("ZD_TOTAL_KOSU"), "###,###,##0")
        If CDec(mRow_Main("D_TOTAL_KOSU")) = 0 Or CDec(mRow_Main("ZD_TOTAL_KOSU")) = 0 Then
            Me.Fields("ZENNEN_KOSU").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_KOSU").Value = Format(CDec(mRow_Main("D_TOTAL_KOSU")) / CDec(mRow_Main("ZD_TOTAL_KOSU")) * 100, "###0.00") & "%"
        End If
        Me.Fields("DKEI").Value = Format(mRow_Main("D_DKEI"), "###,###,##0")
        Me.Fields("H_DKEI").Value = Format(mRow_Main("D_H_DKEI"), "###,###,##0")
        Me.Fields("N_DKEI").Value = Format(mRow_Main("D_N_DKEI"), "###,###,##0")
        Me.Fields("TOTAL_DKEI").Value = Format(mRow_Main("D_TOTAL_DKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_DKEI").Value = Format(mRow_Main("ZD_TOTAL_DKEI"), "###,###,##0")
        If CDec(mRow_Main("D_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("ZD_TOTAL_DKEI")) = 0 Then
            Me.Fields("ZENNEN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_DKEI").Value = Format(CDec(mRow_Main("D_TOTAL_DKEI")) / CDec(mRow_Main("ZD_TOTAL_DKEI")) * 100, "###0.00") & "%"
        End If
        Me.Fields("YOSAN").Value = Format(mRow_Main("D_YOSAN"), "###,###,##0")
        ' Two decimals are kept by rounding: D_TOTAL_DKEI 1 and D_YOSAN 3 give 33.333..., printed
        ' as '33.33%'.
        If CDec(mRow_Main("D_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("D_YOSAN")) = 0 Then
            Me.Fields("YOSAN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("YOSAN_DKEI").Value = Format(CDec(mRow_Main("D_TOTAL_DKEI")) / CDec(mRow_Main("D_YOSAN")) * 100, "###0.00") & "%"
        End If
        Me.Fields("UKEI").Value = Format(mRow_Main("D_UKEI"), "###,###,##0")
        Me.Fields("H_UKEI").Value = Format(mRow_Main("D_H_UKEI"), "###,###,##0")
        Me.Fields("B_UKEI").Value = Format(mRow_Main("D_B_UKEI"), "###,###,##0")
        Me.Fields("TOTAL_UKEI").Value = Format(mRow_Main("D_TOTAL_UKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_UKEI").Value = Format(mRow_Main("ZD_TOTAL_UKEI"), "###,###,##0")
        ' D_TOTAL_UKEI 2000 and ZD_TOTAL_UKEI 2500 give 2000 / 2500 * 100 = 80, printed as
        ' '80.00%'.
        If CDec(mRow_Main("D_TOTAL_UKEI")) = 0 Or CDec(mRow_Main("ZD_TOTAL_UKEI")) = 0 Then
            Me.Fields("ZENNEN_UKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_UKEI").Value = Format(CDec(mRow_Main("D_TOTAL_UKEI")) / CDec(mRow_Main("ZD_TOTAL_UKEI")) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 1 footer sub. The DKEI total feeds both the prior-period ratio and the budget ratio, so
    ''' a blank txtTENPO_TOTAL_DKEI makes both CDec calls throw.
    ''' </summary>
    Public Sub sub店舗計日次ﾃﾞｰﾀ設定()
        If CDec(Me.txtTENPO_TOTAL_KOSU.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) = 0 Then
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(CDec(Me.txtTENPO_TOTAL_KOSU.Text) / CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_YOSAN.Text) = 0 Then
            Me.txtTENPO_YOSAN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_YOSAN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_YOSAN.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_UKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_UKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 3 mapping from the M_ and ZM_ columns. Every field is overwritten on each row in this
    ''' mode, so no value from an earlier row carries over.
    ''' </summary>
    Public Sub sub月次ﾃﾞｰﾀ設定()
        Me.Fields("KOSU").Value = Format(mRow_Main("M_KOSU"), "###,###,##0")
        Me.Fields("H_KOSU").Value = Format(mRow_Main("M_H_KOSU"), "###,###,##0")
        Me.Fields("TOTAL_KOSU").Value = Format(mRow_Main("M_TOTAL_KOSU"), "###,###,##0")
        Me.Fields("Z_TOTAL_KOSU").Value = Format(mRow_Main("ZM_TOTAL_KOSU"), "###,###,##0")
        If CDec(mRow_Main("M_TOTAL_KOSU")) = 0 Or CDec(mRow_Main("ZM_TOTAL_KOSU")) = 0 Then
            Me.Fields("ZENNEN_KOSU").Value = Format(0, "###0.00") & "%"
        Else
            ' The '#' placeholders left of the point grow as needed, so large ratios keep all
            ' their digits: M_TOTAL_KOSU 50000 over ZM_TOTAL_KOSU 2 prints '2500000.00%'.
            Me.Fields("ZENNEN_KOSU").Value = Format(CDec(mRow_Main("M_TOTAL_KOSU")) / CDec(mRow_Main("ZM_TOTAL_KOSU")) * 100, "###0.00") & "%"
        End If
        Me.Fields("DKEI").Value = Format(mRow_Main("M_DKEI"), "###,###,##0")
        Me.Fields("H_DKEI").Value = Format(mRow_Main("M_H_DKEI"), "###,###,##0")
        Me.Fields("N_DKEI").Value = Format(mRow_Main("M_N_DKEI"), "###,###,##0")
        Me.Fields("TOTAL_DKEI").Value = Format(mRow_Main("M_TOTAL_DKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_DKEI").Value = Format(mRow_Main("ZM_TOTAL_DKEI"), "###,###,##0")
        If CDec(mRow_Main("M_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("ZM_TOTAL_DKEI")) = 0 Then
            Me.Fields("ZENNEN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_DKEI").Value = Format(CDec(mRow_Main("M_TOTAL_DKEI")) / CDec(mRow_Main("ZM_TOTAL_DKEI")) * 100, "###0.00") & "%"
        End If
        Me.Fields("YOSAN").Value = Format(mRow_Main("M_YOSAN"), "###,###,##0")
        If CDec(mRow_Main("M_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("M_YOSAN")) = 0 Then
            Me.Fields("YOSAN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("YOSAN_DKEI").Value = Format(CDec(mRow_Main("M_TOTAL_DKEI")) / CDec(mRow_Main("M_YOSAN")) * 100, "###0.00") & "%"
        End If
        Me.Fields("UKEI").Value = Format(mRow_Main("M_UKEI"), "###,###,##0")
        Me.Fields("H_UKEI").Value = Format(mRow_Main("M_H_UKEI"), "###,###,##0")
        Me.Fields("B_UKEI").Value = Format(mRow_Main("M_B_UKEI"), "###,###,##0")
        Me.Fields("TOTAL_UKEI").Value = Format(mRow_Main("M_TOTAL_UKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_UKEI").Value = Format(mRow_Main("ZM_TOTAL_UKEI"), "###,###,##0")
        If CDec(mRow_Main("M_TOTAL_UKEI")) = 0 Or CDec(mRow_Main("ZM_TOTAL_UKEI")) = 0 Then
            Me.Fields("ZENNEN_UKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_UKEI").Value = Format(CDec(mRow_Main("M_TOTAL_UKEI")) / CDec(mRow_Main("ZM_TOTAL_UKEI")) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 3 footer sub. Negative totals pass the zero guard: text '-300' over '600' prints
    ''' '-50.00%'.
    ''' </summary>
    Public Sub sub店舗計月次ﾃﾞｰﾀ設定()
        If CDec(Me.txtTENPO_TOTAL_KOSU.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) = 0 Then
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(CDec(Me.txtTENPO_TOTAL_KOSU.Text) / CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_YOSAN.Text) = 0 Then
            Me.txtTENPO_YOSAN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_YOSAN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_YOSAN.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_UKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_UKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 6 mapping from the KK_ and ZKK_ columns. Mode 4 uses the prefix K_, so the two prefixes
    ''' differ by one letter and are easy to swap when editing.
    ''' </summary>
    Public Sub sub期間ﾃﾞｰﾀ設定()
        Me.Fields("KOSU").Value = Format(mRow_Main("KK_KOSU"), "###,###,##0")
        Me.Fields("H_KOSU").Value = Format(mRow_Main("KK_H_KOSU"), "###,###,##0")
        Me.Fields("TOTAL_KOSU").Value = Format(mRow_Main("KK_TOTAL_KOSU"), "###,###,##0")
        Me.Fields("Z_TOTAL_KOSU").Value = Format(mRow_Main("ZKK_TOTAL_KOSU"), "###,###,##0")
        ' The guard tests KK_TOTAL_KOSU and ZKK_TOTAL_KOSU, the same pair the division uses, so
        ' the divisor is never zero when the division runs.
        If CDec(mRow_Main("KK_TOTAL_KOSU")) = 0 Or CDec(mRow_Main("ZKK_TOTAL_KOSU")) = 0 Then
            Me.Fields("ZENNEN_KOSU").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_KOSU").Value = Format(CDec(mRow_Main("KK_TOTAL_KOSU")) / CDec(mRow_Main("ZKK_TOTAL_KOSU")) * 100, "###0.00") & "%"
        End If
        Me.Fields("DKEI").Value = Format(mRow_Main("KK_DKEI"), "###,###,##0")
        Me.Fields("H_DKEI").Value = Format(mRow_Main("KK_H_DKEI"), "###,###,##0")
        Me.Fields("N_DKEI").Value = Format(mRow_Main("KK_N_DKEI"), "###,###,##0")
        Me.Fields("TOTAL_DKEI").Value = Format(mRow_Main("KK_TOTAL_DKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_DKEI").Value = Format(mRow_Main("ZKK_TOTAL_DKEI"), "###,###,##0")
        If CDec(mRow_Main("KK_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("ZKK_TOTAL_DKEI")) = 0 Then
            Me.Fields("ZENNEN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_DKEI").Value = Format(CDec(mRow_Main("KK_TOTAL_DKEI")) / CDec(mRow_Main("ZKK_TOTAL_DKEI")) * 100, "###0.00") & "%"
        End If
        Me.Fields("YOSAN").Value = Format(mRow_Main("KK_YOSAN"), "###,###,##0")
        If CDec(mRow_Main("KK_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("KK_YOSAN")) = 0 Then
            Me.Fields("YOSAN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("YOSAN_DKEI").Value = Format(CDec(mRow_Main("KK_TOTAL_DKEI")) / CDec(mRow_Main("KK_YOSAN")) * 100, "###0.00") & "%"
        End If
        Me.Fields("UKEI").Value = Format(mRow_Main("KK_UKEI"), "###,###,##0")
        Me.Fields("H_UKEI").Value = Format(mRow_Main("KK_H_UKEI"), "###,###,##0")
        Me.Fields("B_UKEI").Value = Format(mRow_Main("KK_B_UKEI"), "###,###,##0")
        Me.Fields("TOTAL_UKEI").Value = Format(mRow_Main("KK_TOTAL_UKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_UKEI").Value = Format(mRow_Main("ZKK_TOTAL_UKEI"), "###,###,##0")
        If CDec(mRow_Main("KK_TOTAL_UKEI")) = 0 Or CDec(mRow_Main("ZKK_TOTAL_UKEI")) = 0 Then
            Me.Fields("ZENNEN_UKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_UKEI").Value = Format(CDec(mRow_Main("KK_TOTAL_UKEI")) / CDec(mRow_Main("ZKK_TOTAL_UKEI")) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 6 footer sub, selected when gintRbnFlag2 is 6.
    ''' </summary>
    Public Sub sub店舗計期間ﾃﾞｰﾀ設定()
        If CDec(Me.txtTENPO_TOTAL_KOSU.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) = 0 Then
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(CDec(Me.txtTENPO_TOTAL_KOSU.Text) / CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_YOSAN.Text) = 0 Then
            Me.txtTENPO_YOSAN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_YOSAN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_YOSAN.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_UKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_UKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 2 mapping from the W_ and ZW_ columns.
    ''' </summary>
    Public Sub sub週ﾃﾞｰﾀ設定()
        Me.Fields("KOSU").Value = Format(mRow_Main("W_KOSU"), "###,###,##0")
        Me.Fields("H_KOSU").Value = Format(mRow_Main("W_H_KOSU"), "###,###,##0")
        Me.Fields("TOTAL_KOSU").Value = Format(mRow_Main("W_TOTAL_KOSU"), "###,###,##0")
        Me.Fields("Z_TOTAL_KOSU").Value = Format(mRow_Main("ZW_TOTAL_KOSU"), "###,###,##0")
        If CDec(mRow_Main("W_TOTAL_KOSU")) = 0 Or CDec(mRow_Main("ZW_TOTAL_KOSU")) = 0 Then
            Me.Fields("ZENNEN_KOSU").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_KOSU").Value = Format(CDec(mRow_Main("W_TOTAL_KOSU")) / CDec(mRow_Main("ZW_TOTAL_KOSU")) * 100, "###0.00") & "%"
        End If
        Me.Fields("DKEI").Value = Format(mRow_Main("W_DKEI"), "###,###,##0")
        Me.Fields("H_DKEI").Value = Format(mRow_Main("W_H_DKEI"), "###,###,##0")
        Me.Fields("N_DKEI").Value = Format(mRow_Main("W_N_DKEI"), "###,###,##0")
        Me.Fields("TOTAL_DKEI").Value = Format(mRow_Main("W_TOTAL_DKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_DKEI").Value = Format(mRow_Main("ZW_TOTAL_DKEI"), "###,###,##0")
        If CDec(mRow_Main("W_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("ZW_TOTAL_DKEI")) = 0 Then
            Me.Fields("ZENNEN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_DKEI").Value = Format(CDec(mRow_Main("W_TOTAL_DKEI")) / CDec(mRow_Main("ZW_TOTAL_DKEI")) * 100, "###0.00") & "%"
        End If
        Me.Fields("YOSAN").Value = Format(mRow_Main("W_YOSAN"), "###,###,##0")
        ' A W_YOSAN of zero prints '0.00%' for the budget ratio even when W_TOTAL_DKEI is
        ' positive, so a row with no budget never shows a figure above zero.
        If CDec(mRow_Main("W_TOTAL_DKEI")) = 0 Or CDec(mRow_Main("W_YOSAN")) = 0 Then
            Me.Fields("YOSAN_DKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("YOSAN_DKEI").Value = Format(CDec(mRow_Main("W_TOTAL_DKEI")) / CDec(mRow_Main("W_YOSAN")) * 100, "###0.00") & "%"
        End If
        Me.Fields("UKEI").Value = Format(mRow_Main("W_UKEI"), "###,###,##0")
        Me.Fields("H_UKEI").Value = Format(mRow_Main("W_H_UKEI"), "###,###,##0")
        Me.Fields("B_UKEI").Value = Format(mRow_Main("W_B_UKEI"), "###,###,##0")
        Me.Fields("TOTAL_UKEI").Value = Format(mRow_Main("W_TOTAL_UKEI"), "###,###,##0")
        Me.Fields("Z_TOTAL_UKEI").Value = Format(mRow_Main("ZW_TOTAL_UKEI"), "###,###,##0")
        If CDec(mRow_Main("W_TOTAL_UKEI")) = 0 Or CDec(mRow_Main("ZW_TOTAL_UKEI")) = 0 Then
            Me.Fields("ZENNEN_UKEI").Value = Format(0, "###0.00") & "%"
        Else
            Me.Fields("ZENNEN_UKEI").Value = Format(CDec(mRow_Main("W_TOTAL_UKEI")) / CDec(mRow_Main("ZW_TOTAL_UKEI")) * 100, "###0.00") & "%"
        End If
    End Sub

    ''' <summary>
    ''' Mode 2 footer sub, selected when gintRbnFlag2 is 2.
    ''' </summary>
    Public Sub sub店舗計週ﾃﾞｰﾀ設定()
        If CDec(Me.txtTENPO_TOTAL_KOSU.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) = 0 Then
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_KOSU.Text = Format(CDec(Me.txtTENPO_TOTAL_KOSU.Text) / CDec(Me.txtTENPO_Z_TOTAL_KOSU.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_DKEI.Text) * 100, "###0.00") & "%"
        End If
        If CDec(Me.txtTENPO_TOTAL_DKEI.Text) = 0 Or CDec(Me.txtTENPO_YOSAN.Text) = 0 Then
            Me.txtTENPO_YOSAN_DKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_YOSAN_DKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_DKEI.Text) / CDec(Me.txtTENPO_YOSAN.Text) * 100, "###0.00") & "%"
        End If
        ' The UKEI ratio reads only the two UKEI footer boxes. Either one holding empty text makes
        ' CDec throw before the guard can decide.
        If CDec(Me.txtTENPO_TOTAL_UKEI.Text) = 0 Or CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) = 0 Then
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(0, "###0.00") & "%"
        Else
            Me.txtTENPO_ZENNEN_UKEI.Text = Format(CDec(Me.txtTENPO_TOTAL_UKEI.Text) / CDec(Me.txtTENPO_Z_TOTAL_UKEI.Text) * 100, "###0.00") & "%"
        End If
    End Sub
#End Region
End Class
