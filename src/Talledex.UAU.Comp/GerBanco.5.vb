' Turns a two-character occurrence code, read from a bank return record, into a single readable
' line made of the code, a dash and a Portuguese description. The one method here belongs to the
' partial GerBanco class. It trims the input, sends the success codes 00 and 03 (and a field of
' exactly two spaces) through an If branch, and sends every other value to a Select Case table
' keyed on the trimmed text. Nothing is stored between calls, so each result depends only on the
' argument. Codes absent from the table still yield a line, built from the trimmed input and a
' not-found text, so callers always receive non-empty text.
Option Strict Off
Option Explicit On

Partial Public Class GerBanco

#Region "Função Retorno"

#Region "BUSCA OCORRENCIAS RETORNO"
    ''' <summary>
    ''' Takes the raw occurrence field as read, surrounding spaces included. The caller need not
    ''' trim it first, because every comparison except the two-space test uses Trim. Example: " 01"
    ''' trims to "01" and returns "01 - Insuficiência de Fundos - Débito Não Efetuado", while "001"
    ''' matches no label and returns "001 - Ocorrência não encontrada".
    ''' </summary>
    Public Function BuscaOcorrenciaBancoob(ByVal strOcr As String) As String
        ' Starts empty and receives exactly one append on every path. The &= operators below
        ' therefore act as plain assignment, and the result never carries text from two cases.
        Dim strRetorno As String = ""

        '' 00 => 'Crédito ou débito efetivado',
        '' 02 => 'Crédito ou débito cancelado pelo pagador/credor',
        '' 03 => 'Débito Autorizado pela Agência - Efetuado',

        If Trim((strOcr)) = "00" Or Trim((strOcr)) = "03" Or strOcr = "  " Then
            ' Reached only when the outer test passed. The two-space field is compared untrimmed,
            ' so exactly two blanks land here and read as code 00. A single blank, an empty string
            ' or Nothing trims to an empty string and fails every outer test, so it goes to the
            ' Select Case instead.
            If Trim((strOcr)) = "00" Or strOcr = "  " Then
                ' Code 00 and the two-space field give the same text, so a blank occurrence is
                ' reported as an effected credit or debit.
                strRetorno &= "00 - Crédito ou Débito Efetivado"
            ElseIf Trim((strOcr)) = "03" Then
                ' Only 03 can reach this test, because the outer condition admits nothing else
                ' that fails the first test. This If therefore always assigns one of its two
                ' texts.
                strRetorno &= "03 - Débito Autorizado pela Agência - Efetuado"
            End If

        Else

            ' The trimmed input is matched against exact two-character labels, and the first match
            ' wins. No label repeats, so the order of the cases does not change any result.
            Select Case Trim((strOcr))
                Case "01"
                    strRetorno &= "01 - Insuficiência de Fundos - Débito Não Efetuado"
                ' 02 is looked up here even though the comment above lists it beside 00 and 03, so
                ' it never takes the If branch.
                Case "02"
                    strRetorno &= "02 - Crédito ou débito cancelado pelo pagador/credor"
                ' The A-prefixed codes report fields of the submitted record that failed
                ' validation. These include control, operation and service type, agency and
                ' account, dates, currency and the favored party's address data.
                Case "AA"
                    strRetorno &= "AA - Controle inválido"
                Case "AB"
                    strRetorno &= "AB - Tipo de operação inválido"
                Case "AC"
                    strRetorno &= "AC - Tipo de serviço inválido"
                Case "AD"
                    strRetorno &= "AD - Forma de lançamento inválida"
                Case "AE"
                    strRetorno &= "AE - Tipo/Número de inscrição inválido"
                Case "AF"
                    strRetorno &= "AF - Código do convênio inválido"
                Case "AG"
                    strRetorno &= "AG - Agência/Conta corrente/DV inválido"
                Case "AH"
                    strRetorno &= "AH - Número sequêncial do registro no lote inválido"
                Case "AI"
                    strRetorno &= "AI - Código do segmento de detalhe inválido"
                Case "AJ"
                    strRetorno &= "AJ - Tipo de movimento inválido"
                Case "AK"
                    strRetorno &= "AK - Código da câmara de compensação do banco favorecido/depositário inválido"
                Case "AL"
                    strRetorno &= "AL - Código do banco favorecido ou depositário inválido"
                Case "AM"
                    strRetorno &= "AM - Agência mantenedora da conta corrente do favorecido inválida"
                Case "AN"
                    strRetorno &= "AN - Conta corrente/DV do favorecido inválido"
                Case "AO"
                    strRetorno &= "AO - Nome do favorecido não informado"
                Case "AP"
                    strRetorno &= "AP - Data de lançamento inválida"
                Case "AQ"
                    strRetorno &= "AQ - Tipo/Quantidade da moeda inválido"
                Case "AR"
                    strRetorno &= "AR - Valor do título acima do valor limite para recebimento de títulos"
                Case "AS"
                    strRetorno &= "AS - Aviso ao favorecido inválido"
                Case "AT"
                    strRetorno &= "AT - Tipo/Número de inscrição do favorecido inválido"
                Case "AU"
                    strRetorno &= "AU - Logradouro do favorecido não informado"
                Case "AV"
                    strRetorno &= "AV - Número do local do favorecido não informado"
                Case "AW"
                    strRetorno &= "AW - Cidade do favorecido não informada"
                Case "AX"
                    strRetorno &= "AX - CEP/Complemento do favorecido inválido"
                Case "AY"
                    strRetorno &= "AY - Sigla do Estado do favorecido inválida"
                Case "AZ"
                    strRetorno &= "AZ - Código/Nome do banco depositário inválido"
                ' The B-prefixed codes mix outcomes. BD, BE and BN to BQ report success, while the
                ' others report refusals, and BF appears further down. A caller therefore cannot
                ' judge success from the first letter alone.
                Case "BA"
                    strRetorno &= "BA - Código/nome da agência depositária não informado"
                Case "BC"
                    strRetorno &= "BC - Nosso número inválido"
                Case "BD"
                    strRetorno &= "BD - Inclusão efetuada com sucesso"
                Case "BE"
                    strRetorno &= "BE - Alteração efetuada com sucesso"
                Case "BG"
                    strRetorno &= "BG - Agência/Conta impedida legalmente"
                Case "BH"
                    strRetorno &= "BH - Empresa não pagou salário"
                Case "BI"
                    strRetorno &= "BI - Falecimento do mutuário"
                Case "BJ"
                    strRetorno &= "BJ - Empresa não enviou remessa do mutuário"
                Case "BK"
                    strRetorno &= "BK - Empresa não enviou remessa no vencimento"
                Case "BL"
                    strRetorno &= "BL - Valor da parcela inválida"
                Case "BM"
                    strRetorno &= "BM - Identificação do contrato inválida"
                Case "BN"
                    strRetorno &= "BN - Operação de consignação incluída com sucesso"
                Case "BO"
                    strRetorno &= "BO - Operação de consignação alterada com sucesso"
                Case "BP"
                    strRetorno &= "BP - Operação de consignação excluída com sucesso"
                Case "BQ"
                    strRetorno &= "BQ - Operação liquidada com sucesso"
                ' CA to CE concern parts of a barcode, while CF to CP concern invalid amounts such
                ' as document, rebate, discount, interest, fine and tax values.
                Case "CA"
                    strRetorno &= "CA - Código de barras - Código do banco inválido"
                Case "CB"
                    strRetorno &= "CB - Código de barras - Código da moeda inválido"
                Case "CC"
                    strRetorno &= "CC - Código de barras - Dígito verificador geral inválido"
                Case "CD"
                    strRetorno &= "CD - Código de barras - Valor do título inválido"
                Case "CE"
                    strRetorno &= "CE - Código de barras - Campo livre inválido"
                Case "CF"
                    strRetorno &= "CF - Valor do documento inválido"
                Case "CG"
                    strRetorno &= "CG - Valor do abatimento inválido"
                Case "CH"
                    strRetorno &= "CH - Valor do desconto inválido"
                Case "CI"
                    strRetorno &= "CI - Valor de mora inválido"
                Case "CJ"
                    strRetorno &= "CJ - Valor da multa inválido"
                Case "CK"
                    strRetorno &= "CK - Valor do IR inválido"
                Case "CL"
                    strRetorno &= "CL - Valor do ISS inválido"
                Case "CM"
                    strRetorno &= "CM - Valor do IOF inválido"
                Case "CN"
                    strRetorno &= "CN - Valor de outras deduções inválido"
                Case "CO"
                    strRetorno &= "CO - Valor de outros acréscimos inválido"
                Case "CP"
                    strRetorno &= "CP - Valor do INSS inválido"
                ' The H-prefixed codes cover two kinds of problem. HA, HG to HL and H1 reject a
                ' whole batch or file. The rest concern the contract, the borrower, the benefit
                ' and the loan installments.
                Case "HA"
                    strRetorno &= "HA - Lote não aceito"
                Case "HB"
                    strRetorno &= "HB - Inscrição da empresa inválida para o contrato"
                Case "HC"
                    strRetorno &= "HC - Convênio com a empresa inexistente/inválido para o contrato"
                Case "HD"
                    strRetorno &= "HD - Agência/Conta corrente da empresa inexistente/inválido para o contrato"
                Case "HE"
                    strRetorno &= "HE - Tipo de serviço inválido para o contrato"
                Case "HF"
                    strRetorno &= "HF - Conta corrente da empresa com saldo insuficiente"
                Case "HG"
                    strRetorno &= "HG - Lote de serviço fora de sequência"
                Case "HH"
                    strRetorno &= "HH - Lote de serviço inválido"
                Case "HI"
                    strRetorno &= "HI - Arquivo não aceito"
                Case "HJ"
                    strRetorno &= "HJ - Tipo de registro inválido"
                Case "HK"
                    strRetorno &= "HK - Código remessa/retorno inválido"
                Case "HL"
                    strRetorno &= "HL - Versão de layout inválida"
                Case "HM"
                    strRetorno &= "HM - Mutuário não identificado"
                Case "HN"
                    strRetorno &= "HN - Tipo de benefício não permite empréstimo"
                Case "HO"
                    strRetorno &= "HO - Benefício cessado/suspenso"
                Case "HP"
                    strRetorno &= "HP - Beneficio possui representante legal"
                Case "HQ"
                    strRetorno &= "HQ - Beneficio é do tipo PA (Pensão alimentícia)"
                Case "HR"
                    strRetorno &= "HR - Quantidade de contratos permitida excedida"
                Case "HS"
                    strRetorno &= "HS- Beneficio não pertence ao Banco informado"
                Case "HT"
                    strRetorno &= "HT - Início do desconto informado já ultrapassado"
                Case "HU"
                    strRetorno &= "HU - Número da parcela inválida"
                Case "HV"
                    strRetorno &= "HV - Quantidade de parcela inválida"
                Case "HW"
                    strRetorno &= "HW - Margem consignável excedida para o mutuário dentro do prazo do contrato"
                Case "HX"
                    strRetorno &= "HX - Empréstimo já cadastrado"
                Case "HY"
                    strRetorno &= "HY - Empréstimo inexistente"
                Case "HZ"
                    strRetorno &= "HZ - Empréstimo já encerrado"
                ' H1 to H9 are labels separate from the lettered H codes, and the trimmed input
                ' must equal all two characters to match.
                Case "H1"
                    strRetorno &= "H1 - Arquivo sem trailer"
                Case "H2"
                    strRetorno &= "H2 - Mutuário sem crédito na competência"
                Case "H3"
                    strRetorno &= "H3 - Não descontado - outros motivos"
                Case "H4"
                    strRetorno &= "H4 - Retorno de Crédito não pago"
                Case "H5"
                    strRetorno &= "H5 - Cancelamento de empréstimo retroativo"
                Case "H6"
                    strRetorno &= "H6 - Outros Motivos de Glosa"
                Case "H7"
                    strRetorno &= "H7 - Margem consignável excedida para o mutuário acima do prazo do contrato"
                Case "H8"
                    strRetorno &= "H8 - Mutuário desligado do empregador"
                Case "H9"
                    strRetorno &= "H9 - Mutuário afastado por licença"
                ' The S-prefixed codes explain why a bill or agreement payment was refused. The
                ' reasons include value mismatches, payment-date rules, account or agency status,
                ' and items already received, scheduled or liquidated.
                Case "SA"
                    strRetorno &= "SA - O valor cobrado deve ser igual ao informado no código de barras (convênio)"
                Case "SB"
                    strRetorno &= "SB - Não é permitido o agendamento/pagamento de títulos para dias especiais"
                Case "SC"
                    strRetorno &= "SC - Data de pagamento deve ser maior que a data da última atualização de agendamentos"
                Case "SD"
                    strRetorno &= "SD - Data de pagamento inválida ou horário limite ultrapassado para pagamento no dia"
                Case "SE"
                    strRetorno &= "SE - Data de pagamento deve ser dia útil"
                Case "SF"
                    strRetorno &= "SF - Valor limite para recebimento de títulos não cadastrado"
                Case "SG"
                    strRetorno &= "SG - Impossível receber, título vencido na data de pagamento"
                Case "SH"
                    strRetorno &= "SH - Título vencido de banco conveniado na data de pagamento"
                Case "SI"
                    strRetorno &= "SI - O campo número da conta corrente deve ter um valor válido"
                Case "SJ"
                    strRetorno &= "SJ - Conta corrente inexistente"
                Case "SL"
                    strRetorno &= "SL - Conta corrente inválida para este cliente"
                Case "SM"
                    strRetorno &= "SM - Conta corrente bloqueada"
                Case "SN"
                    strRetorno &= "SN - Conta corrente encerrada"
                Case "SO"
                    strRetorno &= "SO - Agência inativa"
                Case "SP"
                    strRetorno &= "SP - Título já atualizado na rotina atualizar agendamentos e débitos automáticos"
                Case "SQ"
                    strRetorno &= "SQ - Impossível receber título da própria cooperativa"
                Case "SR"
                    strRetorno &= "SR - Título já recebido via caixa - Convênio já recebido via caixa"
                Case "SS"
                    strRetorno &= "SS - Título já agendado para recebimento nesta data"
                Case "ST"
                    strRetorno &= "ST - Título já incluso no movimento da compensação (nossa remessa) desta data"
                Case "SU"
                    strRetorno &= "SU - Título já recebido"
                Case "SV"
                    strRetorno &= "SV - Título já liquidado"
                Case "SX"
                    strRetorno &= "SX - Título em processo de liquidação"
                Case "SY"
                    strRetorno &= "SY - Convênio não cadastrado"
                Case "SZ"
                    strRetorno &= "SZ - Convênio não habilitado para recebimento via código de barras"
                ' S0 and S1 use a digit as their second character. S0 is the only text that fixes
                ' a length, 44 characters, for the barcode field.
                Case "S0"
                    strRetorno &= "S0 - O campo código de barras deve ter um comprimento de 44 caracteres"
                Case "S1"
                    strRetorno &= "S1 - A identificação do cliente deve ter um valor válido"
                ' TA is the only T code and reports a batch refused because its totals differ.
                Case "TA"
                    strRetorno &= "TA - Lote não aceito - Totais do lote com diferença"
                ' The Y codes report problems finding the title or with the optional record,
                ' standard code, occurrence or complement sent back. ZA reports that the favored
                ' party's agency and account were replaced.
                Case "YA"
                    strRetorno &= "YA - Título não encontrado"
                Case "YB"
                    strRetorno &= "YB - Identificador de registro opcional inválido"
                Case "YC"
                    strRetorno &= "YC - Código padrão inválido"
                Case "YD"
                    strRetorno &= "YD - Código de ocorrência inválido"
                Case "YE"
                    strRetorno &= "YE - Complemento de ocorrência inválido"
                Case "YF"
                    strRetorno &= "YF - Alegação já informada"
                Case "ZA"
                    strRetorno &= "ZA - Agência/Conta do favorecido substituída"
                ' The remaining cases appear after ZA rather than in alphabetical order. PD and BF
                ' are transaction statuses, and PA to PN refer to Pix transfers, QR codes and
                ' payment keys. Because Select Case stops at the first equal label, their position
                ' has no effect.
                Case "PD"
                    strRetorno &= "PD - Transação Pendente de Assinatura"
                Case "BF"
                    strRetorno &= "BF - Transação Rejeitada"
                Case "PA"
                    strRetorno &= "PA - Pix não efetivado"
                Case "PB"
                    strRetorno &= "PB - Transação interrompida devido a erro no PSP do Recebedor"
                Case "PC"
                    strRetorno &= "PC - Número da conta transacional encerrada no PSP do Recebedor"
                Case "PE"
                    strRetorno &= "PE - Tipo de transação não é suportado/autorizado na conta transacional especificada"
                Case "PF"
                    strRetorno &= "PF - CPF/CNPJ do usuário recebedor não é consistente com o titular da conta transacional especificada"
                Case "PG"
                    strRetorno &= "PG - CPF/CNPJ do usuário recebedor incorreto"
                Case "PH"
                    strRetorno &= "PH - Ordem rejeitada pelo PSP do Recebedor"
                Case "PI"
                    strRetorno &= "PI - ISPB do PSP do Pagador inválido ou inexistente"
                Case "PJ"
                    strRetorno &= "PJ - Chave não cadastrada no DICT"
                Case "PK"
                    strRetorno &= "PK - QR Code inválido/vencido"
                Case "PL"
                    strRetorno &= "PL - Forma de iniciação inválida"
                Case "PM"
                    strRetorno &= "PM - Chave de pagamento inválida"
                Case "PN"
                    strRetorno &= "PN - Chave de pagamento não informada"
                ' Any other value lands here, including one that is empty or blank after trimming
                ' but was not exactly two spaces.
                Case Else
                    ' The trimmed input is echoed back so the unknown code stays visible. With an
                    ' empty trimmed value, the result starts with the separator: " - Ocorrência
                    ' não encontrada".
                    strRetorno &= Trim((strOcr)) & " - Ocorrência não encontrada"
            End Select

        End If
        ' Assigning to the function name sets the return value. Since no statement follows, this
        ' behaves like Return strRetorno.
        BuscaOcorrenciaBancoob = strRetorno
    End Function
#End Region

#End Region

End Class
