''' <summary>
''' Exposes the inherited _GestaoFinImobParcelaCriadaEmAberto members to COM, unchanged, through an
''' AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GestaoFinImobParcelaCriadaEmAberto
    Inherits _GestaoFinImobParcelaCriadaEmAberto


    Public Sub New()
        MyBase.New

    End Sub

End Class
