' Exposes _PropostaParcelaRecebida to COM as an AutoDual class, adding no members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaParcelaRecebida
    Inherits _PropostaParcelaRecebida


End Class
