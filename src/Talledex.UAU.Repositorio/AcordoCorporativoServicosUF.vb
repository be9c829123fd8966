' Exposes the members inherited from _AcordoCorporativoServicosUF to COM through a dual class
' interface.
Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcordoCorporativoServicosUF
    Inherits _AcordoCorporativoServicosUF

End Class
