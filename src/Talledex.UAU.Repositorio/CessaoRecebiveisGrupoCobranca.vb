' Wraps its generated base class unchanged, exposing its members to COM through a dual interface.
Imports Talledex.UAU.DAL

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CessaoRecebiveisGrupoCobranca
    Inherits _CessaoRecebiveisGrupoCobranca

End Class
