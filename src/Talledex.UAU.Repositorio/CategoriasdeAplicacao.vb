' Subclasses _CategoriasdeAplicacao without additions and exposes it to COM through AutoDual.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CategoriasdeAplicacao
    Inherits _CategoriasdeAplicacao

End Class
