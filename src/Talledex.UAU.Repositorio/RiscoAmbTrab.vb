' Adds nothing to _RiscoAmbTrab; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RiscoAmbTrab
    Inherits _RiscoAmbTrab


End Class
