' Publishes the inherited members of _OfertaTerreno to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OfertaTerreno
  Inherits _OfertaTerreno

End Class
