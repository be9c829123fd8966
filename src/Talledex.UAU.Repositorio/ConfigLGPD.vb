' Adds no members; exposes inherited _ConfigLGPD members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigLGPD
    Inherits _ConfigLGPD

End Class
