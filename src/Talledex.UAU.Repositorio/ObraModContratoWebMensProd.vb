' Publishes the inherited members of _ObraModContratoWebMensProd to COM through an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraModContratoWebMensProd
  Inherits _ObraModContratoWebMensProd

End Class
