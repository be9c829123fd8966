' Publishes the inherited members of _ObraEmpreendedor to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraEmpreendedor
  Inherits _ObraEmpreendedor

End Class
