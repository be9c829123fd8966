''' <summary>
''' Publishes the public members inherited from _IntegracaoContabilHCMGrupo to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoContabilHCMGrupo
    Inherits _IntegracaoContabilHCMGrupo

End Class
