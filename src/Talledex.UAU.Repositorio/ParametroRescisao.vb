' Publishes the inherited members of _ParametroRescisao to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParametroRescisao
	Inherits _ParametroRescisao

End Class
