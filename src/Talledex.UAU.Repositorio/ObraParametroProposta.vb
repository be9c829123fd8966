' Publishes the inherited members of _ObraParametroProposta to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraParametroProposta
  Inherits _ObraParametroProposta

End Class
