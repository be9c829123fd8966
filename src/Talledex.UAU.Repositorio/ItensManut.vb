' Adds nothing to _ItensManut beyond an AutoDual COM class interface.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensManut
    Inherits _ItensManut

End Class
