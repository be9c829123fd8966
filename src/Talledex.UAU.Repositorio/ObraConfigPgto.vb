' Publishes the inherited members of _ObraConfigPgto to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraConfigPgto
  Inherits _ObraConfigPgto

End Class
