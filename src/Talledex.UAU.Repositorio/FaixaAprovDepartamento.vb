''' <summary>
''' Exposes the inherited _FaixaAprovDepartamento members to COM, unchanged, through an AutoDual
''' class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FaixaAprovDepartamento
    Inherits _FaixaAprovDepartamento


    Public Sub New()
        MyBase.New

    End Sub


End Class
