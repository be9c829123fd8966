' Publishes the inherited _DeParaimportaFolha members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DeParaimportaFolha
    Inherits _DeParaimportaFolha

End Class
