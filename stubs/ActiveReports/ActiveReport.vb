Namespace DataDynamics.ActiveReports
    Public Enum SummaryRunning
        None
        Group
        All
    End Enum
    Public Class ARControl
        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property Left As Single
        Public Property Text As String = ""
    End Class
    Public Class Label
        Inherits ARControl
    End Class
    Public Class TextBox
        Inherits ARControl
        Public Property SummaryRunning As SummaryRunning
    End Class
    Public Class Line
        Inherits ARControl
    End Class
    Public Class Section
        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property BackColor As System.Drawing.Color
        Public ReadOnly Property Controls As New List(Of ARControl)
        Public Event Format As EventHandler
        Public Sub AddBookmark(ByVal strText As String)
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
    End Class
    Public Class ActiveReport
        Public Class FetchEventArgs
            Inherits EventArgs
            Public Property EOF As Boolean
        End Class
        Public Delegate Sub FetchEventHandler(ByVal sender As Object, ByVal eArgs As FetchEventArgs)
        Public Event DataInitialize As EventHandler
        Public Event FetchData As FetchEventHandler
        Public ReadOnly Property Fields As New FieldCollection
        Public ReadOnly Property Sections As New Dictionary(Of String, Section)
        Public Sub LoadLayout(ByVal t As Type, ByVal strResource As String)
        End Sub
    End Class
End Namespace
