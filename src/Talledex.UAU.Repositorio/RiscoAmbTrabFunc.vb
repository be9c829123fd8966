' Adds nothing to _RiscoAmbTrabFunc; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RiscoAmbTrabFunc
    Inherits _RiscoAmbTrabFunc


End Class
