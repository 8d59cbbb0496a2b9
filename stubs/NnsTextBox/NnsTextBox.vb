Namespace NnsTextBox
    Public Class NnsTextBox
        Inherits TextBox
    End Class
End Namespace
