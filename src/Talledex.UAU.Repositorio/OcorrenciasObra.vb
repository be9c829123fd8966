' Publishes the inherited members of _OcorrenciasObra to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciasObra
	Inherits _OcorrenciasObra

End Class
