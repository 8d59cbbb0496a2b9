' Stand-in for the ActiveReports report engine: the document a Run produces. Each page keeps the
' drawing items its sections left (text, line, band) in inches and draws them with System.Drawing
' at any resolution; the viewer, the printer stand-in and the PDF export all draw through Page.
Namespace DataDynamics.ActiveReports.Document

    ''' <summary>One drawing on a page. Kind 0 text, 1 line, 2 filled band; inches from the paper's corner.</summary>
    Public Class PageItem
        Public Kind As Integer
        Public X, Y, W, H As Single
        Public Text As String = ""
        Public FontName As String = "IPAGothic"
        Public FontSize As Single = 9
        Public Bold As Boolean
        Public Align As StringAlignment = StringAlignment.Near
        Public Color As Color = Color.Black
        ''' <summary>Page number box: -1 none; SummaryRunning None = pages of the group, Group = page in the group, All = page in the report.</summary>
        Public PageNumber As Integer = -1
    End Class

    Public Class Page
        Public Property Width As Single
        Public Property Height As Single
        ''' <summary>Page number in the report, page number within its group and the group's page count (1-based).</summary>
        Public Property Number As Integer
        Public Property NumberInGroup As Integer
        Public Property GroupPages As Integer
        Friend Property Group As Integer
        Public ReadOnly Property Items As New List(Of PageItem)

        ''' <summary>The text of every visible text item, page numbers resolved (for checks and search).</summary>
        Public Function Texts() As List(Of String)
            Dim lst As New List(Of String)
            For Each it As PageItem In Items
                If it.Kind = 0 Then lst.Add(ItemText(it))
            Next
            Return lst
        End Function

        Private Function ItemText(ByVal it As PageItem) As String
            Select Case it.PageNumber
                Case SummaryRunning.None : Return CStr(GroupPages)
                Case SummaryRunning.Group : Return CStr(NumberInGroup)
                Case SummaryRunning.All : Return CStr(Number)
            End Select
            Return it.Text
        End Function

        ''' <summary>Draws the page on g, the paper's corner at (0, 0), sngDpi pixels an inch.</summary>
        Public Sub Draw(ByVal g As Graphics, ByVal sngDpi As Single)
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.FillRectangle(Brushes.White, 0, 0, Width * sngDpi, Height * sngDpi)
            For Each it As PageItem In Items
                Dim rc As New RectangleF(it.X * sngDpi, it.Y * sngDpi, it.W * sngDpi, it.H * sngDpi)
                Select Case it.Kind
                    Case 2
                        Using br As New SolidBrush(it.Color)
                            g.FillRectangle(br, rc)
                        End Using
                    Case 1
                        Using pen As New Pen(Color.Black, Math.Max(1.0F, sngDpi / 96.0F))
                            g.DrawLine(pen, rc.Left, rc.Top, rc.Right, rc.Bottom)
                        End Using
                    Case Else
                        Using fnt As New Font(it.FontName, it.FontSize * sngDpi / 72.0F, If(it.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Pixel),
                              sf As New StringFormat(StringFormatFlags.NoWrap)
                            sf.Alignment = it.Align
                            sf.LineAlignment = StringAlignment.Center
                            sf.Trimming = StringTrimming.None
                            g.DrawString(ItemText(it), fnt, Brushes.Black, rc, sf)
                        End Using
                End Select
            Next
        End Sub

        ''' <summary>The page as a bitmap of sngDpi pixels an inch.</summary>
        Public Function ToBitmap(ByVal sngDpi As Single) As Bitmap
            Dim bmp As New Bitmap(CInt(Width * sngDpi), CInt(Height * sngDpi))
            bmp.SetResolution(sngDpi, sngDpi)
            Using g As Graphics = Graphics.FromImage(bmp)
                Draw(g, sngDpi)
            End Using
            Return bmp
        End Function
    End Class

    Public Class Document
        ''' <summary>The report's name (its class name), used for the printed files.</summary>
        Public Property Name As String = ""
        Public ReadOnly Property Pages As New List(Of Page)
        ''' <summary>Bookmark text and the 1-based page it points at.</summary>
        Public ReadOnly Property Bookmarks As New List(Of KeyValuePair(Of String, Integer))
        Public ReadOnly Property Printer As New Global.DataDynamics.ActiveReports.Printer

        ''' <summary>Sends every page to Printer (the stand-in saves them as PNG files).</summary>
        Public Sub Print()
            Printer.Print(Me)
        End Sub

        ''' <summary>Numbers the pages once the run has ended.</summary>
        Friend Sub Finish()
            Dim dicCount As New Dictionary(Of Integer, Integer)
            For i As Integer = 0 To Pages.Count - 1
                Dim p As Page = Pages(i)
                p.Number = i + 1
                Dim intN As Integer = 0
                dicCount.TryGetValue(p.Group, intN)
                p.NumberInGroup = intN + 1
                dicCount(p.Group) = intN + 1
            Next
            For Each p As Page In Pages
                p.GroupPages = dicCount(p.Group)
            Next
        End Sub
    End Class
End Namespace
