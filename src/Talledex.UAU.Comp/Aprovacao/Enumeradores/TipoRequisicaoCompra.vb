Imports System.Runtime.InteropServices

Namespace Aprovacao.Enumeradores
''' <summary>
''' Visible to COM; Material is 1 and Servicos 2, so zero names no member.
''' </summary>
<ComVisible(True)>
Public Enum TipoRequisicaoCompra
    Material = 1
    Servicos
    ' A freight requisition is ordered as a service requisition.
    ServicoFrete = 2
End Enum
End Namespace
