' Publishes the inherited _EmpEncTributo members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmpEncTributo
    Inherits _EmpEncTributo

End Class
