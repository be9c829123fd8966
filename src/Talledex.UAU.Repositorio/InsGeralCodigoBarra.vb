''' <summary>
''' Publishes the public members inherited from _InsGeralCodigoBarra to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsGeralCodigoBarra
    Inherits _InsGeralCodigoBarra

End Class
