' Adds nothing to _EquipProtecaoAmbTrab; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EquipProtecaoAmbTrab
    Inherits _EquipProtecaoAmbTrab


End Class
