' Adds no members; exposes inherited _CombEquipamento members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CombEquipamento
    Inherits _CombEquipamento
End Class
