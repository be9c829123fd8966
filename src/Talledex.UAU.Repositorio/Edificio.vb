' Publishes the inherited _Edificio members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Edificio
    Inherits _Edificio

End Class
