' Exposes the members inherited from _TipoImposto to COM through a generated dual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TipoImposto
    Inherits _TipoImposto

End Class
