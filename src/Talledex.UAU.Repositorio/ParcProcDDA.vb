' Publishes the inherited members of _ParcProcDDA to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParcProcDDA
	Inherits _ParcProcDDA

End Class
