Imports Talledex.UAU.DAL

''' <summary>
''' Adds nothing to _PropostaComissao; only the AutoDual COM exposure is declared here.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaComissao
    Inherits _PropostaComissao


End Class
