''' <summary>
''' Numbers the columns of a custas import layout from 1 to 23, in order; TotalColunas is an alias
''' of the last value, CLIENTECOBRANCA, so it equals 23 and follows that member.
''' </summary>
Public Enum ECamposImportacaoCustas
    EMPRESA = 1
    OBRA = 2
    VENDA = 3
    VALOR = 4
    ORIGEM = 5
    PLANOIDX = 6
    TIPO = 7
    FREQUENCIA = 8             'Quantidade de Parcelas
    REAJUSTE = 9               'Indexador
    DTVENCIMENTO = 10
    DTREAJUSTE = 11
    PADRAOCOBRANCA = 12
    OBSERVACAO = 13
    COBRARJUROSATRASO = 14
    COBRARMULTA = 15
    COBRARCORRECAO = 16
    COBRARIMPOSTO = 17
    COBRARTXADM = 18
    COBRARREPASSELOCADOR = 19
    DATADECOMPETENCIA = 20
    NUMEROPARCELA = 21
    MEIOPREFERENCIALDERECEBIMENTO = 22
    CLIENTECOBRANCA = 23

    TotalColunas = CLIENTECOBRANCA
End Enum
