' Adds nothing to _SindProvDesc; only gives it an AutoDual COM class interface.
Option Strict On
Option Explicit On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class SindProvDesc
    Inherits _SindProvDesc

End Class
