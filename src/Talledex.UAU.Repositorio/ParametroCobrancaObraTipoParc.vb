' Publishes the inherited members of _ParametroCobrancaObraTipoParc to COM through an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParametroCobrancaObraTipoParc
	Inherits _ParametroCobrancaObraTipoParc

End Class
