' Stand-in for the maker's password dialog: asks for a number and keeps it in mintPassWord.
Namespace NnsComm

    Public Class FrmPassWord
        Inherits Form

        Public mintPassWord As Integer
        Public WithEvents txtPassWord As New TextBox
        Public WithEvents btnOK As New Button

        Public Sub New()
            Me.Text = "パスワード"
            Me.ClientSize = New Size(260, 90)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Dim lbl As New Label With {.Text = "パスワード:", .Location = New Point(12, 18), .AutoSize = True}
            txtPassWord.Location = New Point(90, 14)
            txtPassWord.Width = 150
            txtPassWord.PasswordChar = "*"c
            btnOK.Text = "OK"
            btnOK.Location = New Point(165, 52)
            Me.Controls.AddRange(New Control() {lbl, txtPassWord, btnOK})
            Me.AcceptButton = btnOK
        End Sub

        Private Sub FrmPassWord_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            mintPassWord = -1
            txtPassWord.Text = ""
            txtPassWord.Focus()
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            '数字でなければ一致しない値にする
            If Not Integer.TryParse(txtPassWord.Text, mintPassWord) Then mintPassWord = -1
            Me.Close()
        End Sub
    End Class

End Namespace
