' Publishes the inherited members of _ObraSuprimentos to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraSuprimentos
  Inherits _ObraSuprimentos

End Class
