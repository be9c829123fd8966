''' <summary>
''' Publishes the public members inherited from _IntegracaoProcessoPagtoHCM to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoProcessoPagtoHCM
    Inherits _IntegracaoProcessoPagtoHCM

End Class
