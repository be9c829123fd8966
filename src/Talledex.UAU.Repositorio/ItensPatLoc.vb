' Adds nothing to _ItensPatLoc beyond an AutoDual COM class interface.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensPatLoc
    Inherits _ItensPatLoc

End Class
