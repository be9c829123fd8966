' Publishes the inherited _DistribuicaoLucroGeradaSocio members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaSocio
    Inherits _DistribuicaoLucroGeradaSocio


End Class
