' Stand-in for the maker's header panel: shows mcntHP_NAME(0–11) (0 title in a large font, 1 company
' name, 2 version, 3–10 label/value pairs such as 店舗番号/端末番号/担当者, 11 printer name).
Namespace cntHaedPanel86
    Public Class cntHeadPanel86
        Inherits UserControl

        Public mcntHP_NAME(11) As String
        ''' <summary>mcntHP_NAME(n) を表示するラベル</summary>
        Public mlblHP(11) As Label

        Public Sub New()
            Dim intI As Integer
            Me.Size = New Size(800, 80)
            Me.BackColor = Color.MidnightBlue
            For intI = 0 To 11
                mlblHP(intI) = New Label
                mlblHP(intI).ForeColor = Color.White
                mlblHP(intI).AutoSize = True
                Me.Controls.Add(mlblHP(intI))
            Next intI
            mlblHP(0).Font = New Font(Me.Font.FontFamily, 18, FontStyle.Bold)
            mlblHP(0).Location = New Point(10, 8)
            mlblHP(1).Location = New Point(600, 6)
            mlblHP(2).Location = New Point(600, 26)
            '3–10: 項目名と値の組
            For intI = 3 To 10
                mlblHP(intI).Location = New Point(10 + ((intI - 3) \ 2) * 150 + ((intI - 3) Mod 2) * 70, 56)
            Next intI
            mlblHP(11).Location = New Point(600, 56)
            mcntHP_Init()
        End Sub

        Public Sub mcntHP_Init()
            Dim intI As Integer
            For intI = 0 To 11
                mcntHP_NAME(intI) = ""
            Next intI
            mcntHP_Disp()
        End Sub

        Public Sub mcntHP_Disp()
            Dim intI As Integer
            For intI = 0 To 11
                mlblHP(intI).Text = mcntHP_NAME(intI)
            Next intI
            Me.Refresh()
        End Sub
    End Class
End Namespace
