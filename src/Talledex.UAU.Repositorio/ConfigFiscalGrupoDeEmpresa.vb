' Adds no members; exposes inherited _ConfigFiscalGrupoDeEmpresa members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigFiscalGrupoDeEmpresa
    Inherits _ConfigFiscalGrupoDeEmpresa

End Class
