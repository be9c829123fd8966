' Exposes the members inherited from _Volta to COM clients through a dual class interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Volta
    Inherits _Volta

End Class
