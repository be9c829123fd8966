''' <summary>
''' Publishes the public members inherited from _IntegracaoContabilHCM to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoContabilHCM
    Inherits _IntegracaoContabilHCM


End Class
