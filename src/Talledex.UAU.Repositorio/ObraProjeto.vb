' Publishes the inherited members of _ObraProjeto to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraProjeto
	Inherits _ObraProjeto

End Class
