' Publishes the inherited _DistribuicaoLucroGeradaValorControleFin members to COM through an
' AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaValorControleFin
    Inherits _DistribuicaoLucroGeradaValorControleFin

End Class
