Option Strict Off
Option Explicit On

Partial Public Class GerBanco
    Implements IDisposable

    ''' <summary>
    ''' Turns a two-character HSBC return code into "code-description" text for display. It always
    ''' returns a string and never Nothing, because every branch assigns a literal or a
    ''' concatenation.
    ''' </summary>
    Function BuscaOcorrenciaHSBC(ByVal strOcorrencia As String) As String
        Dim strOco As String

        strOco = ""
        ' The whole input string is matched exactly, with no trimming. So " 0", "00 " or any value
        ' longer than two characters never hits a listed code and ends in Case Else.
        Select Case strOcorrencia
            Case "00"
                strOco = "00-Crédito Efetuado"
            Case "01"
                strOco = "01-Insuficiência de Fundos - Débito não efetuado"
            Case "02"
                strOco = "02-Cancelamento aceito"
            Case "34"
                strOco = "34-Conta corrente de débito bloqueada"
            Case "40"
                strOco = "40-Conta corrente/Poupança para crédito bloqueada"
            Case "42"
                strOco = "42-Código de Barras inválido"
            Case "51"
                strOco = "51-Data desconto inválida"
            Case "52"
                strOco = "52-Data desconto maior que data vencimento"
            Case "54"
                strOco = "54-Valor do desconto inválido"

                ' Erros nas operações de cancelamento/exclusão	
            Case "56"
                strOco = "56-Compromisso de Agendamento Automático incorreto"
            Case "57"
                strOco = "57-Compromisso de Agendamento Automático já processado"
            Case "58"
                strOco = "58-Compromisso de Agendamento Automático não encontrado"
            Case "59"
                strOco = "59-Compromisso de Agendamento Automático com valor inválido"
            Case "60"
                strOco = "60-Compromisso de Agendamento Automático com Data de vencimento inválida"
            Case "61"
                strOco = "61-Número do Documento da parcela Cobrança Não Registrada HSBC inválido"
            Case "62"
                strOco = "62-Valor do Lançamento da parcela Cobrança Não Registrada HSBC inválido"
            Case "63"
                strOco = "63-Código do Documento da parcela Cobrança Não Registrada HSBC inválido"
            Case "64"
                strOco = "64-Data do vencimento da parcela Cobrança Não Registrada HSBC inválida"
            Case "65"
                strOco = "65-Parcela Cobrança Não Registrada HSBC já cadastrada"
            Case "66"
                strOco = "66-Valor acima de R$- 999.999.999,99"

                ' Erros nas operações Cobrança Não Registrada - manutenção/habilitação
            Case "72"
                strOco = "72-Título Inativo"
            Case "73"
                strOco = "73-Título bloqueado pelo cedente"
            Case "74"
                strOco = "74-Título inexistente"
            Case "75"
                strOco = "75-Cedente informado inexistente"
            Case "76"
                strOco = "76-CPF/CNPJ do credor divergente/Inválido"
            Case "77"
                strOco = "77-Agência e/ou CONTA CORRENTE encerrada"
            Case "78"
                strOco = "78-Agência e/ou CONTA CORRENTE inválida/inexistente"
            Case "79"
                strOco = "79-Dados do Credor inválido"
            Case "80"
                strOco = "80-Motivo não esclarecido"
            Case "81"
                strOco = "81-Processo indisponível no momento"
            Case "83"
                strOco = "83-Tipo de Conta diferenciada"

                ' Erros nas operações de (crédito / baixa / devolução) parcela Cobrança Não Registrada	
                ' Estes erros ocorrem quando o título possui alguma inconsistência para pagamento	
            Case "90"
                strOco = "90-Título Pago em duplicidade"
            Case "92"
                strOco = "92-Valor a pagar igual a zeros"
            Case "93"
                strOco = "93-Valor desconto maior que título"
            Case "94"
                strOco = "94-Valor do título não confere"
            Case "95"
                strOco = "95-Título já baixado"
            Case "96"
                strOco = "96-Título já devolvido"
            Case "97"
                strOco = "97-Título já liquidado"

                ' (Critérios de Refuza - Leiaute FEBRABAN - Qualquer Lote)	
            Case "AA"
                strOco = "AA-Controle Inválido"
            Case "AC"
                strOco = "AC-Tipo de Serviço inválido"
            Case "AG"
                strOco = "AG-Agência/Conta Corrente/DV inválido"
            Case "AJ"
                strOco = "AJ-Tipo de movimento inválido"

                '(Critérios de Refuza - Leiaute FEBRABAN – Lote identificado com código 20 (Pagamento por Crédito em Conta Corrente de outros bancos)	
            Case "AM"
                strOco = "AM-Banco, Agência do favorecido inválida"
            Case "AN"
                strOco = "AN-Conta Corrente do favorecido inválida"
            Case "AO"
                strOco = "AO-Nome favorecido não informado"
            Case "AP"
                strOco = "AP-Data lançamento inválida"
            Case "AQ"
                strOco = "AQ-Tipo ou Quantidade da Moeda inválido"
            Case "AR"
                strOco = "AR-Valor do lançamento inválido"
            Case "AT"
                strOco = "AT-Tipo/Número de Inscrição do favorecido inválido"
            Case "AU"
                strOco = "AU-Logradouro do favorecido não informado (agência)"
            Case "AZ"
                strOco = "AZ-Código Banco depositário inválido"

                '(Critérios de Refuza - Leiaute FEBRABAN – Lote identificado com código 30 (Pagamento de Títulos de outros Bancos em Nome de Terceiros)	
                '(Critérios de Refuza - Leiaute FEBRABAN – Lote identificado com código 31 (Pagamento de título do HSBC em Nome de Terceiros)	
            Case "BB"
                strOco = "BB-Seu número inválido"
            Case "BC"
                strOco = "BC-Nosso número inválido"
            Case "BD"
                strOco = "BD-Confirmação pagamento agendado"
            ' In this entry and the next, the code is followed by an en dash rather than a hyphen.
            ' The CB to CE and OH to O3 entries do the same, so the messages cannot all be split
            ' into code and text on a single character.
            Case "BG"
                strOco = "BG–Pagamento não permitido neste canal"
            Case "BO"
                strOco = "BO–Banco não esta operando C/TED"

                ' (Critérios de Refuza - Leiaute FEBRABAN – Lote identificado com código 30 (Pagamento de Títulos de outros Bancos em Nome de Terceiros)	
            Case "CB"
                strOco = "CB–Código moeda inválido - barras"
            Case "CC"
                strOco = "CC–Código dígito verificador inválido - barras"
            Case "CD"
                strOco = "CD–Valor do barras divergente"
            Case "CE"
                strOco = "CE–Área livre inválida - barras"
            Case "CP"
                strOco = "CP-Valor do INSS inválido"
            Case "CQ"
                strOco = "CQ-Código de pagamento de Guia da Previdência Social inválido"
            Case "CR"
                strOco = "CR-Competência inválida"
            Case "CS"
                strOco = "CS-Identificação do contribuinte inválida"
            Case "CT"
                strOco = "CT-Outros erros"

                '(Critérios de Refuza - Leiaute FEBRABAN – Lote identificado com código 16 (Pagamento DARF Normal)	
            Case "DA"
                strOco = "DA-Código da Receita Inválido/Incorreto"
            Case "DC"
                strOco = "DC-Número Referência Inválido/Incorreto"
            Case "DE"
                strOco = "DE-Valor Receita Bruta Inválido/Incorreto"

                '(Critérios de Refuza - Leiaute FEBRABAN – Lote identificado com código 16 (Outros Tributos)	
            Case "DG"
                strOco = "DG-Percentual Informado Inválido/Incorreto"

                '(Critérios de Refuza - Leiaute FEBRABAN – Qualquer Lote	
            Case "HA"
                strOco = "HA-Lote não Aceito"
            Case "HB"
                strOco = "HB-CPF/CNPJ do originador diverge do cadastrado"
            Case "HC"
                strOco = "HC-Convênio com a empresa inexistente/inválido para o contrato"
            Case "HD"
                strOco = "HD-Conta corrente/Poupança para crédito bloqueada"
            Case "HE"
                strOco = "HE-Tipo de pagamento não permitido para o contrato"
            Case "HF"
                strOco = "HF-Valor compromisso excede valor limite diário"
            Case "HJ"
                strOco = "HJ-Sem Convênio com Empresa Credora"

                '(Códigos de erro SPBTED - Leiaute Independente)	
            Case "OH"
                strOco = "OH–Contrato cancelado"
            Case "O1"
                strOco = "O1–OP Pendente"
            Case "O2"
                strOco = "O2–OP Resgatada"
            Case "O3"
                strOco = "O3–OP Estornada"

                '(Critérios de Refuza - Leiaute FEBRABAN – Lote identificado com código 11 (Pagamento com Código de Barras)	
            Case "YW"
                strOco = "YW-Problemas operacionais"
            ' Only a field of exactly two spaces means there is no occurrence, and it yields an
            ' empty string. An empty string, a single space or Nothing does not match here and
            ' falls through to Case Else.
            Case "  "
                strOco = ""
            Case Else
                ' An unknown code keeps the input text so staff can still see it. Trim drops the
                ' padding, so "Z " gives "Z - Ocorrência não encontrada", while "" or Nothing
                ' gives " - Ocorrência não encontrada". This message separates code and text with
                ' " - ", unlike the "XX-" prefix of the known codes.
                strOco = Trim(strOcorrencia) & " - Ocorrência não encontrada"
        End Select

        ' Assigning to the function name sets the return value. No branch exits early, so every
        ' code path reaches this line with strOco set.
        BuscaOcorrenciaHSBC = strOco

    End Function

End Class
