' Publishes the inherited _EficaciaTr members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EficaciaTr
    Inherits _EficaciaTr

End Class
