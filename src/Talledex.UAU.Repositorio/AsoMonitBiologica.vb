' Adds nothing to _AsoMonitBiologica; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AsoMonitBiologica
    Inherits _AsoMonitBiologica


End Class
