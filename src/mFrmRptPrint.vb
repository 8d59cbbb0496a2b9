Option Strict Off
Option Explicit On

''' <summary>
''' 帳票出力フォーム。gFrmプリント範囲_Out が抽出の前に生成し、抽出後に gintPrintType を設定して
''' ShowDialog する。帳票は表示されたとき（Load）に初めて作成・実行する（gdtbMain はその時点で揃っている）。
''' gintPrintType：1 表示（ビューアーで確認し利用者が閉じる）、2 即印字（プリンターへ送って閉じる）、
''' 3 ＰＤＦ（gobjCommDB.mstrCSV_Write_File_Name へ書き出して閉じる）。
''' </summary>
Public Class mFrmRptPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Viewer1 is created only when gintPrintType is 1, so it stays Nothing after an immediate
    ''' print or a PDF export.
    ''' </summary>
    Private WithEvents Viewer1 As DataDynamics.ActiveReports.Viewer
    Private mRpt As RptMT2332_Out

    ''' <summary>
    ''' KeyPreview is set to True so the form receives key presses before the focused control, which
    ''' lets Escape close the form even while the viewer has focus.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Text = "メーカー別仕入詳細表"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Size = New Size(1200, 900)
        Me.KeyPreview = True
    End Sub

    '=========================================================================================
    '　機能：帳票の作成と出力（表示・即印字・ＰＤＦ）
    '=========================================================================================
    Private Sub mFrmRptPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' 帳票の進捗はプリント範囲画面のキーパネルに出す
        gcntFP = gFrmプリント範囲.CntFP

        Try
            mRpt = New RptMT2332_Out
            ' Run builds every page before the Select, so a failure while building the report and
            ' a failure while printing or exporting both reach the same Catch.
            mRpt.Run()

            Select Case gintPrintType
                Case 1 '表示
                    Viewer1 = New DataDynamics.ActiveReports.Viewer
                    Viewer1.Dock = DockStyle.Fill
                    Me.Controls.Add(Viewer1)
                    Viewer1.Document = mRpt.Document

                Case 2 '即印字：設定ファイルのプリンター、無ければ画面定義のプリンター
                    If gstrIniプリンター <> "" Then
                        mRpt.Document.Printer.PrinterName = gstrIniプリンター
                    Else
                        mRpt.Document.Printer.PrinterName = gstrPrinterNm
                    End If
                    mRpt.Document.Print()
                    ' Close is called inside Load, so ShowDialog returns to the caller without the
                    ' form staying on screen; only case 1 keeps it open.
                    Me.Close()

                Case 3 'ＰＤＦ：ファイル名は subPDFFile_Out で確定済み
                    Dim objPDF As New DataDynamics.ActiveReports.PdfExport
                    objPDF.Export(mRpt.Document, gobjCommDB.mstrCSV_Write_File_Name)
                    objPDF = Nothing
                    Me.Close()

                Case Else
                    Me.Close()
            End Select

        Catch ex As Exception
            ' The exception text goes to the key panel of the print range screen, taken at the
            ' start of Load, and the form closes without output.
            gcntFP.mcntFPstrMsg = ex.Message
            gcntFP.cntsubFP_Disp(5)
            Me.Close()
        End Try

    End Sub

    Private Sub mFrmRptPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub mFrmRptPrint_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' This drops the form's reference to the report, including its pages, once the form has
        ' closed.
        mRpt = Nothing
    End Sub

End Class
