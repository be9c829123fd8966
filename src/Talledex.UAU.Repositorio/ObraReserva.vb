' Publishes the inherited members of _ObraReserva to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraReserva
  Inherits _ObraReserva

End Class
