' Publishes the inherited members of _ParcelaClientesCobranca to COM through an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParcelaClientesCobranca
	Inherits _ParcelaClientesCobranca

End Class
