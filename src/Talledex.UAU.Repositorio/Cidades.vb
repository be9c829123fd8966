' Subclasses _Cidades without additions and exposes it to COM through AutoDual.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class Cidades
    Inherits _Cidades

End Class
