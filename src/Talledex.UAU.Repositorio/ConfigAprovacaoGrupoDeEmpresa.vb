' Adds no members; exposes inherited _ConfigAprovacaoGrupoDeEmpresa members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigAprovacaoGrupoDeEmpresa
    Inherits _ConfigAprovacaoGrupoDeEmpresa

End Class
