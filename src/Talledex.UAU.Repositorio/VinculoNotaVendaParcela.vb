' Exposes the members inherited from _VinculoNotaVendaParcela to COM through a generated dual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VinculoNotaVendaParcela
    Inherits _VinculoNotaVendaParcela


End Class
