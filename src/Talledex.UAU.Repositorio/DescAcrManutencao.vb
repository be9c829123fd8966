' Publishes the inherited _DescAcrManutencao members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DescAcrManutencao
    Inherits _DescAcrManutencao

End Class
