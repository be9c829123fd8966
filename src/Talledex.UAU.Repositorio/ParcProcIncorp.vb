' Publishes the inherited members of _ParcProcIncorp to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParcProcIncorp
	Inherits _ParcProcIncorp

End Class
