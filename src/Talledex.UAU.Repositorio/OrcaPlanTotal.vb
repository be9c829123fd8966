' Publishes the inherited members of _OrcaPlanTotal to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OrcaPlanTotal
  Inherits _OrcaPlanTotal

End Class
