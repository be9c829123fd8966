''' <summary>
''' Publishes the public members inherited from _IntegracaoEmpresaFilialHCM to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoEmpresaFilialHCM
    Inherits _IntegracaoEmpresaFilialHCM

End Class
