' Publishes the inherited members of _ObrUsrPerm to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObrUsrPerm
  Inherits _ObrUsrPerm

End Class
