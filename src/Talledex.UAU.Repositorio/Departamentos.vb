' Publishes the inherited _Departamentos members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Departamentos
    Inherits _Departamentos

End Class
