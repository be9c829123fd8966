' Adds no members; exposes inherited _ConfigCobrancaAuto members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigCobrancaAuto
    Inherits _ConfigCobrancaAuto

End Class
