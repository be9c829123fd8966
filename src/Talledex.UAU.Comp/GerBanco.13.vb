' Turns a two-character occurrence code read from a bank return file into a readable message that
' begins with the same code, as part of the partial GerBanco class. A single Select Case compares
' the whole code against a fixed list, so the function keeps no state and needs no particular call
' order. Any code that is not listed gives back an empty string rather than an error, so callers
' must handle that result themselves.
Imports Talledex.UAU.Repositorio

Partial Public Class GerBanco

#Region "Detalha Ocorrência Arquivo Retorno"

    ''' <summary>
    ''' Ocorrências referentes ao Banco do Brasil CNAB 240
    ''' </summary>
    Function OcorrenciaBBrasil(strArq As String) As String
        ' Starts empty so that an unrecognised code returns "" instead of Nothing; callers can
        ' test for an empty result to spot occurrences this table does not describe.
        Dim strRet = ""
        ' Each Case matches the entire string, so the argument should be exactly the two
        ' characters taken from the record; a padded value such as "00 " matches nothing and falls
        ' through to the empty result.
        Select Case strArq

            'Movimento_n
            Case "00" : strRet = "00 - Crédito ou Débito Efetuado"
            ' Codes 00 and 03 report a movement that went through; most codes below are rejection
            ' reasons, though BD confirms a scheduled payment.
            Case "03" : strRet = "03 - Débito Autorizado pela Agencia - Efetuado"

            '-------------------------------------
            '----------CODIGO DE ERRO-------------
            '-------------------------------------

            Case "HF" : strRet = "HF - Conta Corrente da Empresa com Saldo Insuficiente"
            ' The H codes cover the company's balance and batch sequencing, so a whole batch can
            ' be affected rather than a single entry.
            Case "HG" : strRet = "HG - Lote de serviço fora de sequência"
            Case "HH" : strRet = "HH - Lote de serviço invalido"

            ' Case order does not change the outcome because every listed code is distinct, so a
            ' new code can be added anywhere in the block.
            Case "AA" : strRet = "AA - Controle Invalido"
            Case "AB" : strRet = "AB - Tipo de Operação Invalido"
            Case "AC" : strRet = "AC - Tipo de Serviço Invalido"
            Case "AD" : strRet = "AD - Forma de Lançamento Invalida"
            Case "AE" : strRet = "AE - Tipo/Numero de Inscrição Invalido"
            Case "AF" : strRet = "AF - Código de Convênio Invalido"
            Case "AG" : strRet = "AG - Agencia/Conta Corrente/DV Invalido"
            Case "AH" : strRet = "AH - Nº  Sequêncial do Registro no Lote   Invalido"
            Case "AI" : strRet = "AI - Código de Segmento de Detalhe Invalido"
            Case "AJ" : strRet = "AJ - Tipo de Movimento Invalido"
            Case "AK" : strRet = "AK - Código da Câmara de Compensação do Banco do Favorecido Depositário Invalido"
            Case "AL" : strRet = "AL - Código do Banco do Favorecido ou Depositário Invalido"
            Case "AM" : strRet = "AM - Agencia Mantenedora da Conta CIC do Favorecido Invalida"
            Case "AN" : strRet = "AN - Conta Corrente/DV do Favorecido Invalido"
            Case "AO" : strRet = "AO - Nome do Favorecido não Informado"
            Case "AP" : strRet = "AP - Data Lançamento Invalida"
            Case "AQ" : strRet = "AQ - Tipo/Quantidade da Moeda Invalido"
            Case "AR" : strRet = "AR - Valor do Lançamento Invalido"
            Case "AS" : strRet = "AS - Aviso ao Favorecido - Identificação  Invalida"
            Case "AT" : strRet = "AT - Tipo/Número de Inscrição do Favorecido Invalido"
            Case "AU" : strRet = "AU - Logradouro do Favorecido não Informado"
            Case "AV" : strRet = "AV - N do Local do Favorecido não Informado"
            Case "AW" : strRet = "AW - Cidade do Favorecido não Informada"
            Case "AX" : strRet = "AX - CEP/Complemento do Favorecido Invalido"
            Case "AY" : strRet = "AY - Sigla do Estado do Favorecido Invalida"
            Case "AZ" : strRet = "AZ - Código/Nome do Banco Depositário Invalido!"
            Case "BA" : strRet = "BA - Código/Nome da Agencia Depositaria não  Informado"
            Case "BB" : strRet = "BB - Seu Número Invalido"
            Case "BC" : strRet = "BC - Nosso Numero Invalido"
            Case "BD" : strRet = "BD - Confirmação de Pagamento Agendado"
            Case "BE" : strRet = "BE - CPF/CGC do credito não corresponde a agencia/conta informadas"
            ' The C codes flag the barcode fields and then the individual amounts (document,
            ' discount, interest, fine, taxes) on the payment.
            Case "CA" : strRet = "CA - Código de barras - Código do banco Invalido"
            Case "CB" : strRet = "CB - Código de barras - Código da moeda"
            Case "CC" : strRet = "CC - Código de barras - digito verificador geral invalido"
            Case "CD" : strRet = "CD -  Código de barras - valor do titulo  invalido"
            Case "CE" : strRet = "CE -  Código de barras - campo livre invalido"
            Case "CF" : strRet = "CF -  Valor do documento invalido"
            Case "CG" : strRet = "CG -  Valor do abatimento invalido"
            Case "CH" : strRet = "CH -  Valor do desconto invalido"
            Case "CI" : strRet = "CI -  Valor de mora invalido"
            Case "CJ" : strRet = "CJ -  Valor da multa invalido"
            Case "CK" : strRet = "CK -  Valor do IR invalido"
            Case "CL" : strRet = "CL -  Valor do ISS invalido"
            Case "CM" : strRet = "CM - Valor do IOF invalido"
            Case "CN" : strRet = "CN - Valor de outras deduções invalido"
            Case "CO" : strRet = "CO - Valor de outros acréscimos invalido"
            ' TA rejects the whole batch because its totals do not agree.
            Case "TA" : strRet = "TA - Lote não Aceito - Totais do Lote com Diferença."

        End Select
        ' Either the matched message, such as "AR - Valor do Lançamento Invalido" for "AR", or ""
        ' when nothing matched.
        Return strRet
    End Function

#End Region

End Class
