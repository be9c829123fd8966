''' <summary>
''' Publishes the public members inherited from _InsumoCat to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsumoCat
    Inherits _InsumoCat

End Class
