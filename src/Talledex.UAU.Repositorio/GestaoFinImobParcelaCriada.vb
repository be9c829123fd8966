''' <summary>
''' Exposes the inherited _GestaoFinImobParcelaCriada members to COM, unchanged, through an AutoDual
''' class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GestaoFinImobParcelaCriada
    Inherits _GestaoFinImobParcelaCriada

    Public Sub New()
        MyBase.New
    End Sub

End Class
