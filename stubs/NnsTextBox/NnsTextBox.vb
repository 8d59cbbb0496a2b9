' Stand-in for the maker's text box: a TextBox that holds at most mintNnsMaxByte Shift_JIS bytes
' (0 = no limit). A change that would exceed the limit (typing, pasting or setting Text) is undone.
Namespace NnsTextBox
    Public Class NnsTextBox
        Inherits TextBox

        Private Shared ReadOnly mencShift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Private mstr前回 As String = ""
        Private mbln戻し中 As Boolean

        ''' <summary>最大バイト数（Shift_JIS）。0 は制限なし。</summary>
        Public Property mintNnsMaxByte As Integer

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            If mbln戻し中 Then Exit Sub
            If mintNnsMaxByte > 0 AndAlso mencShift_JIS.GetByteCount(Me.Text) > mintNnsMaxByte Then
                Dim intPos As Integer = Math.Max(Me.SelectionStart - (Me.Text.Length - mstr前回.Length), 0)
                mbln戻し中 = True
                Me.Text = mstr前回
                Me.SelectionStart = Math.Min(intPos, mstr前回.Length)
                mbln戻し中 = False
                Exit Sub
            End If
            mstr前回 = Me.Text
            MyBase.OnTextChanged(e)
        End Sub
    End Class
End Namespace
