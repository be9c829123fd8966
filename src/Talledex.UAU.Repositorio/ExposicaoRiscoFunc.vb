' Adds nothing to _ExposicaoRiscoFunc; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ExposicaoRiscoFunc
    Inherits _ExposicaoRiscoFunc


End Class
