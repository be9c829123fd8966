' Publishes the inherited _DiarioObra members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DiarioObra
    Inherits _DiarioObra

End Class
