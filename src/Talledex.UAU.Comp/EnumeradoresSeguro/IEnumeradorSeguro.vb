Namespace EnumeradoresSeguro
'LEGADO
'Para dar continuidade ao uso de enumeradores com conteúdo editável na rotina de solicitação de análise de crédito, foi criada a Interface.
'Caso o cliente não queira que o enumerador seja editável, o ideal é NÃO utilizar a interface, mas sim o Enum.

Public Interface IEnumeradorSeguro
    ReadOnly Property Descricao As String
    ''' <summary>
    ''' No As clause, so Identificador is typed Object; Option Strict On would reject it.
    ''' </summary>
    ReadOnly Property Identificador()
End Interface
End Namespace
