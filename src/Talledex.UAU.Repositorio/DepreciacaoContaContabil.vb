' Publishes the inherited _DepreciacaoContaContabil members to COM through an AutoDual interface,
' adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DepreciacaoContaContabil
    Inherits _DepreciacaoContaContabil

End Class
