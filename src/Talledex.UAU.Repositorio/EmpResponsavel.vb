' Publishes the inherited _EmpResponsavel members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmpResponsavel
    Inherits _EmpResponsavel

End Class
