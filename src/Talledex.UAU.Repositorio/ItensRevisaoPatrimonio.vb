' Adds nothing to _ItensRevisaoPatrimonio beyond an AutoDual COM class interface.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensRevisaoPatrimonio
    Inherits _ItensRevisaoPatrimonio

End Class
