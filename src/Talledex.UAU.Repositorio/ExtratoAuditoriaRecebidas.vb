''' <summary>
''' Exposes the inherited _ExtratoAuditoriaRecebidas members to COM, unchanged, through an AutoDual
''' class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExtratoAuditoriaRecebidas
    Inherits _ExtratoAuditoriaRecebidas

    Public Sub New()
        MyBase.New

    End Sub

End Class
