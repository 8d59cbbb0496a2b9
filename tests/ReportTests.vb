Imports System.Text.RegularExpressions
Imports DataDynamics.ActiveReports.Document

''' <summary>F5 表示, F6 即印字 and F7 ＰＤＦ through RptMT2332_Out, and the rules of its pages.</summary>
Public Class ReportTests

    ''' <summary>
    ''' Shift_JIS is used both to read and write the layout file and to turn the PDF bytes into text
    ''' that a regular expression can search.
    ''' </summary>
    Private Shared ReadOnly mShift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    ''' <summary>
    ''' Runs once, before the first test in this class, so every test here works on the same loaded
    ''' data.
    ''' </summary>
    Shared Sub New()
        TestData.Load()
    End Sub

    ''' <summary>Store 7 on 2025/01/10 (日次), the report's own store total off.</summary>
    Private Shared Function Store7(ByVal run As ProgramRun) As ProgramRun
        ' The step runs only when the run reaches it, so a caller can add function keys after the
        ' criteria are set.
        Return run.AndThen(Sub()
                               CsvTests.SetCriteria("7", "7", "2025/01/10", 1)
                               ProgramRun.Dialog.chk1_2.Checked = False
                           End Sub)
    End Function

    ''' <summary>Runs F5 and returns the pages the preview shows.</summary>
    Private Shared Function Preview(Optional ByVal change As Action(Of NnsComm.clsXml初期設定) = Nothing) As List(Of Page)
        ' The settings are written before the program starts, and an optional change is applied to
        ' them first.
        ProgramRun.WriteSettings(change)
        Dim lstPages As List(Of Page) = Nothing
        Dim run As New ProgramRun
        ' The viewer's pages are copied and the preview is closed inside the callback, so the
        ' later Key(1) goes back to the dialog; if the preview never opens, the result is Nothing.
        Store7(run).Key(5).OnForm(Of mFrmRptPrint)(Sub(frm)
                                                      Dim viewer = frm.Controls.OfType(Of DataDynamics.ActiveReports.Viewer).Single
                                                      lstPages = viewer.Document.Pages.ToList
                                                      frm.Close()
                                                  End Sub).Key(1).Run()
        Return lstPages
    End Function

    Private Shared Function ItemY(ByVal pg As Page, ByVal strText As String) As Single
        ' First throws when no item's trimmed text matches, and a smaller Y is higher on the page.
        Return pg.Items.First(Function(it) it.Text.Trim = strText).Y
    End Function

    ''' <summary>Makers 109 (120 against 100), 101 (30 against 100) and 102 (5 against none): the store
    ''' footer's ratio comes from its totals (155 / 200), a zero year before gives 0.00%.</summary>
    <Fact>
    Public Sub F5PreviewShowsTheStoreWithItsMakersAndFooter()
        ' Totals traced: bought 120 + 30 + 5 = 155 against 100 + 100 = 200, so 155 / 200 = 77.50%;
        ' maker 109 gives 120 / 100 = 120.00%, and maker 102 has no year before, so it shows
        ' 0.00%.
        Dim lstPages As List(Of Page) = Preview()

        Assert.Single(lstPages)
        Dim lstTexts As List(Of String) = lstPages(0).Texts.Select(Function(s) s.Trim).ToList
        Assert.Contains("メーカー別仕入詳細表（日次）", lstTexts)
        Assert.Contains("ルール店", lstTexts)
        Assert.Contains("テストメーカー", lstTexts)
        Assert.Contains(lstTexts, Function(s) s.StartsWith("期間指定") AndAlso s.EndsWith("日 次"))
        ' Distinct keeps the order in which each value first appears, so this also checks that
        ' 30.00% comes before 0.00%, then 120.00%, then the footer's 77.50%.
        Assert.Equal({"30.00%", "0.00%", "120.00%", "77.50%"}, lstTexts.Where(Function(s) {"120.00%", "30.00%", "0.00%", "77.50%"}.Contains(s)).Distinct.ToArray)
        Assert.Contains("155", lstTexts)
        Assert.Contains("仕入原価", lstTexts)
        'criteria lines in the order of their position on the screen
        Assert.True(ItemY(lstPages(0), "店舗コード:") < ItemY(lstPages(0), "基準日付:"))
        Assert.True(ItemY(lstPages(0), "基準日付:") < ItemY(lstPages(0), "メーカー:"))
    End Sub

    <Fact>
    Public Sub CostColumnsHideAndPagesNumberAcrossTheReportBySetting()
        ProgramRun.WriteSettings()
        ' A run that only presses F1 writes the missing layout file, as StartTests shows, so the
        ' replace below has text to work on.
        If Not File.Exists(ProgramRun.LayoutFile) Then Call New ProgramRun().Key(1).Run()
        Dim strLayout As String = File.ReadAllText(ProgramRun.LayoutFile, mShift_JIS)
        ' Only the last number of the maker line drops from 0234 to 0100, which is expected to
        ' lift that criteria line above the store line, as the final assert shows.
        File.WriteAllText(ProgramRun.LayoutFile, strLayout.Replace("Dummy,メーカー*: ,0001,008,0270,0234", "Dummy,メーカー*: ,0001,008,0270,0100"), mShift_JIS)
        Dim lstPages As List(Of Page) = Preview(Sub(ini)
                                                     ini.Xml下代表示 = "0"
                                                     ini.XmlTotalPage = "1"
                                                 End Sub)
        ' Deleted so later tests start from the default layout again.
        File.Delete(ProgramRun.LayoutFile)

        Dim lstTexts As List(Of String) = lstPages(0).Texts.Select(Function(s) s.Trim).ToList
        Assert.DoesNotContain("仕入原価", lstTexts)
        Assert.DoesNotContain("原価合計", lstTexts)
        Assert.DoesNotContain("値引", lstTexts)
        Assert.Contains("77.50%", lstTexts)
        Assert.True(ItemY(lstPages(0), "メーカー:") < ItemY(lstPages(0), "店舗コード:"))
    End Sub

    <Fact>
    Public Sub F6PrintsThePagesWithMessages24And25()
        ProgramRun.WriteSettings()
        Dim strFolder As String = DataDynamics.ActiveReports.Printer.OutputFolder
        ' Counts the images already in the folder, so only the pages from this print are counted.
        Dim intBefore As Integer = If(Directory.Exists(strFolder), Directory.GetFiles(strFolder, "*.png").Length, 0)
        Dim strMsg As String = Nothing
        Dim run As New ProgramRun
        ' Store7 turns chk1_2 off, and this step turns it back on before F6, so the print is
        ' expected to add exactly two images.
        Store7(run).AndThen(Sub() ProgramRun.Dialog.chk1_2.Checked = True).Key(6) _
                   .AndThen(Sub() strMsg = ProgramRun.Dialog.CntFP.mcntFPstrMsg).Key(1).Run()

        Assert.Equal("印刷が終了しました。", strMsg)
        Assert.Equal(intBefore + 2, Directory.GetFiles(strFolder, "*.png").Length)
    End Sub

    <Fact>
    Public Sub F7WritesThePdfAndACancelWritesNothing()
        ProgramRun.WriteSettings()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "mt2332-report.pdf")
        ' Removes an old file so a stale PDF cannot pass the checks below.
        File.Delete(strFile)
        Dim strMsg As String = Nothing
        Dim run As New ProgramRun
        run.CommDB.AnswerFile = strFile
        ' The first F7 writes to strFile; the second gets an empty answer, which is taken as a
        ' cancel and leaves the cancel message, while the first PDF stays in place.
        Store7(run).Key(7).AndThen(Sub() run.CommDB.AnswerFile = "").Key(7) _
                   .AndThen(Sub() strMsg = ProgramRun.Dialog.CntFP.mcntFPstrMsg).Key(1).Run()

        ' AskedName holds the file name the program suggested when it asked where to save.
        Assert.Equal("メーカー別仕入詳細表_MT2332.PDF", run.CommDB.AskedName)
        Assert.Equal("処理をキャンセルしました。", strMsg)
        Dim strPdf As String = mShift_JIS.GetString(File.ReadAllBytes(strFile))
        Assert.StartsWith("%PDF", strPdf)
        ' The negative lookahead skips /Pages, so exactly one page object means a one-page PDF.
        Assert.Single(Regex.Matches(strPdf, "/Type\s*/Page\b(?!s)"))
    End Sub

End Class
