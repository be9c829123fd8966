' Adds no members; exposes inherited _ConfiguracaoArquivo members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfiguracaoArquivo
    Inherits _ConfiguracaoArquivo

End Class
