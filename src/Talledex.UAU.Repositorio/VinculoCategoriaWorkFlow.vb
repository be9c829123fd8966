' Exposes everything inherited from _VinculoCategoriaWorkFlow to COM via a dual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VinculoCategoriaWorkFlow
    Inherits _VinculoCategoriaWorkFlow

End Class
