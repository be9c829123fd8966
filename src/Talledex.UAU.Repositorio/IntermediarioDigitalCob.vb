''' <summary>
''' Publishes the public members inherited from _IntermediarioDigitalCob to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntermediarioDigitalCob
    Inherits _IntermediarioDigitalCob

End Class
