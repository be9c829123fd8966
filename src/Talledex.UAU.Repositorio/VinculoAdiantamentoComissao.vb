' Makes _VinculoAdiantamentoComissao available to COM clients through a generated dual class
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VinculoAdiantamentoComissao
    Inherits _VinculoAdiantamentoComissao

End Class
