' Exposes the members inherited from _AcrescDescProcEstornoCusto to COM through a dual interface.
Imports Talledex.UAU.DAL

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcrescDescProcEstornoCusto
    Inherits _AcrescDescProcEstornoCusto

End Class
