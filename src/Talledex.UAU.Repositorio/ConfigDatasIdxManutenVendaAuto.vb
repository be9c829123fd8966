' Adds no members; exposes inherited _ConfigDatasIdxManutenVendaAuto members to COM via an
' AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigDatasIdxManutenVendaAuto
    Inherits _ConfigDatasIdxManutenVendaAuto

End Class
