' Adds nothing to _RespAmbTrab; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RespAmbTrab
    Inherits _RespAmbTrab


End Class
