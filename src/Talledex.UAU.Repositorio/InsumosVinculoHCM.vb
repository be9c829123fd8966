''' <summary>
''' Publishes the public members inherited from _InsumosVinculoHCM to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class InsumosVinculoHCM
    Inherits _InsumosVinculoHCM

End Class
