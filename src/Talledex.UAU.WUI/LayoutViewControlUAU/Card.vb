' Holds one integer card style, which GetStyle maps from 0–7 to a name.
Namespace LayoutViewControlUAU
<ComClass()>
Public Class Card

    Public Property Style As Integer

    Public Sub New()

    End Sub

    Public Sub New(Style As Integer)
        Me.Style = Style
    End Sub

End Class
End Namespace
