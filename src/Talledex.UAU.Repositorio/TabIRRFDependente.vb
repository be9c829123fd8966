' Adds nothing to _TabIRRFDependente; only gives it an AutoDual COM class interface.
Option Strict On
Option Explicit On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TabIRRFDependente
    Inherits _TabIRRFDependente

End Class
