' Adds no members; AutoDual makes the inherited ones callable from COM clients.
Imports Talledex.UAU.DAL

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcordoReajuste
    Inherits _AcordoReajuste

End Class
