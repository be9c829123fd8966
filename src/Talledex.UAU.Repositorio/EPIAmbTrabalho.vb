' Adds nothing to _EPIAmbTrabalho; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EPIAmbTrabalho
    Inherits _EPIAmbTrabalho


End Class
