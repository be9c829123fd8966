''' <summary>
''' Exposes the inherited _FaixaBoletoOffDetalhe members to COM, unchanged, through an AutoDual
''' class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FaixaBoletoOffDetalhe
    Inherits _FaixaBoletoOffDetalhe

    Public Sub New()
        MyBase.New

    End Sub

End Class
