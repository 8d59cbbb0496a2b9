' Stand-in for the ActiveReports report engine (DataDynamics.ActiveReports): not a rebuilt engine,
' only what RptMT2332_Out calls. It loads the layout from an embedded rpx (plain XML of this
' stand-in: <Report><Section><Label/><TextBox/><Line/></Section></Report>, units in inches), raises
' DataInitialize once and FetchData until EOF, binds controls to unbound Fields by DataField,
' breaks one group on its header's DataField, sums footer boxes (Summary="Sum"), numbers pages
' (Summary="PageCount") and records each page as drawing items (see Document.vb).
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Xml

Namespace DataDynamics.ActiveReports

    Public Enum SummaryRunning
        None
        Group
        All
    End Enum

    ''' <summary>Summary kind of a text box: Sum adds its field over the group, PageCount numbers pages.</summary>
    Public Enum SummaryType
        None
        ''' <summary>
        ''' Real ActiveReports has no Sum value here; it uses SubTotal, GrandTotal and PageTotal
        ''' with a separate SummaryFunc that picks the function, while this stub only adds a field
        ''' over a group.
        ''' </summary>
        Sum
        PageCount
    End Enum

    ''' <summary>A layout control. Positions and sizes are in inches within its section.</summary>
    Public Class ARControl
        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Text As String = ""
        ''' <summary>Field whose value the engine writes into Text before the section's Format event.</summary>
        Public Property DataField As String = ""
        Public Property FontSize As Single = 0
        Public Property Bold As Boolean
        ''' <summary>Left, Center or Right.</summary>
        Public Property Alignment As StringAlignment = StringAlignment.Near
    End Class

    Public Class Label
        Inherits ARControl
    End Class

    Public Class TextBox
        Inherits ARControl
        Public Property SummaryType As SummaryType
        Public Property SummaryRunning As SummaryRunning
        ''' <summary>VB Format string for summed values, e.g. "###,###,##0".</summary>
        Public Property OutputFormat As String = ""
        Friend mdecSum As Decimal
    End Class

    ''' <summary>A line from (Left, Top) to (Left + Width, Top + Height).</summary>
    Public Class Line
        Inherits ARControl
    End Class

    Public Class Section
        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property BackColor As Color = Color.Transparent
        ''' <summary>
        ''' Height is fixed in this stub, unlike real ActiveReports, where sections can grow or
        ''' shrink with CanGrow and CanShrink.
        ''' </summary>
        Public Property Height As Single
        Public ReadOnly Property Controls As New List(Of ARControl)
        ''' <summary>
        ''' Format is the only section event in this stub, unlike real ActiveReports, whose sections
        ''' also raise BeforePrint and AfterPrint.
        ''' </summary>
        Public Event Format As EventHandler
        Friend mlstBookmarks As New List(Of String)
        Public Sub AddBookmark(ByVal strText As String)
            mlstBookmarks.Add(strText)
        End Sub
        Friend Sub RaiseFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class
    Public Class PageHeader
        Inherits Section
    End Class
    Public Class PageFooter
        Inherits Section
    End Class
    Public Class GroupHeader
        Inherits Section
        ''' <summary>Field whose change starts a new group.</summary>
        Public Property DataField As String = ""
        ''' <summary>Each group starts on a new page.</summary>
        Public Property NewPageBefore As Boolean
        ''' <summary>The header is printed again at the top of each continued page of its group.</summary>
        Public Property RepeatOnPage As Boolean
    End Class
    Public Class GroupFooter
        Inherits Section
    End Class
    Public Class Detail
        Inherits Section
    End Class

    Public Class Field
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class FieldCollection
        Private ReadOnly mdic As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)
        Public Sub Add(ByVal strName As String)
            mdic(strName) = New Field With {.Name = strName}
        End Sub
        Default Public ReadOnly Property Item(ByVal strName As String) As Field
            Get
                Return mdic(strName)
            End Get
        End Property
        Public Function Contains(ByVal strName As String) As Boolean
            Return mdic.ContainsKey(strName)
        End Function
        ''' <summary>The values as they are now (field name to text).</summary>
        Friend Function Snapshot() As Dictionary(Of String, String)
            Dim dic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each f As Field In mdic.Values
                dic(f.Name) = If(f.Value Is Nothing OrElse IsDBNull(f.Value), "", CStr(f.Value))
            Next
            Return dic
        End Function
    End Class

    Public Class ActiveReport
        Public Class FetchEventArgs
            Inherits EventArgs
            Public Property EOF As Boolean
        End Class
        Public Delegate Sub FetchEventHandler(ByVal sender As Object, ByVal eArgs As FetchEventArgs)
        ''' <summary>
        ''' Only DataInitialize and FetchData are raised here, unlike real ActiveReports, which also
        ''' raises ReportStart, ReportEnd, NoData, PageStart and PageEnd.
        ''' </summary>
        Public Event DataInitialize As EventHandler
        Public Event FetchData As FetchEventHandler
        Public ReadOnly Property Fields As New FieldCollection
        Public ReadOnly Property Sections As New Dictionary(Of String, Section)
        ''' <summary>Paper in inches (landscape A4 unless the layout says otherwise).</summary>
        Public Property PaperWidth As Single = 11.69F
        Public Property PaperHeight As Single = 8.27F
        ''' <summary>Top and bottom margin; MarginLeft is the left (and, for bands, the right) one.</summary>
        Public Property Margin As Single = 0.4F
        Public Property MarginLeft As Single = 0.4F
        Public Property FontName As String = "IPAGothic"
        Public Property FontSize As Single = 9
        ''' <summary>The pages of the last Run.</summary>
        Public ReadOnly Property Document As New Global.DataDynamics.ActiveReports.Document.Document

        Private mpage As Global.DataDynamics.ActiveReports.Document.Page
        Private msngY As Single
        Private mintGroup As Integer
        Private mblnGroupOpen As Boolean

        ''' <summary>Reads the layout from the embedded resource strResource of t's assembly.</summary>
        Public Sub LoadLayout(ByVal t As Type, ByVal strResource As String)
            Dim xml As New XmlDocument
            Using s As Stream = t.Assembly.GetManifestResourceStream(strResource)
                If s Is Nothing Then Throw New FileNotFoundException("Layout resource not found: " & strResource)
                xml.Load(s)
            End Using
            Dim root As XmlElement = xml.DocumentElement
            PaperWidth = Num(root, "PaperWidth", PaperWidth)
            PaperHeight = Num(root, "PaperHeight", PaperHeight)
            Margin = Num(root, "Margin", Margin)
            MarginLeft = Num(root, "MarginLeft", Margin)
            If root.HasAttribute("FontName") Then FontName = root.GetAttribute("FontName")
            FontSize = Num(root, "FontSize", FontSize)
            Sections.Clear()
            For Each xs As XmlElement In root.SelectNodes("Section")
                Dim sec As Section
                Select Case xs.GetAttribute("Type")
                    Case "PageHeader" : sec = New PageHeader
                    Case "PageFooter" : sec = New PageFooter
                    Case "GroupHeader"
                        sec = New GroupHeader With {.DataField = xs.GetAttribute("DataField"),
                            .NewPageBefore = xs.GetAttribute("NewPage") = "Before",
                            .RepeatOnPage = xs.GetAttribute("Repeat") = "OnPage"}
                    Case "GroupFooter" : sec = New GroupFooter
                    Case Else : sec = New Detail
                End Select
                sec.Name = xs.GetAttribute("Name")
                sec.Height = Num(xs, "Height", 0)
                If xs.HasAttribute("Visible") Then sec.Visible = CBool(xs.GetAttribute("Visible"))
                For Each xc As XmlElement In xs.ChildNodes.OfType(Of XmlElement)()
                    Dim c As ARControl
                    Select Case xc.Name
                        Case "Label" : c = New Label
                        Case "Line" : c = New Line
                        Case Else
                            Dim tb As New TextBox
                            If xc.HasAttribute("Summary") Then tb.SummaryType = CType([Enum].Parse(GetType(SummaryType), xc.GetAttribute("Summary")), SummaryType)
                            If xc.HasAttribute("SummaryRunning") Then tb.SummaryRunning = CType([Enum].Parse(GetType(SummaryRunning), xc.GetAttribute("SummaryRunning")), SummaryRunning)
                            tb.OutputFormat = xc.GetAttribute("OutputFormat")
                            c = tb
                    End Select
                    c.Name = xc.GetAttribute("Name")
                    c.Left = Num(xc, "Left", 0) : c.Top = Num(xc, "Top", 0)
                    c.Width = Num(xc, "Width", 0) : c.Height = Num(xc, "Height", 0)
                    c.Text = xc.GetAttribute("Text")
                    c.DataField = xc.GetAttribute("DataField")
                    c.FontSize = Num(xc, "FontSize", 0)
                    c.Bold = xc.GetAttribute("Bold") = "True"
                    If xc.HasAttribute("Visible") Then c.Visible = CBool(xc.GetAttribute("Visible"))
                    Select Case xc.GetAttribute("Align")
                        Case "Center" : c.Alignment = StringAlignment.Center
                        Case "Right" : c.Alignment = StringAlignment.Far
                    End Select
                    sec.Controls.Add(c)
                Next
                Sections.Add(sec.Name, sec)
            Next
        End Sub

        Private Shared Function Num(ByVal x As XmlElement, ByVal strName As String, ByVal sngDefault As Single) As Single
            If Not x.HasAttribute(strName) Then Return sngDefault
            Return Single.Parse(x.GetAttribute(strName), CultureInfo.InvariantCulture)
        End Function

        Private Function FindSection(Of T As Section)() As T
            Return Sections.Values.OfType(Of T)().FirstOrDefault()
        End Function

        ''' <summary>
        ''' Runs the report: DataInitialize, then one FetchData per record until EOF. Each change of
        ''' the group header's field closes the group (footer with its sums) and opens the next one.
        ''' The pages are in Document.Pages afterwards.
        ''' </summary>
        Public Sub Run()
            ' Only the first GroupHeader and GroupFooter found are used, so this stub breaks on
            ' one group level, unlike real ActiveReports, which nests any number of header and
            ' footer pairs.
            Dim gh As GroupHeader = FindSection(Of GroupHeader)()
            Dim gf As GroupFooter = FindSection(Of GroupFooter)()
            Dim dt As Detail = FindSection(Of Detail)()
            Dim strKey As String = Nothing
            Dim dicLast As Dictionary(Of String, String) = Nothing

            Document.Pages.Clear()
            Document.Bookmarks.Clear()
            Document.Name = Me.GetType().Name
            mpage = Nothing
            mintGroup = 0
            mblnGroupOpen = False
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                Dim e As New FetchEventArgs With {.EOF = True}
                RaiseEvent FetchData(Me, e)
                If e.EOF Then Exit Do
                Dim dicNow As Dictionary(Of String, String) = Fields.Snapshot()
                Dim strNow As String = ""
                If gh IsNot Nothing AndAlso dicNow.ContainsKey(gh.DataField) Then strNow = dicNow(gh.DataField)
                If gh IsNot Nothing AndAlso (Not mblnGroupOpen OrElse strNow <> strKey) Then
                    If mblnGroupOpen Then PrintSection(gf, dicLast)
                    mintGroup += 1
                    mblnGroupOpen = True
                    strKey = strNow
                    If gf IsNot Nothing Then
                        For Each tb As TextBox In gf.Controls.OfType(Of TextBox)()
                            If tb.SummaryRunning <> SummaryRunning.All Then tb.mdecSum = 0
                        Next
                    End If
                    If gh.NewPageBefore OrElse mpage Is Nothing Then NewPage(dicNow, gh)
                    PrintSection(gh, dicNow)
                End If
                If gf IsNot Nothing Then
                    For Each tb As TextBox In gf.Controls.OfType(Of TextBox)()
                        If tb.SummaryType = SummaryType.Sum AndAlso dicNow.ContainsKey(tb.DataField) Then tb.mdecSum += ToDec(dicNow(tb.DataField))
                    Next
                End If
                PrintSection(dt, dicNow)
                dicLast = dicNow
            Loop
            If mblnGroupOpen Then PrintSection(gf, dicLast)
            If mpage Is Nothing Then NewPage(Fields.Snapshot(), Nothing)
            ClosePage(dicLast)
            Document.Finish()
        End Sub

        Private Shared Function ToDec(ByVal strValue As String) As Decimal
            Dim dec As Decimal
            Decimal.TryParse(strValue, NumberStyles.Number, CultureInfo.CurrentCulture, dec)
            Return dec
        End Function

        ''' <summary>Binds the section to the field values, raises Format and, when visible, places it.</summary>
        Private Sub PrintSection(ByVal sec As Section, ByVal dic As Dictionary(Of String, String))
            If sec Is Nothing Then Exit Sub
            Dim items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem) = FormatSection(sec, dic)
            If items Is Nothing Then Exit Sub
            If mpage Is Nothing OrElse msngY + sec.Height > PaperHeight - Margin - FooterHeight() Then
                NewPage(dic, sec)
            End If
            Place(items, sec)
        End Sub

        ''' <summary>Binds, raises Format and takes the drawing of one section (Nothing when hidden).</summary>
        Private Function FormatSection(ByVal sec As Section, ByVal dic As Dictionary(Of String, String)) As List(Of Global.DataDynamics.ActiveReports.Document.PageItem)
            For Each c As ARControl In sec.Controls
                Dim tb As TextBox = TryCast(c, TextBox)
                If tb IsNot Nothing AndAlso tb.SummaryType = SummaryType.Sum Then
                    tb.Text = If(tb.OutputFormat <> "", Microsoft.VisualBasic.Format(tb.mdecSum, tb.OutputFormat), tb.mdecSum.ToString())
                ElseIf c.DataField <> "" AndAlso dic IsNot Nothing AndAlso dic.ContainsKey(c.DataField) Then
                    c.Text = dic(c.DataField)
                End If
            Next
            sec.mlstBookmarks.Clear()
            sec.RaiseFormat()
            If Not sec.Visible Then Return Nothing
            Dim items As New List(Of Global.DataDynamics.ActiveReports.Document.PageItem)
            If sec.BackColor.A > 0 Then
                items.Add(New Global.DataDynamics.ActiveReports.Document.PageItem With {.Kind = 2, .X = 0, .Y = 0,
                    .W = PaperWidth - MarginLeft * 2, .H = sec.Height, .Color = sec.BackColor})
            End If
            For Each c As ARControl In sec.Controls
                If Not c.Visible Then Continue For
                Dim it As New Global.DataDynamics.ActiveReports.Document.PageItem With {.X = c.Left, .Y = c.Top, .W = c.Width, .H = c.Height,
                    .Text = c.Text, .FontName = FontName, .FontSize = If(c.FontSize > 0, c.FontSize, FontSize), .Bold = c.Bold, .Align = c.Alignment}
                If TypeOf c Is Line Then it.Kind = 1
                Dim tb As TextBox = TryCast(c, TextBox)
                If tb IsNot Nothing AndAlso tb.SummaryType = SummaryType.PageCount Then it.PageNumber = tb.SummaryRunning
                items.Add(it)
            Next
            Return items
        End Function

        Private Sub Place(ByVal items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem), ByVal sec As Section)
            For Each it As Global.DataDynamics.ActiveReports.Document.PageItem In items
                it.X += MarginLeft
                it.Y += msngY
                mpage.Items.Add(it)
            Next
            For Each strMark As String In sec.mlstBookmarks
                Document.Bookmarks.Add(New KeyValuePair(Of String, Integer)(strMark, Document.Pages.Count))
            Next
            msngY += sec.Height
        End Sub

        Private Function FooterHeight() As Single
            Dim pf As PageFooter = FindSection(Of PageFooter)()
            If pf Is Nothing OrElse Not pf.Visible Then Return 0
            Return pf.Height
        End Function

        ''' <summary>
        ''' Closes the current page and opens the next with the page header; a continued group gets
        ''' its header again (when it repeats on each page) unless that header is what comes next.
        ''' </summary>
        Private Sub NewPage(ByVal dic As Dictionary(Of String, String), ByVal secNext As Section)
            If mpage IsNot Nothing Then ClosePage(dic)
            mpage = New Global.DataDynamics.ActiveReports.Document.Page With {.Width = PaperWidth, .Height = PaperHeight, .Group = mintGroup}
            Document.Pages.Add(mpage)
            msngY = Margin
            Dim ph As PageHeader = FindSection(Of PageHeader)()
            If ph IsNot Nothing Then
                Dim items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem) = FormatSection(ph, dic)
                If items IsNot Nothing Then Place(items, ph)
            End If
            Dim gh As GroupHeader = FindSection(Of GroupHeader)()
            If gh IsNot Nothing AndAlso mblnGroupOpen AndAlso gh.RepeatOnPage AndAlso secNext IsNot gh Then
                Dim items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem) = FormatSection(gh, dic)
                If items IsNot Nothing Then Place(items, gh)
            End If
        End Sub

        Private Sub ClosePage(ByVal dic As Dictionary(Of String, String))
            Dim pf As PageFooter = FindSection(Of PageFooter)()
            If pf Is Nothing Then Exit Sub
            Dim items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem) = FormatSection(pf, dic)
            If items Is Nothing Then Exit Sub
            msngY = PaperHeight - Margin - pf.Height
            Place(items, pf)
        End Sub
    End Class
End Namespace
