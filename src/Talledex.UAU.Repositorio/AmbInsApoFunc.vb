' Adds nothing to _AmbInsApoFunc; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AmbInsApoFunc
    Inherits _AmbInsApoFunc


End Class
