' Translates a string of packed two-character occurrence codes into one comma-separated line of
' Portuguese descriptions, with one entry per code in input order. BuscaOcorrenciaPadrao240 reads
' the input two characters at a time and looks each pair up in a fixed table held in an If plus a
' Select Case. It appends either the matching text or a not-found entry, then removes the
' separator left after the last entry. The method keeps no state between calls and reads no fields
' of the class, so the same input always yields the same text, whatever was called before.
Partial Public Class GerBanco

#Region "Geral"

    ''' <summary>
    ''' Returns "code - text" for each complete pair in strCodOcorrencia, joined by ", ". For
    ''' example, "0001" gives "00 - Crédito ou débito efetivado, 01 - Insuficiência de fundos -
    ''' Débito não efetuado". An empty input returns an empty string. Unknown pairs are reported in
    ''' the text rather than rejected, so bad codes show up in the result instead of being signalled
    ''' to the caller.
    ''' </summary>
    Public Function BuscaOcorrenciaPadrao240(ByVal strCodOcorrencia As String) As String
        Dim intI, intTam As Integer
        Dim strOcorrencia As String
        ' Starts empty and only ever grows. Whether it is still empty after the loop is what tells
        ' the final trim that no entry was written.
        Dim strOcorrencias As String = ""
        ' intTam is the last zero-based offset at which a full pair still fits. A length of 6
        ' gives 4, so pairs start at 0, 2 and 4. An odd length of 5 gives 3, so the lone trailing
        ' character is never read. An empty input gives -2, so the loop body never runs.
        intTam = Len(strCodOcorrencia) - 2
        intI = 0
        ' The loop ends either when the offset passes intTam or through Exit Do on a blank pair.
        ' Both paths fall through to the trim and return below.
        Do While intI <= intTam
            ' Mid is one-based while intI is zero-based, hence intI + 1. Offsets 0, 2 and 4 read
            ' characters 1-2, 3-4 and 5-6.
            strOcorrencia = Mid(strCodOcorrencia, intI + 1, 2)
            ' A blank pair stops the whole scan, not just that pair. In "01  AB" only "01" is
            ' described, and "AB" after the spaces is dropped. Nothing is appended for the blank
            ' pair itself, so trailing spaces add no empty entry.
            If Trim(strOcorrencia) = "" Then Exit Do
            ' "00" and "03" are caught here, before the Select Case, and compared without
            ' trimming. A Case "00" or "03" added to the Select below would therefore never be
            ' reached.
            If strOcorrencia = "00" Or strOcorrencia = "03" Then
                ' Only these two values can get this far, so exactly one of the two branches
                ' appends, and the ElseIf test always holds when it is checked.
                If strOcorrencia = "00" Then
                    strOcorrencias = strOcorrencias & "00 - Crédito ou débito efetivado"
                ElseIf strOcorrencia = "03" Then
                    strOcorrencias = strOcorrencias & "03 - Débito autorizado pela agência - Efetuado"
                End If
            Else
                ' The lookup uses the trimmed pair. A half-blank pair such as " A" or "A " becomes
                ' "A", which matches no label and falls to Case Else, giving "A - Ocorrência não
                ' encontrada". Every label is a distinct two-character literal, so the order of
                ' the Case lines does not change any result. A new code needs its own Case above
                ' Case Else.
                Select Case Trim(strOcorrencia)
                    ' Each Case appends the code itself followed by " - " and the description, so
                    ' the code always leads its entry and the entry can be matched back to the
                    ' input pair.
                    Case "01" : strOcorrencias = strOcorrencias & "01 - Insuficiência de fundos - Débito não efetuado"
                    Case "02" : strOcorrencias = strOcorrencias & "02 - Crédito ou débito cancelado pelo pagador/credor"
                    Case "AA" : strOcorrencias = strOcorrencias & "AA - Controle inválido"
                    Case "AB" : strOcorrencias = strOcorrencias & "AB - Tipo de operação inválido"
                    Case "AC" : strOcorrencias = strOcorrencias & "AC - Tipo de serviço inválido"
                    Case "AD" : strOcorrencias = strOcorrencias & "AD - Forma de lançamento inválida"
                    Case "AE" : strOcorrencias = strOcorrencias & "AE - Tipo/número de inscrição inválido"
                    Case "AF" : strOcorrencias = strOcorrencias & "AF - Código de convênio inválido"
                    Case "AG" : strOcorrencias = strOcorrencias & "AG - Agência/conta corrente/DV inválido"
                    Case "AH" : strOcorrencias = strOcorrencias & "AH - Nº seqüencial do registro no lote inválido"
                    Case "AI" : strOcorrencias = strOcorrencias & "AI - Código de segmento de detalhe inválido"
                    Case "AJ" : strOcorrencias = strOcorrencias & "AJ - Tipo de movimento inválido"
                    Case "AK" : strOcorrencias = strOcorrencias & "AK - Código da câmara de compensação do banco favorecido/depositário inválido"
                    Case "AL" : strOcorrencias = strOcorrencias & "AL - Código do banco favorecido ou depositário inválido"
                    Case "AM" : strOcorrencias = strOcorrencias & "AM - Agência mantenedora da conta corrente do favorecido inválida"
                    Case "AN" : strOcorrencias = strOcorrencias & "AN - Conta corrente/DV do favorecido inválido"
                    Case "AO" : strOcorrencias = strOcorrencias & "AO - Nome do favorecido não informado"
                    Case "AP" : strOcorrencias = strOcorrencias & "AP - Data lançamento inválido"
                    Case "AQ" : strOcorrencias = strOcorrencias & "AQ - Tipo/quantidade da moeda inválido"
                    Case "AR" : strOcorrencias = strOcorrencias & "AR - Valor do lançamento inválido"
                    Case "AS" : strOcorrencias = strOcorrencias & "AS - Aviso ao favorecido - identificação inválida"
                    Case "AT" : strOcorrencias = strOcorrencias & "AT - Tipo/número de inscrição do favorecido inválido"
                    Case "AU" : strOcorrencias = strOcorrencias & "AU - Logradouro do favorecido não informado"
                    Case "AV" : strOcorrencias = strOcorrencias & "AV - Nº do local do favorecido não informado"
                    Case "AW" : strOcorrencias = strOcorrencias & "AW - Cidade do favorecido não informada"
                    Case "AX" : strOcorrencias = strOcorrencias & "AX - CEP/complemento do favorecido inválido"
                    Case "AY" : strOcorrencias = strOcorrencias & "AY - Sigla do estado do favorecido inválida"
                    Case "AZ" : strOcorrencias = strOcorrencias & "AZ - Código/nome do banco depositário inválido"
                    Case "BA" : strOcorrencias = strOcorrencias & "BA - Código/nome da agência depositária não informado"
                    Case "BB" : strOcorrencias = strOcorrencias & "BB - Seu número inválido"
                    Case "BC" : strOcorrencias = strOcorrencias & "BC - Nosso número inválido"
                    Case "BD" : strOcorrencias = strOcorrencias & "BD - Inclusão efetuada com sucesso"
                    Case "BE" : strOcorrencias = strOcorrencias & "BE - Alteração efetuada com sucesso"
                    Case "BF" : strOcorrencias = strOcorrencias & "BF - Exclusão efetuada com sucesso"
                    Case "BG" : strOcorrencias = strOcorrencias & "BG - Agência/conta impedida legalmente"
                    Case "BH" : strOcorrencias = strOcorrencias & "BH - Empresa não pagou salário"
                    Case "BI" : strOcorrencias = strOcorrencias & "BI - Falecimento do mutuário"
                    Case "BJ" : strOcorrencias = strOcorrencias & "BJ - Empresa não enviou remessa do mutuário"
                    Case "BK" : strOcorrencias = strOcorrencias & "BK - Empresa não enviou remessa no vencimento"
                    Case "BL" : strOcorrencias = strOcorrencias & "BL - Valor da parcela inválida"
                    Case "BM" : strOcorrencias = strOcorrencias & "BM - Identificação do contrato inválida"
                    Case "BN" : strOcorrencias = strOcorrencias & "BN - Operação de consignação incluída com sucesso"
                    Case "BO" : strOcorrencias = strOcorrencias & "BO - Operação de consignação alterada com sucesso"
                    Case "BP" : strOcorrencias = strOcorrencias & "BP - Operação de consignação excluída com sucesso"
                    Case "BQ" : strOcorrencias = strOcorrencias & "BQ - Operação de consignação liquidada com sucesso"
                    ' Labels are plain string literals compared as text. Letter groups and
                    ' digit-led codes such as "5A" further down are matched the same way, with no
                    ' numeric interpretation.
                    Case "CA" : strOcorrencias = strOcorrencias & "CA - Código de barras - Código do banco inválido"
                    Case "CB" : strOcorrencias = strOcorrencias & "CB - Código de barras - Código da moeda inválido"
                    Case "CC" : strOcorrencias = strOcorrencias & "CC - Código de barras - Dígito verificador geral inválido"
                    Case "CD" : strOcorrencias = strOcorrencias & "CD - Código de barras - Valor do título inválido"
                    Case "CE" : strOcorrencias = strOcorrencias & "CE - Código de barras - Campo livre inválido"
                    Case "CF" : strOcorrencias = strOcorrencias & "CF - Valor do documento inválido"
                    Case "CG" : strOcorrencias = strOcorrencias & "CG - Valor do abatimento inválido"
                    Case "CH" : strOcorrencias = strOcorrencias & "CH - Valor do desconto inválido"
                    Case "CI" : strOcorrencias = strOcorrencias & "CI - Valor de mora inválido"
                    Case "CJ" : strOcorrencias = strOcorrencias & "CJ - Valor da multa Inválido"
                    Case "CK" : strOcorrencias = strOcorrencias & "CK - Valor do IR inválido"
                    Case "CL" : strOcorrencias = strOcorrencias & "CL - Valor do ISS inválido"
                    Case "CM" : strOcorrencias = strOcorrencias & "CM - Valor do IOF inválido"
                    Case "CN" : strOcorrencias = strOcorrencias & "CN - Valor de outras deduções inválido"
                    Case "CO" : strOcorrencias = strOcorrencias & "CO - Valor de outros acréscimos inválido"
                    Case "CP" : strOcorrencias = strOcorrencias & "CP - Valor do INSS inválido"
                    Case "HA" : strOcorrencias = strOcorrencias & "HA - Lote não aceito"
                    Case "HB" : strOcorrencias = strOcorrencias & "HB - Inscrição da empresa inválida para o contrato"
                    Case "HC" : strOcorrencias = strOcorrencias & "HC - Convênio com a empresa inexistente/inválido para o contrato"
                    Case "HD" : strOcorrencias = strOcorrencias & "HD - Agência/conta corrente da empresa inexistente/inválido para o contrato"
                    Case "HE" : strOcorrencias = strOcorrencias & "HE - Tipo de serviço inválido para o contrato"
                    Case "HF" : strOcorrencias = strOcorrencias & "HF - Conta corrente da empresa com saldo insuficiente"
                    Case "HG" : strOcorrencias = strOcorrencias & "HG - Lote de serviço fora de seqüência"
                    Case "HH" : strOcorrencias = strOcorrencias & "HH - Lote de serviço inválido"
                    Case "HI" : strOcorrencias = strOcorrencias & "HI - Arquivo não aceito"
                    Case "HJ" : strOcorrencias = strOcorrencias & "HJ - Tipo de registro inválido"
                    Case "HK" : strOcorrencias = strOcorrencias & "HK - Código remessa / retorno inválido"
                    Case "HL" : strOcorrencias = strOcorrencias & "HL - Versão de layout inválida"
                    Case "HM" : strOcorrencias = strOcorrencias & "HM - Mutuário não identificado"
                    Case "HN" : strOcorrencias = strOcorrencias & "HN - Tipo do beneficio não permite empréstimo"
                    Case "HO" : strOcorrencias = strOcorrencias & "HO - Beneficio cessado/suspenso"
                    Case "HP" : strOcorrencias = strOcorrencias & "HP - Beneficio possui representante legal"
                    Case "HQ" : strOcorrencias = strOcorrencias & "HQ - Beneficio é do tipo PA (Pensão alimentícia)"
                    Case "HR" : strOcorrencias = strOcorrencias & "HR - Quantidade de contratos permitida excedida"
                    Case "HS" : strOcorrencias = strOcorrencias & "HS - Beneficio não pertence ao banco informado"
                    Case "HT" : strOcorrencias = strOcorrencias & "HT - Início do desconto informado já ultrapassado"
                    Case "HU" : strOcorrencias = strOcorrencias & "HU - Número da parcela inválida"
                    Case "HV" : strOcorrencias = strOcorrencias & "HV - Quantidade de parcela inválida"
                    Case "HW" : strOcorrencias = strOcorrencias & "HW - Margem consignável excedida para o mutuário dentro do prazo do contrato"
                    Case "HX" : strOcorrencias = strOcorrencias & "HX - Empréstimo já cadastrado"
                    Case "HY" : strOcorrencias = strOcorrencias & "HY - Empréstimo inexistente"
                    Case "HZ" : strOcorrencias = strOcorrencias & "HZ - Empréstimo já encerrado"
                    Case "H1" : strOcorrencias = strOcorrencias & "H1 - Arquivo sem trailer"
                    Case "H2" : strOcorrencias = strOcorrencias & "H2 - Mutuário sem crédito na competência"
                    Case "H3" : strOcorrencias = strOcorrencias & "H3 - Não descontado – outros motivos"
                    Case "H4" : strOcorrencias = strOcorrencias & "H4 - Retorno de crédito não pago"
                    Case "H5" : strOcorrencias = strOcorrencias & "H5 - Cancelamento de empréstimo retroativo"
                    Case "H6" : strOcorrencias = strOcorrencias & "H6 - Outros motivos de glosa"
                    Case "H7" : strOcorrencias = strOcorrencias & "H7 - Margem consignável excedida para o mutuário acima do prazo do contrato"
                    Case "H8" : strOcorrencias = strOcorrencias & "H8 - Mutuário desligado do empregador"
                    Case "H9" : strOcorrencias = strOcorrencias & "H9 - Mutuário afastado por licença"
                    ' Descriptions are appended in full with no truncation. The length of the
                    ' returned text therefore depends on which codes appear, not only on how many
                    ' pairs were read.
                    Case "IA" : strOcorrencias = strOcorrencias & "IA - Primeiro nome do mutuário diferente do primeiro nome do movimento do censo ou diferente da base de titular do benefício"
                    Case "IB" : strOcorrencias = strOcorrencias & "IB - Benefício suspenso/cessado pela APS ou Sisobi"
                    Case "IC" : strOcorrencias = strOcorrencias & "IC - Benefício suspenso por dependência de cálculo"
                    Case "ID" : strOcorrencias = strOcorrencias & "ID - Benefício suspenso/cessado pela inspetoria/auditoria"
                    Case "IE" : strOcorrencias = strOcorrencias & "IE - Benefício bloqueado para empréstimo pelo beneficiário"
                    Case "IF" : strOcorrencias = strOcorrencias & "IF - Benefício bloqueado para empréstimo por TBM"
                    Case "IG" : strOcorrencias = strOcorrencias & "IG - Benefício está em fase de concessão de PA ou desdobramento"
                    Case "IH" : strOcorrencias = strOcorrencias & "IH - Benefício cessado por óbito"
                    Case "II" : strOcorrencias = strOcorrencias & "II - Benefício cessado por fraude"
                    Case "IJ" : strOcorrencias = strOcorrencias & "IJ - Benefício cessado por concessão de outro benefício"
                    Case "IK" : strOcorrencias = strOcorrencias & "IK - Benefício cessado: estatutário transferido para órgão de origem"
                    Case "IL" : strOcorrencias = strOcorrencias & "IL - Empréstimo suspenso pela APS"
                    Case "IM" : strOcorrencias = strOcorrencias & "IM - Empréstimo cancelado pelo banco"
                    Case "IN" : strOcorrencias = strOcorrencias & "IN - Crédito transformado em PAB"
                    Case "IO" : strOcorrencias = strOcorrencias & "IO - Término da consignação foi alterado"
                    Case "IP" : strOcorrencias = strOcorrencias & "IP - Fim do empréstimo ocorreu durante período de suspensão ou concessão"
                    Case "IQ" : strOcorrencias = strOcorrencias & "IQ - Empréstimo suspenso pelo banco"
                    Case "IR" : strOcorrencias = strOcorrencias & "IR - Não averbação de contrato – quantidade de parcelas/competências informadas ultrapassou a data limite da extinção de cota do dependente titular de benefícios"
                    Case "TA" : strOcorrencias = strOcorrencias & "TA - Lote não aceito - Totais do lote com diferença"
                    Case "YA" : strOcorrencias = strOcorrencias & "YA - Título não encontrado"
                    Case "YB" : strOcorrencias = strOcorrencias & "YB - Identificador registro opcional inválido"
                    Case "YC" : strOcorrencias = strOcorrencias & "YC - Código padrão inválido"
                    Case "YD" : strOcorrencias = strOcorrencias & "YD - Código de ocorrência inválido"
                    Case "YE" : strOcorrencias = strOcorrencias & "YE - Complemento de ocorrência inválido"
                    Case "YF" : strOcorrencias = strOcorrencias & "YF - Alegação já informada"
                    Case "ZA" : strOcorrencias = strOcorrencias & "ZA - Agência / conta do favorecido substituída"
                    Case "ZB" : strOcorrencias = strOcorrencias & "ZB - Divergência entre o primeiro e último nome do beneficiário versus primeiro e último nome na Receita Federal"
                    Case "ZC" : strOcorrencias = strOcorrencias & "ZC - Confirmação de antecipação de valor"
                    Case "ZD" : strOcorrencias = strOcorrencias & "ZD - Antecipação parcial de valor"
                    Case "ZE" : strOcorrencias = strOcorrencias & "ZE - Título bloqueado na base"
                    Case "ZF" : strOcorrencias = strOcorrencias & "ZF -  Sistema em contingência – título valor maior que referência"
                    Case "ZG" : strOcorrencias = strOcorrencias & "ZG - Sistema em contingência – título vencido"
                    Case "ZH" : strOcorrencias = strOcorrencias & "ZH - Sistema em contingência – título indexado"
                    Case "ZI" : strOcorrencias = strOcorrencias & "ZI - Beneficiário divergente"
                    Case "ZJ" : strOcorrencias = strOcorrencias & "ZJ - Limite de pagamentos parciais excedido"
                    Case "ZK" : strOcorrencias = strOcorrencias & "ZK - Boleto já liquidado"
                    ' Codes in this block are matched exactly like the earlier ones. Their
                    ' position near the end of the Select changes nothing, because only one label
                    ' can equal a given two-character value.
                    Case "PA" : strOcorrencias = strOcorrencias & "PA - Pix não efetivado"
                    Case "PB" : strOcorrencias = strOcorrencias & "PB - Transação interrompida devido a erro no PSP do Recebedor"
                    Case "PC" : strOcorrencias = strOcorrencias & "PC - Número da conta transacional encerrada no PSP do Recebedor"
                    Case "PD" : strOcorrencias = strOcorrencias & "PD - Tipo incorreto para a conta transacional especificada"
                    Case "PE" : strOcorrencias = strOcorrencias & "PE - Tipo de transação não é suportado/autorizado na conta transacional especificada"
                    Case "PF" : strOcorrencias = strOcorrencias & "PF - CPF/CNPJ do usuário recebedor não é consistente com o titular da conta transacional especificada"
                    Case "PG" : strOcorrencias = strOcorrencias & "PG - CPF/CNPJ do usuário recebedor incorreto"
                    Case "PH" : strOcorrencias = strOcorrencias & "PH - Ordem rejeitada pelo PSP do Recebedor"
                    Case "PI" : strOcorrencias = strOcorrencias & "PI - ISPB do PSP do Pagador inválido ou inexistente"
                    Case "PJ" : strOcorrencias = strOcorrencias & "PJ - Chave não cadastrada no DICT"
                    Case "PK" : strOcorrencias = strOcorrencias & "PK - QR Code inválido/vencido"
                    Case "PL" : strOcorrencias = strOcorrencias & "PL - Forma de iniciação inválida"
                    Case "PM" : strOcorrencias = strOcorrencias & "PM - Chave de pagamento inválida"
                    Case "PN" : strOcorrencias = strOcorrencias & "PN - Chave de pagamento não informada"
                    ' The digit-led codes share the two-character width of all other labels. An
                    ' input like "5A01" is therefore split as "5A" and "01" by the same fixed
                    ' step.
                    Case "5A" : strOcorrencias = strOcorrencias & "5A – Agendado sob lista de debito"
                    Case "5B" : strOcorrencias = strOcorrencias & "5B - Pagamento não autoriza sob lista de debito"
                    Case "5C" : strOcorrencias = strOcorrencias & "5C - Lista com mais de uma modalidade"
                    Case "5D" : strOcorrencias = strOcorrencias & "5D - Lista com mais de uma data de pagamento"
                    Case "5E" : strOcorrencias = strOcorrencias & "5E - Número de lista duplicado"
                    Case "5F" : strOcorrencias = strOcorrencias & "5F - Lista de debito vencida e não autorizada"
                    Case "5I" : strOcorrencias = strOcorrencias & "5I - Ordem de Pagamento emitida"
                    Case "5J" : strOcorrencias = strOcorrencias & "5J - Ordem de pagamento com data limite vencida"
                    Case "5M" : strOcorrencias = strOcorrencias & "5M - Número de lista de debito invalida"
                    Case "5T" : strOcorrencias = strOcorrencias & "5T - Pagamento realizado em contrato na condição de TESTE"
                    ' An unknown pair still produces an entry carrying the trimmed code. The
                    ' number of entries thus equals the number of non-blank pairs scanned before
                    ' any blank pair, and the unrecognised code stays visible in the text.
                    Case Else : strOcorrencias = strOcorrencias & Trim(strOcorrencia) & " - Ocorrência não encontrada"
                End Select
            End If
            ' The separator is appended after every entry, including the last. It is then removed
            ' once after the loop, instead of testing inside the loop whether a pair is the final
            ' one.
            strOcorrencias = strOcorrencias & ", "
            ' Stepping by two keeps pairs from overlapping. "0001" is read as "00" and "01", not
            ' as "00", "00", "01".
            intI = intI + 2
        Loop
        ' The text is non-empty only if at least one entry was written, and then it always ends
        ' with ", ". Dropping the final two characters removes exactly that separator, so "00, "
        ' becomes "00". The Len guard avoids calling Mid with a length of -2, which would raise an
        ' exception, when the input was empty or began with a blank pair.
        If Len(strOcorrencias) > 0 Then strOcorrencias = Mid(strOcorrencias, 1, Len(strOcorrencias) - 2)
        ' Assigning to the function name sets the return value, and this is the last statement.
        ' The text built above is returned unchanged: an empty string, or one or more entries
        ' separated by ", ".
        BuscaOcorrenciaPadrao240 = strOcorrencias
    End Function

#End Region

End Class
