' Publishes the inherited _DistribuicaoLucroGeradaSocioProcPgto members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaSocioProcPgto
    Inherits _DistribuicaoLucroGeradaSocioProcPgto

End Class
