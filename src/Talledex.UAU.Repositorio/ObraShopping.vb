' Publishes the inherited members of _ObraShopping to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraShopping
	Inherits _ObraShopping

End Class
