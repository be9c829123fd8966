' Publishes the inherited members of _ObraObjeto to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraObjeto
	Inherits _ObraObjeto

End Class
