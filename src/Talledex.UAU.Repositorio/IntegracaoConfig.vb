''' <summary>
''' Publishes the public members inherited from _IntegracaoConfig to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoConfig
    Inherits _IntegracaoConfig

End Class
