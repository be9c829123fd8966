' Adds no members; exposes inherited _CobrancaPadraoOcorrencias members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CobrancaPadraoOcorrencias
    Inherits _CobrancaPadraoOcorrencias

End Class
