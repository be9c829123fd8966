' Publishes the inherited members of _ObraModContratoWebMensPes to COM through an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraModContratoWebMensPes
  Inherits _ObraModContratoWebMensPes

End Class
