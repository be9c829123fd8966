' Adds nothing to _AsoRiscos; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AsoRiscos
    Inherits _AsoRiscos


End Class
