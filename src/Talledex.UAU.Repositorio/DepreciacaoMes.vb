' Publishes the inherited _DepreciacaoMes members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DepreciacaoMes
    Inherits _DepreciacaoMes

End Class
