' Adds nothing to _InsalubAposentFunc; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InsalubAposentFunc
    Inherits _InsalubAposentFunc


End Class
