''' <summary>
''' Publishes the public members inherited from _insumossgq to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class insumossgq
    Inherits _insumossgq

End Class
