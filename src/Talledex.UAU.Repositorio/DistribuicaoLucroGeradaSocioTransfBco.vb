' Publishes the inherited _DistribuicaoLucroGeradaSocioTransfBco members to COM through an
' AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaSocioTransfBco
    Inherits _DistribuicaoLucroGeradaSocioTransfBco

End Class
