' Inherits _ItensProcEstorno unchanged and publishes it to COM via AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
    Public Class ItensProcEstorno
    Inherits _ItensProcEstorno

End Class
