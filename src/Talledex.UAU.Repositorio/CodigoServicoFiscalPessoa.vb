' Adds no members; exposes inherited _CodigoServicoFiscalPessoa members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CodigoServicoFiscalPessoa
    Inherits _CodigoServicoFiscalPessoa

End Class
