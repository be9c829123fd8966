' Adds nothing to _AmbienteTrabFunc; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AmbienteTrabFunc
    Inherits _AmbienteTrabFunc


End Class
