' Publishes the inherited members of _ObraRH to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraRH
	Inherits _ObraRH

End Class
