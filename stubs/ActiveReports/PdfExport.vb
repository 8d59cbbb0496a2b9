' Stand-in for the ActiveReports report engine's PDF export: each page is drawn to a 200 dpi bitmap
' (System.Drawing, Japanese text from the IPA font) and placed full size on a PDF page with PDFsharp.
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace DataDynamics.ActiveReports

    Public Class PdfExport
        ''' <summary>Writes the document's pages to strFile (overwritten).</summary>
        Public Sub Export(ByVal doc As Global.DataDynamics.ActiveReports.Document.Document, ByVal strFile As String)
            Using pdf As New PdfDocument
                pdf.Info.Title = doc.Name
                For Each pg As Global.DataDynamics.ActiveReports.Document.Page In doc.Pages
                    Dim pp As PdfPage = pdf.AddPage()
                    pp.Width = XUnit.FromInch(pg.Width)
                    pp.Height = XUnit.FromInch(pg.Height)
                    Using bmp As Bitmap = pg.ToBitmap(200), ms As New MemoryStream
                        bmp.Save(ms, Imaging.ImageFormat.Png)
                        ms.Position = 0
                        Using img As XImage = XImage.FromStream(ms), gfx As XGraphics = XGraphics.FromPdfPage(pp)
                            gfx.DrawImage(img, 0, 0, pp.Width.Point, pp.Height.Point)
                        End Using
                    End Using
                Next
                pdf.Save(strFile)
            End Using
        End Sub
    End Class
End Namespace
