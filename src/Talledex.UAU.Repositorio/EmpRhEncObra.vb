' Publishes the inherited _EmpRhEncObra members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmpRhEncObra
    Inherits _EmpRhEncObra

End Class
