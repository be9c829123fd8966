' Publishes the inherited members of _ObraResponsavel to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraResponsavel
  Inherits _ObraResponsavel

End Class
