''' <summary>
''' Exposes the inherited _GestaoFinImobParcelaCriadaPlanIdx members to COM, unchanged, through an
''' AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GestaoFinImobParcelaCriadaPlanIdx
    Inherits _GestaoFinImobParcelaCriadaPlanIdx

    Public Sub New()
        MyBase.New

    End Sub

End Class
