' Adds no members; exposes inherited _CobrancaPadraoOcorrenciasMotivo members to COM via an
' AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CobrancaPadraoOcorrenciasMotivo
    Inherits _CobrancaPadraoOcorrenciasMotivo

End Class
