' Stand-in for a DEVICE: the printer that the ActiveReports report engine prints to. Nothing goes
' to a real printer; each printed page is saved as a PNG file (150 dpi) in the folder "Print"
' beside the program: <program folder>\Print\<report name>_<yyyyMMdd_HHmmssfff>_<page 001>.png.
Imports System.IO

Namespace DataDynamics.ActiveReports

    Public Class Printer
        ''' <summary>The printer asked for (recorded only; empty means the default printer).</summary>
        Public Property PrinterName As String = ""
        ''' <summary>The files written by the last Print.</summary>
        Public ReadOnly Property PrintedFiles As New List(Of String)

        ''' <summary>The folder the stand-in prints into: "Print" beside the program.</summary>
        Public Shared ReadOnly Property OutputFolder As String
            Get
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Print")
            End Get
        End Property

        Public Sub Print(ByVal doc As Global.DataDynamics.ActiveReports.Document.Document)
            PrintedFiles.Clear()
            Directory.CreateDirectory(OutputFolder)
            Dim strStamp As String = Now.ToString("yyyyMMdd_HHmmssfff")
            For i As Integer = 0 To doc.Pages.Count - 1
                Dim strFile As String = Path.Combine(OutputFolder, String.Format("{0}_{1}_{2:000}.png", doc.Name, strStamp, i + 1))
                Using bmp As Bitmap = doc.Pages(i).ToBitmap(150)
                    bmp.Save(strFile, Imaging.ImageFormat.Png)
                End Using
                PrintedFiles.Add(strFile)
            Next
        End Sub
    End Class
End Namespace
