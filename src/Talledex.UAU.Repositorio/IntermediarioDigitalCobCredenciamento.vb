''' <summary>
''' Publishes the public members inherited from _IntermediarioDigitalCobCredenciamento to COM
''' through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntermediarioDigitalCobCredenciamento
    Inherits _IntermediarioDigitalCobCredenciamento

End Class
