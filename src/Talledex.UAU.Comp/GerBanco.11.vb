' Turns a return occurrence code from a Mercantil return file into a display text of the form
' "code - description". The single function trims its input once, sends the two codes 00 and 03
' through an If branch and every other code through one Select Case over literal codes. Any code
' with no entry is echoed back with a not-found message. No fields are read or written, so calls
' need no order and have no side effects.
Option Strict Off
Option Explicit On


Partial Public Class GerBanco
    Implements IDisposable

    ''' <summary>
    ''' Every known code maps to a fixed literal, and each literal starts with the same two
    ''' characters that matched. Callers therefore always get a text whose prefix equals the trimmed
    ''' input, whether the code is known or not.
    ''' </summary>
    Public Function BuscaOcorrenciaMercantil(ByVal strErro As String) As String
        '************************************************************
        '* Objetivo...: Buscar Ocorrencia Retorno Mercantil
        '* Parametro..: Mensagens de erro
        '* Retorno....: Texto correspondente
        '************************************************************
        Dim strTexto As String = ""

        ' The code is trimmed once here, so a padded value such as " 00" still takes this branch.
        strErro = Trim(strErro)
        ' Or evaluates both comparisons, which is harmless here because each is a plain string
        ' test. Codes 00 and 03 are checked apart from the others, and the inner If chooses
        ' between them. For example, "03" makes the outer test true and the inner test false,
        ' giving "03 - Débito Autorizado pela Agência - Efetuado".
        If strErro = "00" Or strErro = "03" Then
            If strErro = "00" Then
                'Crédito ou Débito Efetivado
                strTexto = "00 - Crédito ou Débito Efetivado"
            Else
                'Débito Autorizado pela Agência - Efetuado
                strTexto = "03 - Débito Autorizado pela Agência - Efetuado"
            End If
        Else

            ' The code was trimmed above, so "AA " still matches "AA".
            Select Case strErro
                ' Codes 01 and 02 are numeric like 00 and 03, but they report a debit not made or
                ' a cancellation, so they fall to the Select Case rather than the success branch.
                Case "01"
                    strTexto = "01 - Insuficiência de Fundos - Débito Não Efetuado"
                Case "02"
                    strTexto = "02 - Crédito ou Débito Cancelado pelo Pagador/Credor"
                ' The A-series codes from AA through AZ name a single field of the record that was
                ' rejected, such as the agency, account, favoured party data or launch value.
                Case "AA"
                    strTexto = "AA - Controle Inválido"
                Case "AB"
                    strTexto = "AB - Tipo de Operação Inválido"
                Case "AC"
                    strTexto = "AC - Tipo de Serviço Inválido"
                Case "AD"
                    strTexto = "AD - Forma de Lançamento Inválida"
                Case "AE"
                    strTexto = "AE - Tipo/Número de Inscrição Inválido"
                Case "AF"
                    strTexto = "AF - Código de Convênio Inválido"
                Case "AG"
                    strTexto = "AG - Agência/Conta Corrente/DV Inválido"
                Case "AH"
                    strTexto = "AH - Nº Seqüencial do Registro no Lote Inválido"
                Case "AI"
                    strTexto = "AI - Código de Segmento de Detalhe Inválido"
                Case "AJ"
                    strTexto = "AJ - Tipo de Movimento Inválido"
                Case "AK"
                    strTexto = "AK - Código da Câmara de Compensação do Banco Favorecido/Depositário Inválido"
                Case "AL"
                    strTexto = "AL - Código do Banco Favorecido ou Depositário Inválido"
                Case "AM"
                    strTexto = "AM - Agência Mantenedora da Conta Corrente do Favorecido Inválida"
                Case "AN"
                    strTexto = "AN - Conta Corrente/DV do Favorecido Inválido"
                Case "AO"
                    strTexto = "AO - Nome do Favorecido Não Informado"
                Case "AP"
                    strTexto = "AP - Data Lançamento Inválido"
                Case "AQ"
                    strTexto = "AQ - Tipo/Quantidade da Moeda Inválido"
                Case "AR"
                    strTexto = "AR - Valor do Lançamento Inválido"
                Case "AS"
                    strTexto = "AS - Aviso ao Favorecido - Identificação Inválida"
                Case "AT"
                    strTexto = "AT - Tipo/Número de Inscrição do Favorecido Inválido"
                Case "AU"
                    strTexto = "AU - Logradouro do Favorecido Não Informado"
                Case "AV"
                    strTexto = "AV - Nº do Local do Favorecido Não Informado"
                Case "AW"
                    strTexto = "AW - Cidade do Favorecido Não Informada"
                Case "AX"
                    strTexto = "AX - CEP/Complemento do Favorecido Inválido"
                Case "AY"
                    strTexto = "AY - Sigla do Estado do Favorecido Inválida"
                Case "AZ"
                    strTexto = "AZ - Código/Nome do Banco Depositário Inválido"
                Case "BA"
                    strTexto = "BA - Código/Nome da Agência Depositária Não Informado"
                Case "BB"
                    strTexto = "BB - Seu Número Inválido"
                Case "BC"
                    strTexto = "BC - Nosso Número Inválido"
                ' Not every code reaching the Select Case is an error. BD, BE and BF report a
                ' successful inclusion, change and deletion, so callers cannot treat the else
                ' branch as failure.
                Case "BD"
                    strTexto = "BD - Inclusão Efetuada com Sucesso"
                Case "BE"
                    strTexto = "BE - Alteração Efetuada com Sucesso"
                Case "BF"
                    strTexto = "BF - Exclusão Efetuada com Sucesso"
                Case "BG"
                    strTexto = "BG - Agência/Conta Impedida Legalmente"
                ' The C-series codes cover two kinds of problem: CA to CE reject parts of the
                ' barcode, and CF to CP reject individual monetary values of the document.
                Case "CA"
                    strTexto = "CA - Código de Barras - Código do Banco Inválido"
                Case "CB"
                    strTexto = "CB - Código de Barras - Código da Moeda Inválido"
                Case "CC"
                    strTexto = "CC - Código de Barras - Dígito Verificador Geral Inválido"
                Case "CD"
                    strTexto = "CD - Código de Barras - Valor do Título Inválido"
                Case "CE"
                    strTexto = "CE - Código de Barras -  Campo Livre Inválido"
                Case "CF"
                    strTexto = "CF - Valor do Documento Inválido"
                Case "CG"
                    strTexto = "CG - Valor do Abatimento Inválido"
                Case "CH"
                    strTexto = "CH - Valor do Desconto Inválido"
                Case "CI"
                    strTexto = "CI - Valor de Mora Inválido"
                Case "CJ"
                    strTexto = "CJ - Valor da Multa Inválido"
                Case "CK"
                    strTexto = "CK - Valor do IR Inválido"
                Case "CL"
                    strTexto = "CL - Valor do ISS Inválido"
                Case "CM"
                    strTexto = "CM - Valor do IOF Inválido"
                Case "CN"
                    strTexto = "CN - Valor de Outras Deduções Inválido"
                Case "CO"
                    strTexto = "CO - Valor de Outros Acréscimos Inválido"
                Case "CP"
                    strTexto = "CP - Valor do INSS Inválido"
                ' The H-series codes reject a whole lot or contract-level setting, such as company
                ' registration, agreement, account, balance or lot sequence, rather than a single
                ' detail record.
                Case "HA"
                    strTexto = "HA - Lote Não Aceito"
                Case "HB"
                    strTexto = "HB - Inscrição da Empresa Inválida para o Contrato"
                Case "HC"
                    strTexto = "HC - Convênio com a Empresa Inexistente/Inválido para o Contrato"
                Case "HD"
                    strTexto = "HD - Agência/Conta Corrente da Empresa Inexistente/Inválido para o Contrato"
                Case "HE"
                    strTexto = "HE - Tipo de Serviço Inválido para o Contrato"
                Case "HF"
                    strTexto = "HF - Conta Corrente da Empresa com Saldo Insuficiente"
                Case "HG"
                    strTexto = "HG - Lote de Serviço Fora de Seqüência"
                Case "HH"
                    strTexto = "HH - Lote de Serviço Inválido"
                ' TA is the only T-series code here and marks a lot refused because its totals
                ' differ.
                Case "TA"
                    strTexto = "TA - Lote Não Aceito - Totais do Lote com Diferença"
                ' The Y-series codes, YA through YF, concern a title, an optional record, a
                ' standard code, an occurrence code or its complement, or an allegation already
                ' sent.
                Case "YA"
                    strTexto = "YA - Título Não Encontrado"
                Case "YB"
                    strTexto = "YB - Identificador Registro Opcional Inválido"
                Case "YC"
                    strTexto = "YC - Código Padrão Inválido"
                Case "YD"
                    strTexto = "YD - Código de Ocorrência Inválido"
                Case "YE"
                    strTexto = "YE - Complemento de Ocorrência Inválido"
                Case "YF"
                    strTexto = "YF - Alegação já Informada"
                ' Unknown codes end here.
                Case Else
                    ' The input, trimmed above, is echoed so staff can see the unmapped code, e.g. "ZZ "
                    ' gives "ZZ - Ocorrência não encontrada". Trim turns Nothing into an empty
                    ' string, so a missing code gives " - Ocorrência não encontrada" without an
                    ' exception.
                    strTexto = strErro + " - Ocorrência não encontrada"
            End Select
        End If

        ' The result is returned by assigning to the function name. strTexto starts as an empty
        ' string, but every path above assigns it, so the result is never empty. Even empty input
        ' yields " - Ocorrência não encontrada".
        BuscaOcorrenciaMercantil = strTexto
    End Function
End Class
