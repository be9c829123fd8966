' Publishes the inherited members of _ParcelasMeioRecebimento to COM through an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParcelasMeioRecebimento
	Inherits _ParcelasMeioRecebimento

End Class
