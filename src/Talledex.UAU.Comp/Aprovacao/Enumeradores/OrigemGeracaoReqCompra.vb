Imports System.Runtime.InteropServices

Namespace Aprovacao.Enumeradores

''' <summary>
''' Define a origem de geração da requisição. Requisição de compra ou Assistente de compras
''' </summary>
''' <remarks></remarks>
<ComVisible(True)>
Public Enum OrigemGeracaoReqCompra
    ''' <summary>
    ''' AssistFatDireto follows at 2; zero, the default, names no member.
    ''' </summary>
    AssistRequisicaoCompra = 1
    AssistFatDireto
End Enum
End Namespace
