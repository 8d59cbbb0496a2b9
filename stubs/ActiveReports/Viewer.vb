' Stand-in for the ActiveReports report engine's viewer control: shows one page of a Document at
' screen resolution (96 dpi) with previous / next page buttons (also PageUp / PageDown).
Namespace DataDynamics.ActiveReports

    Public Class Viewer
        Inherits UserControl

        Private mdoc As Global.DataDynamics.ActiveReports.Document.Document
        Private mintPage As Integer
        Private ReadOnly mpnlBar As New Panel With {.Dock = DockStyle.Top, .Height = 32}
        Private WithEvents mbtnPrev As New Button With {.Text = "前頁", .Left = 4, .Top = 4, .Width = 70}
        Private WithEvents mbtnNext As New Button With {.Text = "次頁", .Left = 78, .Top = 4, .Width = 70}
        Private ReadOnly mlblPage As New System.Windows.Forms.Label With {.Left = 156, .Top = 9, .Width = 200}
        Private ReadOnly mpnlPage As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.DimGray}
        Private ReadOnly mpic As New PictureBox With {.Left = 8, .Top = 8, .SizeMode = PictureBoxSizeMode.AutoSize}

        Public Sub New()
            mpnlBar.Controls.AddRange(New Control() {mbtnPrev, mbtnNext, mlblPage})
            mpnlPage.Controls.Add(mpic)
            Controls.Add(mpnlPage)
            Controls.Add(mpnlBar)
            ShowPage()
        End Sub

        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return mdoc
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                mdoc = value
                mintPage = 0
                ShowPage()
            End Set
        End Property

        ''' <summary>The page shown, 0-based.</summary>
        Public ReadOnly Property PageIndex As Integer
            Get
                Return mintPage
            End Get
        End Property

        Public Sub NextPage()
            If mdoc IsNot Nothing AndAlso mintPage < mdoc.Pages.Count - 1 Then mintPage += 1 : ShowPage()
        End Sub

        Public Sub PreviousPage()
            If mintPage > 0 Then mintPage -= 1 : ShowPage()
        End Sub

        Private Sub ShowPage()
            Dim intCount As Integer = If(mdoc Is Nothing, 0, mdoc.Pages.Count)
            If mpic.Image IsNot Nothing Then mpic.Image.Dispose() : mpic.Image = Nothing
            ' This stub always draws the page at a fixed 96 pixels an inch and has no zoom, unlike
            ' the ActiveReports viewer, which can scale the page it shows.
            If intCount > 0 Then mpic.Image = mdoc.Pages(mintPage).ToBitmap(96)
            mlblPage.Text = If(intCount = 0, "0 / 0", (mintPage + 1) & " / " & intCount)
            mbtnPrev.Enabled = mintPage > 0
            mbtnNext.Enabled = mintPage < intCount - 1
        End Sub

        Private Sub mbtnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnPrev.Click
            PreviousPage()
        End Sub

        Private Sub mbtnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnNext.Click
            NextPage()
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.PageDown : NextPage() : Return True
                Case Keys.PageUp : PreviousPage() : Return True
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
    End Class
End Namespace
