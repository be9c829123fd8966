' Adds nothing to _AmbienteTrabalho; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AmbienteTrabalho
    Inherits _AmbienteTrabalho


End Class
