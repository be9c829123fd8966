' Exposes everything inherited from _ComprasSI to COM clients through an automatically generated
' dual class interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComprasSI
    Inherits _ComprasSI


End Class
