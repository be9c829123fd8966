' Adds nothing to _TestemunhaAcidente; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TestemunhaAcidente
    Inherits _TestemunhaAcidente

End Class
