''' <summary>
''' Exposes the inherited _FechaApur members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FechaApur
    Inherits _FechaApur

    Public Sub New()
        MyBase.New

    End Sub

End Class
