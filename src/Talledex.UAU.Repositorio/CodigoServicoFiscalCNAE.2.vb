' Adds no members; exposes inherited _CodigoServicoFiscalCNAE members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CodigoServicoFiscalCNAE
    Inherits _CodigoServicoFiscalCNAE

End Class
