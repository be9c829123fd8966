' Publishes the inherited members of _ObraVenda to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraVenda
	Inherits _ObraVenda

End Class
