' Exposes everything inherited from _VinculoTabelaWorkFlow to COM via a dual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VinculoTabelaWorkFlow
    Inherits _VinculoTabelaWorkFlow

End Class
