' Publishes the inherited members of _ParcProcEstornoCusto to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParcProcEstornoCusto
	Inherits _ParcProcEstornoCusto

End Class
