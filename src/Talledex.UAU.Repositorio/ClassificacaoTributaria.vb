' Exposes the members inherited from _ClassificacaoTributaria to COM through a dual class
' interface.
Imports Talledex.UAU.DAL

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ClassificacaoTributaria
    Inherits _ClassificacaoTributaria

End Class
