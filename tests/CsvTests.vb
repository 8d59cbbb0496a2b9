''' <summary>F8 ＣＳＶ: extraction for each period beside the year before, and the file it writes.</summary>
Public Class CsvTests

    ''' <summary>
    ''' Files the program writes are read back as Shift_JIS so that the Japanese headers and names
    ''' compare equal to the literals below.
    ''' </summary>
    Private Shared ReadOnly mShift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    ''' <summary>Store 9 and maker 109 with purchases on both sides of the period ends, this year and last.</summary>
    Shared Sub New()
        TestData.Load()
    End Sub

    Private Shared Function TempFile(ByVal strName As String) As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "mt2332-tests")
        Directory.CreateDirectory(strDir)
        Dim strFile As String = Path.Combine(strDir, strName)
        ' A file left by an earlier run is deleted, so File.Exists and the lines read back reflect
        ' only this run.
        If File.Exists(strFile) Then File.Delete(strFile)
        Return strFile
    End Function

    ''' <summary>Sets the criteria as a user types them.</summary>
    Friend Shared Sub SetCriteria(ByVal strTenpoFrom As String, ByVal strTenpoTo As String, ByVal strDate As String, ByVal intPeriod As Integer, Optional ByVal strDateTo As String = Nothing)
        ' Values 1 to 6 pick rbn2_1 to rbn2_6, which the theory rows title 日次, 週, 月次, 4半期, 年次 and
        ' 期間. Any other value leaves the buttons unchanged, and the To date is typed only when it
        ' is given.
        With ProgramRun.Dialog
            .txt店舗From.Text = strTenpoFrom
            .txt店舗To.Text = strTenpoTo
            .txt日付From.Text = strDate
            Select Case intPeriod
                Case 1 : .rbn2_1.Checked = True
                Case 2 : .rbn2_2.Checked = True
                Case 3 : .rbn2_3.Checked = True
                Case 4 : .rbn2_4.Checked = True
                Case 5 : .rbn2_5.Checked = True
                Case 6 : .rbn2_6.Checked = True
            End Select
            If strDateTo IsNot Nothing Then .txt日付To.Text = strDateTo
        End With
    End Sub

    ''' <summary>
    ''' Each figure string gives purchases, returns, total and year-before ratio for quantity, then
    ''' the same for cost with 値引 and a budget ratio, then for selling price with 売価変更. For 月次 on
    ''' 2024/02/29, quantity is 3 + 4 = 7, -1, 6 against 1 + 2 = 3 a year before, giving 200.00.
    ''' Cost is 450, -60, -5, 385 against 200, giving 192.50. Price is 700, -100, -20, 580 against
    ''' 300, giving 193.33.
    ''' </summary>
    <Theory>
    <InlineData(1, "2024/02/29", Nothing, "日次", "4,-1,3,150.00,250,-60,-5,185,142.31,0.00,400,-100,-20,280,140.00,")>
    <InlineData(2, "2024/02/29", Nothing, "週", "104,-1,103,143.06,250,-60,-5,185,142.31,0.00,400,-100,-20,280,140.00,")>
    <InlineData(3, "2024/02/29", Nothing, "月次", "7,-1,6,200.00,450,-60,-5,385,192.50,0.00,700,-100,-20,580,193.33,")>
    <InlineData(4, "2024/02/29", Nothing, "4半期", "157,-1,156,195.00,450,-60,-5,385,192.50,0.00,700,-100,-20,580,193.33,")>
    <InlineData(5, "2024/02/29", Nothing, "年次", "168,-1,167,187.64,450,-60,-5,385,192.50,0.00,700,-100,-20,580,193.33,")>
    <InlineData(6, "2024/02/01", "2024/02/29", "期間", "7,-1,6,200.00,450,-60,-5,385,192.50,0.00,700,-100,-20,580,193.33,")>
    Public Sub F8WritesThePeriodBesideTheYearBefore(ByVal intPeriod As Integer, ByVal strDate As String, ByVal strDateTo As String, ByVal strName As String, ByVal strFigures As String)
        Dim strFile As String = TempFile("period" & intPeriod & ".csv")
        Dim run As New ProgramRun
        run.CommDB.AnswerFile = strFile
        ' The settings file is copied afresh from the shipped one, so no setting changed by
        ' another test carries over.
        ProgramRun.WriteSettings()
        ' The other periods differ in the dates they sum. 日次 compares with 20230228: 3 / 2 =
        ' 150.00. 週 adds 20240301: 103 against 2 + 70 = 72 gives 143.06. 4半期 adds 20240131 for 157
        ' but not 20240401. 年次 also adds 20230401, so the expected year starts in April, and 167
        ' against 9 + 1 + 2 + 70 + 7 = 89 gives 187.64.
        run.AndThen(Sub() SetCriteria("9", "9", strDate, intPeriod, strDateTo)).Key(8).Key(1).Run()

        Assert.Equal("メーカー別仕入詳細表_MT2332.csv", run.CommDB.AskedName)
        Dim lines As String() = File.ReadAllLines(strFile, mShift_JIS)
        Assert.Equal("メーカー別仕入詳細表(" & strName & ")(MT2332)", lines(0))
        Assert.Equal("店舗,店舗名称,メーカー,メーカー名称,仕入数量,返品数量,数量合計,前年比＿数量,仕入原価,返品原価,値引,原価合計,前年比＿原価,予算対比＿原価,仕入売価,返品売価,売価変更,売価合計,前年比＿売価", lines(2))
        ' Store 9's only purchases are of maker 109, so its 店舗合計 row repeats the store row.
        Assert.Equal({"9,テスト店,109,テストメーカー," & strFigures, ",店舗合計,109,テストメーカー," & strFigures}, lines.Skip(3).ToArray)
    End Sub

    <Fact>
    Public Sub CostColumnsAreLeftOutWhenCostDisplayIsOff()
        Dim strFile As String = TempFile("nocost.csv")
        Dim run As New ProgramRun
        run.CommDB.AnswerFile = strFile
        ' chk1_2 is also cleared in the maker filter test, where the cost figures stay, so here
        ' they go with Xml下代表示 = "0".
        ProgramRun.WriteSettings(Sub(ini) ini.Xml下代表示 = "0")
        run.AndThen(Sub()
                        SetCriteria("9", "9", "2024/02/29", 3)
                        ProgramRun.Dialog.chk1_2.Checked = False
                    End Sub).Key(8).Key(1).Run()

        Dim lines As String() = File.ReadAllLines(strFile, mShift_JIS)
        Assert.Equal("店舗,店舗名称,メーカー,メーカー名称,仕入数量,返品数量,数量合計,前年比＿数量,前年比＿原価,予算対比＿原価,仕入売価,返品売価,売価変更,売価合計,前年比＿売価", lines(2))
        ' The expected output also has no 店舗合計 line, as in the maker filter test, where chk1_2 is
        ' cleared too.
        Assert.Equal({"9,テスト店,109,テストメーカー,7,-1,6,200.00,192.50,0.00,700,-100,-20,580,193.33,"}, lines.Skip(3).ToArray)
    End Sub

    <Fact>
    Public Sub CancelAndDeclinedOverwriteWriteNothingAndTheLastFolderIsKept()
        Dim strFile As String = TempFile("kept.csv")
        File.WriteAllText(strFile, "old")
        Dim strOther As String = TempFile("other.csv")
        Dim run As New ProgramRun
        Dim lstMsg As New List(Of String)
        ' With XmlCSV_WRITE_Last set to "1", the folder offered to the dialog comes from
        ' XmlCSV_WRITE_PATHLast.
        ProgramRun.WriteSettings(Sub(ini)
                                     ini.XmlCSV_WRITE_Last = "1"
                                     ini.XmlCSV_WRITE_PATHLast = "/var/tmp"
                                 End Sub)
        run.AndThen(Sub()
                        SetCriteria("9", "9", "2024/02/29", 3)
                        run.CommDB.AnswerFile = ""
                    End Sub).Key(8) _
           .AndThen(Sub()
                        lstMsg.Add(ProgramRun.Dialog.CntFP.mcntFPstrMsg)
                        run.CommDB.AnswerFile = strFile
                        run.CommDB.AnswerOverwrite = False
                    End Sub).Key(8) _
           .AndThen(Sub()
                        lstMsg.Add(ProgramRun.Dialog.CntFP.mcntFPstrMsg)
                        ' This is read after the second F8, whose dialog was still offered
                        ' "/var/tmp" because the first F8 was cancelled.
                        lstMsg.Add(run.CommDB.AskedPath)
                        run.CommDB.AnswerFile = strOther
                    End Sub).Key(8) _
           .AndThen(Sub() run.CommDB.AnswerFile = "").Key(8) _
           .AndThen(Sub() lstMsg.Add(run.CommDB.AskedPath)).Key(1).Run()

        Assert.Equal({"処理をキャンセルしました。", "上書きを中止しました。", "/var/tmp", Path.GetDirectoryName(strOther)}, lstMsg.ToArray)
        Assert.Equal("old", File.ReadAllText(strFile))
        Assert.True(File.Exists(strOther))
        ' A fresh clsCommDB reads the settings file back, which shows that the folder was saved to
        ' it.
        Dim objIni As New NnsComm.clsCommDB With {.mstrPATH = ProgramRun.AppPath}
        objIni.pfc共通開始(Nothing)
        Assert.Equal(Path.GetDirectoryName(strOther), objIni.Xml初期設定.XmlCSV_WRITE_PATHLast)
    End Sub

    <Fact>
    Public Sub NoPurchasesShowsMessage15AndPutsTheFocusOnTheStore()
        Dim strFile As String = TempFile("none.csv")
        Dim run As New ProgramRun
        Dim blnFocus As Boolean
        run.CommDB.AnswerFile = strFile
        ProgramRun.WriteSettings()
        run.AndThen(Sub() SetCriteria("8", "8", "2024/02/29", 3)).Key(8) _
           .AndThen(Sub() blnFocus = ProgramRun.Dialog.ActiveControl Is ProgramRun.Dialog.txt店舗From).Key(1).Run()

        Assert.Contains("該当するデータがありません。", run.Messages)
        Assert.True(blnFocus)
        Assert.False(File.Exists(strFile))
    End Sub

    <Fact>
    Public Sub MakerFilterLimitsTheLinesAndTitleFlagOneListsEveryMaker()
        Dim strFile As String = TempFile("filter.csv")
        Dim run As New ProgramRun
        run.CommDB.AnswerFile = strFile
        ProgramRun.WriteSettings()
        run.AndThen(Sub()
                        ' Today's date and stores 1 to 3 make this part rest on rows already in
                        ' the database, not on TestData.
                        SetCriteria("1", "3", Format(Today, "yyyy/MM/dd"), 1)
                        ProgramRun.Dialog.txtメーカーFrom.Text = "102"
                        ProgramRun.Dialog.txtメーカーTo.Text = "102"
                        ProgramRun.Dialog.chk1_2.Checked = False
                    End Sub).Key(8).Key(1).Run()
        Dim lines As String() = File.ReadAllLines(strFile, mShift_JIS).Skip(3).ToArray
        Assert.Equal({"1,", "2,", "3,"}, lines.Select(Function(s) s.Substring(0, 2)).ToArray)
        Assert.All(lines, Sub(s) Assert.Contains(",102,南北製菓,", s))

        'title row flag 1: every maker of the store range, those without purchases with zeros
        Dim strLayout As String = File.ReadAllText(ProgramRun.LayoutFile, mShift_JIS)
        File.WriteAllText(ProgramRun.LayoutFile, strLayout.Replace("<Xmlタイトル>Dummy,           ,0000,", "<Xmlタイトル>Dummy,           ,0001,"), mShift_JIS)
        ' A new ProgramRun has fresh steps and messages. Settings are not written again, so those
        ' of the first part stay.
        run = New ProgramRun
        run.CommDB.AnswerFile = strFile
        run.AndThen(Sub()
                        SetCriteria("3", "3", Format(Today, "yyyy/MM/dd"), 1)
                        ProgramRun.Dialog.chk1_2.Checked = False
                    End Sub).Key(8).Key(1).Run()
        File.Delete(ProgramRun.LayoutFile)
        lines = File.ReadAllLines(strFile, mShift_JIS).Skip(3).ToArray
        ' Only store 3 is asked for, so one row is expected per maker with kaisya = 1, and 104 has
        ' zeros and 0.00 ratios.
        Assert.Equal(CInt(ProgramRun.Sql("SELECT count(*) FROM maker WHERE kaisya = 1")), lines.Length)
        Assert.Contains("3,郊外店,104,山川雑貨,0,0,0,0.00,0,0,0,0,0.00,0.00,0,0,0,0,0.00,", lines)
    End Sub

End Class

''' <summary>Rows of the tests' own in the database stand-in (stores 7 and 9, maker 109).</summary>
Friend Module TestData
    Private mblnLoaded As Boolean

    Public Sub Load()
        If mblnLoaded Then Return
        ' The inserted figures are quantity, selling price and cost of purchases, then the same
        ' three for returns, then 値引 cost and 売価変更 price. Store 9 rows lie on both sides of the
        ' month, quarter and year ends in both years, and the quantity-only rows show which dates
        ' a period took in. Store 7 rows are not used by this class.
        ProgramRun.Sql("DELETE FROM sirzm WHERE tenpo IN (7, 9); DELETE FROM tenpo WHERE tenpo IN (7, 9); DELETE FROM maker WHERE maker = 109;" &
            "INSERT INTO tenpo VALUES (1, 7, 'ルール店'), (1, 9, 'テスト店'); INSERT INTO maker VALUES (1, 109, 'テストメーカー');" &
            "INSERT INTO sirzm (sir_date, tenpo, maker, sir_kosu, sir_ukei, sir_dkei, sir_h_kosu, sir_h_ukei, sir_h_dkei, sir_n_dkei, sir_b_ukei) VALUES" &
            " (20240131, 9, 109, 50, 0, 0, 0, 0, 0, 0, 0), (20240201, 9, 109, 3, 300, 200, 0, 0, 0, 0, 0)," &
            " (20240229, 9, 109, 4, 400, 250, -1, -100, -60, -5, -20), (20240301, 9, 109, 100, 0, 0, 0, 0, 0, 0, 0)," &
            " (20240401, 9, 109, 1000, 0, 0, 0, 0, 0, 0, 0), (20230201, 9, 109, 1, 100, 70, 0, 0, 0, 0, 0)," &
            " (20230228, 9, 109, 2, 200, 130, 0, 0, 0, 0, 0), (20230301, 9, 109, 70, 0, 0, 0, 0, 0, 0, 0)," &
            " (20230331, 9, 109, 7, 0, 0, 0, 0, 0, 0, 0), (20220401, 9, 109, 9, 0, 0, 0, 0, 0, 0, 0)," &
            " (20230401, 9, 109, 11, 0, 0, 0, 0, 0, 0, 0), (20250110, 7, 109, 120, 0, 0, 0, 0, 0, 0, 0)," &
            " (20240110, 7, 109, 100, 0, 0, 0, 0, 0, 0, 0), (20250110, 7, 101, 30, 0, 0, 0, 0, 0, 0, 0)," &
            " (20240110, 7, 101, 100, 0, 0, 0, 0, 0, 0, 0), (20250110, 7, 102, 5, 0, 0, 0, 0, 0, 0, 0)")
        ' The flag is set only after the SQL has run, so a load that throws is tried again on the
        ' next call.
        mblnLoaded = True
    End Sub
End Module
