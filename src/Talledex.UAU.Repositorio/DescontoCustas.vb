' Publishes the inherited _DescontoCustas members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DescontoCustas
    Inherits _DescontoCustas

End Class
