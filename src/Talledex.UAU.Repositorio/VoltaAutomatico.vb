' Makes _VoltaAutomatico reachable from COM through an automatically generated dual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VoltaAutomatico
    Inherits _VoltaAutomatico

End Class
