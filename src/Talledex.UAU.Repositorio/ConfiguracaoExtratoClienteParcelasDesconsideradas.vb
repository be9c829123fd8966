' Adds no members; exposes inherited _ConfiguracaoExtratoClienteParcelasDesconsideradas members to
' COM via an AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfiguracaoExtratoClienteParcelasDesconsideradas
    Inherits _ConfiguracaoExtratoClienteParcelasDesconsideradas

End Class
