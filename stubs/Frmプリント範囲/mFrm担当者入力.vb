' Part of the stand-in for the maker's print-range dialog: the small form in which Shift+F1 (担当者)
' asks for a staff number. The dialog reads txt担当者 when the form closes with OK.
Namespace Frmプリント範囲
    Public Class mFrm担当者入力
        Inherits Form

        Public WithEvents txt担当者 As New TextBox
        Public WithEvents btnOK As New Button

        Public Sub New()
            Me.Text = "担当者"
            Me.ClientSize = New Size(260, 90)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Dim lbl As New Label With {.Text = "担当者番号:", .Location = New Point(12, 18), .AutoSize = True}
            txt担当者.Location = New Point(100, 14)
            txt担当者.Width = 80
            txt担当者.MaxLength = 5
            btnOK.Text = "OK"
            btnOK.Location = New Point(165, 52)
            btnOK.DialogResult = DialogResult.OK
            Me.Controls.AddRange(New Control() {lbl, txt担当者, btnOK})
            Me.AcceptButton = btnOK
        End Sub

        Private Sub mFrm担当者入力_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
            txt担当者.Focus()
            txt担当者.SelectAll()
        End Sub
    End Class
End Namespace
