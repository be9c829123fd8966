' Exposes the inherited _VincControleNormas members to COM via a generated dual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VincControleNormas
    Inherits _VincControleNormas

End Class
