' Publishes the inherited _DistribuicaoLucroGeradaValorDespSocio members to COM through an
' AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaValorDespSocio
    Inherits _DistribuicaoLucroGeradaValorDespSocio

End Class
