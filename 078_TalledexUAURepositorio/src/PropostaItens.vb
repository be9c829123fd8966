Imports Talledex.UAU.DAL

''' <summary>
''' Adds nothing to _PropostaItens; only the AutoDual COM exposure is declared here.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaItens
    Inherits _PropostaItens


End Class
