''' <summary>
''' Publishes the public members inherited from _IntegracaoWebserviceHCM to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoWebserviceHCM
    Inherits _IntegracaoWebserviceHCM


End Class
