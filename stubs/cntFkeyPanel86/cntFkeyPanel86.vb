' Stand-in for the maker's function-key panel: 24 key buttons (F1–F12 in the upper row, Shift+F1–F12
' as 13–24 in the lower row) drawn from the arrays, a message line and a progress bar. A click on an
' enabled key or cntFkey_Down_Chk(n) raises cntFkey_Down(n).
Namespace cntFkeyPanel86
    Public Class cntFkeyPanel86
        Inherits UserControl

        Public Event cntFkey_Down(ByVal e As Integer)

        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        ''' <summary>(0) 最大値, (1) 現在値</summary>
        Public mcntFPintPbar(1) As Integer
        Public mcntFPstrMsg As String = ""

        ''' <summary>キーのボタン（添字 1–24）</summary>
        Public mbtnFkey(24) As Button
        Public lblMsg As New Label
        Public pbrProgress As New ProgressBar

        Public Sub New()
            Dim intI As Integer
            Me.Size = New Size(796, 99)
            lblMsg.Location = New Point(2, 2)
            lblMsg.Size = New Size(590, 18)
            lblMsg.BorderStyle = BorderStyle.Fixed3D
            lblMsg.BackColor = Color.White
            lblMsg.ForeColor = Color.Red
            lblMsg.TextAlign = ContentAlignment.MiddleLeft
            pbrProgress.Location = New Point(596, 2)
            pbrProgress.Size = New Size(196, 18)
            Me.Controls.Add(lblMsg)
            Me.Controls.Add(pbrProgress)
            For intI = 1 To 24
                mbtnFkey(intI) = New Button
                With mbtnFkey(intI)
                    .Tag = intI
                    .TabStop = False
                    .Location = New Point(2 + ((intI - 1) Mod 12) * 66, If(intI <= 12, 22, 61))
                    .Size = New Size(64, 37)
                    .FlatStyle = FlatStyle.Flat
                End With
                AddHandler mbtnFkey(intI).Click, AddressOf subFkey_Click
                Me.Controls.Add(mbtnFkey(intI))
            Next intI
            mcntFP_Init()
        End Sub

        ''' <summary>キー・メッセージ・進捗をすべて初期化する</summary>
        Public Sub mcntFP_Init()
            Dim intI As Integer
            For intI = 0 To 24
                mcntFPintF_FUNC(intI) = False
                mcntFPstrL_NAME(intI) = ""
                mcntFPstrB_NAME(intI) = ""
                mcntFPcolBColor(intI) = Color.LightGray
                mcntFPcolFColor(intI) = Color.Black
            Next intI
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
            mcntFPstrMsg = ""
            cntsubFP_Disp(1)
            cntsubFP_Disp(5)
            cntsubFP_Disp(6)
        End Sub

        ''' <summary>1 キー表示, 5 メッセージ表示, 6 進捗表示</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Dim intI As Integer
            Select Case intMode
                Case 1
                    For intI = 1 To 24
                        With mbtnFkey(intI)
                            .Text = Trim(mcntFPstrL_NAME(intI)) & vbCrLf & mcntFPstrB_NAME(intI)
                            .BackColor = mcntFPcolBColor(intI)
                            .ForeColor = mcntFPcolFColor(intI)
                            .Enabled = mcntFPintF_FUNC(intI)
                        End With
                    Next intI
                Case 5
                    lblMsg.Text = mcntFPstrMsg
                    lblMsg.Refresh()
                Case 6
                    pbrProgress.Maximum = Math.Max(mcntFPintPbar(0), 1)
                    pbrProgress.Value = Math.Min(Math.Max(mcntFPintPbar(1), 0), pbrProgress.Maximum)
                    pbrProgress.Refresh()
            End Select
        End Sub

        ''' <summary>有効なキーのときだけ cntFkey_Down を発生させる</summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If intKey < 1 Or intKey > 24 Then Exit Sub
            If mcntFPintF_FUNC(intKey) = False Then Exit Sub
            RaiseEvent cntFkey_Down(intKey)
        End Sub

        Private Sub subFkey_Click(ByVal sender As Object, ByVal e As EventArgs)
            cntFkey_Down_Chk(CInt(CType(sender, Button).Tag))
        End Sub
    End Class
End Namespace
