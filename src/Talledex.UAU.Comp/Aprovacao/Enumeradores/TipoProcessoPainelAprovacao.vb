Imports System.Runtime.InteropServices

Namespace Aprovacao.Enumeradores
''' <summary>
''' Processos para Pesquisa de Aprovação para o Painel
''' </summary>
''' <remarks></remarks>
<ComVisible(True)>
Public Enum TipoProcessoPainelAprovacao
    DVQ = 0
    Pagamento
    Medicao
    Cotacao
    ConfirmaCotacao
    Contrato
    Pedidos
    Planejamento
    Requisicao
    ''' <summary>
    ''' Jumps to 10; the implicit members above run DVQ 0 to Requisicao 8, so 9 is unused.
    ''' </summary>
    FaturamentoDireto = 10

End Enum
End Namespace
