' Publishes the inherited _DistribuicaoLucro members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucro
    Inherits _DistribuicaoLucro

End Class
