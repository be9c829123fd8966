' Exposes _PropostaModeloParc to COM as an AutoDual class, adding no members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaModeloParc
    Inherits _PropostaModeloParc


End Class
