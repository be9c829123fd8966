Namespace UAUApi.Models.PedidoCompra
    ''' <summary>
    ''' Material through contratoMat are implicitly 0 to 4.
    ''' </summary>
    Public Enum tipoPed
        material                        ' - Material
        adiantamento                    ' - Adiantamento
        servico                         ' - Serviço 
        patrimonio                      ' - Patrimônio 
        contratoMat                     ' - Pedido de Material Genérico
        ''' <summary>
        ''' Values 5, 7 and 8 have no member, so casting them gives an unnamed tipoPed rather than
        ''' an error.
        ''' </summary>
        emergencial = 6                 ' - Compra em Regime Emergencial
        regularizacao = 9               ' - Regularização de Compra Emergencial
        complemento = 10                ' - Complemento de Serviço
        servicoEmergencial = 11         ' - Compra de Serviço em Regime Emergencial
        servicoRegularizacao = 12       ' - Regularização de Compra Emergencial
        servicoComplemento = 13         ' - Complemento
    End Enum
End Namespace
