''' <summary>
''' Exposes the inherited _GestaoFinImobParcelaRecebida members to COM, unchanged, through an
''' AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GestaoFinImobParcelaRecebida
    Inherits _GestaoFinImobParcelaRecebida


    Public Sub New()
        MyBase.New

    End Sub

End Class
