' Turns a packed string of two-character status codes into a readable list, with one "code -
' description" entry per pair and entries joined by ", ". The single function reads the pairs from
' left to right and upper-cases each one. BW and 11 go through a branch of their own, and every
' other pair goes through one large Select Case. A ", " is appended after each entry, and the last
' one is cut off after the loop, so the caller receives either "" or a clean list. Only locals and
' the built-in Len, Mid, UCase and Trim are used, so nothing is shared between calls and calls can
' come in any order.
Imports Talledex.UAU.Helpers.Data
Imports Talledex.UAU.Utils.Excel
Imports System.Security.Cryptography
Imports Talledex.UAU.Biblioteca.UAUSecurity.Crypture
Imports Talledex.UAU.Dal.Contracts

Partial Public Class GerBanco


    ''' <summary>
    ''' Turns a string of two-character status codes into "code - text" entries joined by ", ".
    ''' Codes are read in order and each pair adds one entry, so a repeated code appears twice. For
    ''' example, "BW11" gives "BW - PAGAMENTO EFETUADO, 11 - EFETUADO". Empty or Nothing input gives
    ''' "".
    ''' </summary>
    Public Function BuscaOcorrenciaBradesco(strOcr As String) As String
        ' Holds the current pair after upper-casing, with any spaces kept. The BW/11 test compares
        ' this untrimmed value, while the Select Case compares the trimmed one.
        Dim strMensagemO As String
        ' Zero-based offset of the first character of the current pair. It takes the values 0, 2,
        ' 4 and so on. For example, an input of length 6 is read as three pairs at offsets 0, 2
        ' and 4, and an input of length 5 as two pairs at offsets 0 and 2.
        Dim i As Integer
        ' Accumulates the result. Each pair that is read adds its entry text and then ", ", so
        ' after n pairs the value ends with exactly one trailing separator.
        Dim strOcor As String

        ' Starting from "" keeps the length check after the loop meaningful. When no pair is read,
        ' Len stays 0 and the cut is skipped, so Mid is never asked for a length of -2, which it
        ' rejects with an error. Nothing input also ends up here, because Len of Nothing is 0 and
        ' the loop body never runs.
        strOcor = ""

        ' The upper bound Len - 2 means a trailing odd character is never read. With "BWA" (length
        ' 3), only i = 0 runs. With length 0 the range 0 To -2 is empty, so no pair is read.
        For i = 0 To Len(strOcr) - 2 Step 2
            ' Mid is 1-based, so position i + 1 picks the pair starting at offset i. UCase lets
            ' lower-case codes such as "bw" match the upper-case cases.
            strMensagemO = UCase(Mid(strOcr, i + 1, 2))
            ' An all-blank pair ends the scan, and every pair after it is ignored. For example,
            ' "AB  CD" yields only the AB entry. The separator is not appended for the blank pair,
            ' so the final trim still removes exactly one ", ".
            If Trim(strMensagemO) = "" Then Exit For
            ' BW and 11 are handled in this branch before the Select Case. The texts returned for
            ' these two codes are the ones written here.
            If (strMensagemO = "BW" Or strMensagemO = "11") Then
                ' Only BW and 11 pass the outer test, so the Else below is taken exactly when the
                ' pair is 11.
                If strMensagemO = "BW" Then
                    ' Input "bw" also arrives here, because the pair was upper-cased before the
                    ' comparison in the outer If.
                    strOcor = strOcor & "BW - PAGAMENTO EFETUADO"
                Else
                    ' Trace for "11BW": the first pass appends this text and the second appends
                    ' the BW text. After the trailing separator is cut, the result is "11 -
                    ' EFETUADO, BW - PAGAMENTO EFETUADO".
                    strOcor = strOcor & "11 - EFETUADO"
                End If
            Else
                ' The pair is not blank here, but it can still have one space, such as "A " or "
                ' A". Trim reduces that to a single character, which matches no case and goes to
                ' Case Else.
                Select Case Trim(strMensagemO)
                    ' Case labels must be upper-case two-character strings. The pair has already
                    ' been upper-cased, so a label written in lower case could never match. Labels
                    ' are tested from top to bottom and the first match wins. To add a code, add
                    ' another Case line in the same form.
                    Case "AA" : strOcor = strOcor & "AA - ARQUIVO DUPLICADO"
                    ' This description itself contains ", ", the same separator that is placed
                    ' between entries. A caller that splits the result on ", " would cut this
                    ' entry in two. The texts for BF, HA, HB, HC, HD, JC, JD and KS also contain a
                    ' comma followed by a space.
                    Case "AB" : strOcor = strOcor & "AB - DATA LIMITE PARA DESCONTO, SEM VALOR CORRESPONDENTE"
                    Case "AC" : strOcor = strOcor & "AC - TIPO DE SERVIÇO INVÁLIDO"
                    Case "AD" : strOcor = strOcor & "AD - MODALIDADE DE PAGAMENTO INVÁLIDA"
                    Case "AE" : strOcor = strOcor & "AE - TIPO DE INSCRIÇÃO E IDENTIFICAÇÃO DO CLIENTE PAGADOR INCOMPATÍVEIS"
                    Case "AF" : strOcor = strOcor & "AF - VALORES NÃO NUMÉRICOS"
                    Case "AG" : strOcor = strOcor & "AG - TIPO DE INSCRIÇÃO E IDENTIFICAÇÃO DO FAVORECIDO INCOMPATÍVEIS"
                    ' The A run is not contiguous. For example, AH and AI have no label, so "AH"
                    ' produces "AH - OCORRÊNCIA NÃO ENCONTRADA".
                    Case "AJ" : strOcor = strOcor & "AJ - TIPO DE MOVIMENTO INVÁLIDO"
                    Case "AL" : strOcor = strOcor & "AL - BANCO, AGÊNCIA OU CONTA INVÁLIDOS"
                    Case "AM" : strOcor = strOcor & "AM - AGÊNCIA DO FAVORECIDO INVÁLIDA"
                    Case "AN" : strOcor = strOcor & "AN - CONTA CORRENTE DO FAVORECIDO INVÁLIDA"
                    Case "AO" : strOcor = strOcor & "AO - NOME DO FAVORECIDO NÃO INFORMADO"
                    Case "AQ" : strOcor = strOcor & "AQ - TIPO DE MOEDA INVÁLIDO"
                    Case "AT" : strOcor = strOcor & "AT - CNPJ/CPF DO FAVORECIDO INVÁLIDO"
                    Case "AU" : strOcor = strOcor & "AU - ENDEREÇO DO FAVORECIDO NÃO INFORMADO"
                    Case "AX" : strOcor = strOcor & "AX - CEP DO FAVORECIDO INVÁLIDO"
                    ' This text uses a semicolon rather than a comma, so it stays whole if the
                    ' result is split on ", ".
                    Case "AY" : strOcor = strOcor & "AY - ALTERAÇÃO INVÁLIDA; BANCO ANTERIOR BRADESCO"
                    Case "AZ" : strOcor = strOcor & "AZ - CÓDIGO DE BANCO DO FAVORECIDO INVÁLIDO"
                    Case "BD" : strOcor = strOcor & "BD - PAGAMENTO AGENDADO"
                    Case "BE" : strOcor = strOcor & "BE - HORA DE GRAVAÇÃO INVÁLIDA"
                    Case "BF" : strOcor = strOcor & "BF - IDENTIFICAÇÃO DA EMPRESA NO BANCO, INVÁLIDA"
                    Case "BG" : strOcor = strOcor & "BG - CNPJ/CPF DO PAGADOR INVÁLIDO"
                    Case "BH" : strOcor = strOcor & "BH - TIPO DE INSCRIÇÃO DO CLIENTE FAVORECIDO INVÁLIDO"
                    Case "BI" : strOcor = strOcor & "BI - DATA DE VENCIMENTO INVÁLIDA OU NÃO PREENCHIDA"
                    Case "BJ" : strOcor = strOcor & "BJ - DATA DE EMISSÃO DO DOCUMENTO INVÁLIDA"
                    Case "BK" : strOcor = strOcor & "BK - TIPO DE INSCRIÇÃO DO CLIENTE FAVORECIDO NÃO PERMITIDO"
                    Case "BL" : strOcor = strOcor & "BL - DATA LIMITE PARA DESCONTO INVÁLIDA"
                    Case "BM" : strOcor = strOcor & "BM - DATA PARA EFETIVAÇÃO DO PAGAMENTO INVÁLIDA"
                    Case "BN" : strOcor = strOcor & "BN - DATA PARA EFETIVAÇÃO ANTERIOR A DO PROCESSAMENTO"
                    Case "BO" : strOcor = strOcor & "BO - CLIENTE NÃO CADASTRADO"
                    Case "BP" : strOcor = strOcor & "BP - IDENTIFICAÇÃO DE TÍTULO BRADESCO DIVERGENTE DA ORIGINAL"
                    Case "BQ" : strOcor = strOcor & "BQ - DATA DO DOCUMENTO POSTERIOR AO VENCIMENTO"
                    Case "BT" : strOcor = strOcor & "BT - DESAUTORIZAÇÃO EFETUADA"
                    Case "BU" : strOcor = strOcor & "BU - ALTERAÇÃO EFETUADA"
                    Case "BV" : strOcor = strOcor & "BV - EXCLUSÃO EFETUADA"
                    Case "BW" : strOcor = strOcor & "BW - PAGAMENTO EFETUADA"
                    Case "FA" : strOcor = strOcor & "FA - CÓDIGO DE ORIGEM INVÁLIDO"
                    Case "FB" : strOcor = strOcor & "FB - DATA DE GRAVAÇÃO DO ARQUIVO INVÁLIDA"
                    Case "FC" : strOcor = strOcor & "FC - TIPO DE DOCUMENTO INVÁLIDO"
                    Case "FE" : strOcor = strOcor & "FE - NÚMERO DE PAGAMENTO INVÁLIDO"
                    Case "FF" : strOcor = strOcor & "FF - VALOR DO DESCONTO SEM DATA LIMITE"
                    Case "FG" : strOcor = strOcor & "FG - DATA LIMITE PARA DESCONTO POSTERIOR AO VENCIMENTO"
                    Case "FH" : strOcor = strOcor & "FH - FALTA NÚMERO E/OU SÉRIE DO DOCUMENTO"
                    Case "FI" : strOcor = strOcor & "FI - EXCLUSÃO DE AGENDAMENTO NÃO DISPONÍVEL"
                    Case "FJ" : strOcor = strOcor & "FJ - SOMA DOS VALORES NÃO CONFERE"
                    Case "FK" : strOcor = strOcor & "FK - FALTA VALOR DE PAGAMENTO"
                    Case "FL" : strOcor = strOcor & "FL - MODALIDADE DE PAGAMENTO INVÁLIDA PARA O CONTRATO"
                    Case "FM" : strOcor = strOcor & "FM - CÓDIGO DE MOVIMENTO INVÁLIDO"
                    Case "FN" : strOcor = strOcor & "FN - TENTATIVA DE INCLUSÃO DE REGISTRO EXISTENTE"
                    ' FO here is F followed by the letter O, while F0 further down uses the digit
                    ' zero. Input "fo" is upper-cased to "FO" and lands here, but "f0" lands on
                    ' F0.
                    Case "FO" : strOcor = strOcor & "FO - TENTATIVA DE ALTERAÇÃO PARA REGISTRO INEXISTENTE"
                    Case "FP" : strOcor = strOcor & "FP - TENTATIVA DE EFETIVAÇÃO DE AGENDAMENTO NÃO DISPONÍVEL"
                    Case "FQ" : strOcor = strOcor & "FQ - TENTATIVA DE DESAUTORIZAÇÃO DE AGENDAMENTO NÃO DISPONÍVEL"
                    Case "FR" : strOcor = strOcor & "FR - AUTORIZAÇÃO DE AGENDAMENTO SEM DATA DE EFETIVAÇÃO E SEM DATA DE VENCIMENTO"
                    Case "FS" : strOcor = strOcor & "FS - TÍTULO EM AGENDAMENTO; PEDIDO DE CONFIRMAÇÃO"
                    Case "FT" : strOcor = strOcor & "FT - TIPO DE INSCRIÇÃO DO CLIENTE PAGADOR INVÁLIDO"
                    Case "FU" : strOcor = strOcor & "FU - CONTRATO INEXISTENTE OU INATIVO"
                    Case "FV" : strOcor = strOcor & "FV - CLIENTE COM CONVÊNIO CANCELADO"
                    Case "FW" : strOcor = strOcor & "FW - VALOR AUTORIZADO INFERIOR AO ORIGINAL"
                    Case "FX" : strOcor = strOcor & "FX - ESTÁ FALTANDO REGISTRO HEADER"
                    Case "FZ" : strOcor = strOcor & "FZ - VALOR AUTORIZADO NÃO CONFERE PARA PAGAMENTO EM ATRASO"
                    ' F0 to F9 use a digit as the second character. F2 has no label, so "F2" falls
                    ' to Case Else and produces "F2 - OCORRÊNCIA NÃO ENCONTRADA".
                    Case "F0" : strOcor = strOcor & "F0 - AGENDAMENTO EM ATRASO; NÃO PERMITIDO PELO CONVÊNIO"
                    Case "F1" : strOcor = strOcor & "F1 - TENTATIVA DE AGENDAMENTO COM DESC. FORA DO PRAZO"
                    Case "F3" : strOcor = strOcor & "F3 - TENTATIVA DE ALTERAÇÃO INVÁLIDA; CONFIRMAÇÃO DE DÉBITO JÁ EFETUADA"
                    Case "F4" : strOcor = strOcor & "F4 - FALTA REGISTRO TRAILLER"
                    Case "F5" : strOcor = strOcor & "F5 - VALOR DO TRAILLER NÃO CONFERE"
                    Case "F6" : strOcor = strOcor & "F6 - QUANTIDADE DE REGISTROS DO TRAILLER NÃO CONFERE"
                    Case "F7" : strOcor = strOcor & "F7 - TENTATIVA DE ALTERAÇÃO INVÁLIDA; PAGAMENTO JÁ ENVIADO AO BRADESCO INSTANTÂNEO"
                    Case "F8" : strOcor = strOcor & "F8 - PAGAMENTO ENVIADO APÓS O HORÁRIO ESTIPULADO"
                    Case "F9" : strOcor = strOcor & "F9 - TENTATIVA DE INCLUSÃO DE REGISTRO EXISTENTE EM HISTÓRICO"
                    ' GA through GZ form a complete run of letters, so every G followed by a
                    ' letter from A to Z matches a label. Pairs such as "G0" to "G9" reach Case
                    ' Else.
                    Case "GA" : strOcor = strOcor & "GA - TIPO DE DOC/TED INVÁLIDO"
                    Case "GB" : strOcor = strOcor & "GB - NÚMERO DO DOC/TED INVÁLIDO"
                    Case "GC" : strOcor = strOcor & "GC - FINALIDADE DO DOC/TED INVÁLIDA OU INEXISTENTE"
                    Case "GD" : strOcor = strOcor & "GD - CONTA CORRENTE DO FAVORECIDO ENCERRADA / BLOQUEADA"
                    Case "GE" : strOcor = strOcor & "GE - CONTA CORRENTE DO FAVORECIDO NÃO RECADASTRADA"
                    Case "GF" : strOcor = strOcor & "GF - INCLUSÃO DE PAGAMENTO VIA MODALIDADE 30 NÃO PERMITIDA"
                    Case "GG" : strOcor = strOcor & "GG - CAMPO LIVRE DO CÓDIGO DE BARRAS (LINHA DIGITÁVEL) INVÁLIDO"
                    Case "GH" : strOcor = strOcor & "GH - DÍGITO VERIFICADOR DO CÓDIGO DE BARRAS INVÁLIDO"
                    Case "GI" : strOcor = strOcor & "GI - CÓDIGO DA MOEDA DA LINHA DIGITÁVEL INVÁLIDO"
                    Case "GJ" : strOcor = strOcor & "GJ - CONTA POUPANÇA DO FAVORECIDO INVÁLIDA"
                    Case "GK" : strOcor = strOcor & "GK - CONTA POUPANÇA DO FAVORECIDO NÃO RECADASTRADA"
                    Case "GL" : strOcor = strOcor & "GL - CONTA POUPANÇA DO FAVORECIDO NÃO ENCONTRADA"
                    Case "GM" : strOcor = strOcor & "GM - PAGAMENTO 3 (TRÊS) DIAS APÓS O VENCIMENTO"
                    Case "GN" : strOcor = strOcor & "GN - CONTA COMPLEMENTAR INVÁLIDA"
                    Case "GO" : strOcor = strOcor & "GO - INCLUSÃO DE DOC/TED PARA BANCO 237 NÃO PERMITIDO"
                    Case "GP" : strOcor = strOcor & "GP - CNPJ/CPF DO FAVORECIDO DIVERGENTE DO CADASTRO DO BANCO"
                    Case "GQ" : strOcor = strOcor & "GQ - TIPO DE DOC/TED NÃO PERMITIDO VIA SISTEMA ELETRÔNICO"
                    Case "GR" : strOcor = strOcor & "GR - ALTERAÇÃO INVÁLIDA; PAGAMENTO JÁ ENVIADO A AGÊNCIA PAGADORA"
                    ' Descriptions may contain periods, semicolons, slashes and parentheses, as
                    ' here, and they are appended exactly as written. Only the comma-space inside
                    ' some texts collides with the entry separator.
                    Case "GS" : strOcor = strOcor & "GS - LIMITE DE PAGAMENTO EXCEDIDO. FALE COM O GERENTE DA SUA AGÊNCIA"
                    Case "GT" : strOcor = strOcor & "GT - LIMITE VENCIDO/VENCER EM 30 DIAS"
                    Case "GU" : strOcor = strOcor & "GU - PAGAMENTO AGENDADO POR AUMENTO DE LIMITE OU REDUÇÃO NO TOTAL AUTORIZADO"
                    Case "GV" : strOcor = strOcor & "GV - CHEQUE OP ESTORNADO CONFORME SEU PEDIDO"
                    Case "GW" : strOcor = strOcor & "GW - CONTA CORRENTE OU CONTA POUPANÇA COM RAZÃO NÃO PERMITIDO PARA EFETIVAÇÃO DE CRÉDITO"
                    Case "GX" : strOcor = strOcor & "GX - CHEQUE OP COM DATA LIMITE VENCIDA"
                    Case "GY" : strOcor = strOcor & "GY - CONTA POUPANÇA DO FAVORECIDO ENCERRADA / BLOQUEADA"
                    Case "GZ" : strOcor = strOcor & "GZ - CONTA CORRENTE DO PAGADOR ENCERRADA / BLOQUEADA"
                    ' The H codes run from HA to HI with no HH, so "HH" produces the not-found
                    ' text.
                    Case "HA" : strOcor = strOcor & "HA - AGENDADO, DÉBITO SOB CONSULTA DE SALDO"
                    Case "HB" : strOcor = strOcor & "HB - PAGAMENTO NÃO EFETUADO, SALDO INSUFICIENTE"
                    Case "HC" : strOcor = strOcor & "HC - PAGAMENTO NÃO EFETUADO, ALÉM DE SALDO INSUFICIENTE, CONTA COM CADASTRO NO DVL"
                    Case "HD" : strOcor = strOcor & "HD - PAGAMENTO NÃO EFETUADO, ALÉM DE SALDO INSUFICIENTE, CONTA BLOQUEADA"
                    Case "HE" : strOcor = strOcor & "HE - DATA DE VENCT/PAGTO FORA DO PRAZO DE OPERAÇÃO NO BANCO"
                    Case "HF" : strOcor = strOcor & "HF - PROCESSADO E DEBITADO"
                    Case "HG" : strOcor = strOcor & "HG - PROCESSADO E NÃO DEBITADO POR SALDO INSUFICIENTE"
                    Case "HI" : strOcor = strOcor & "HI - CHEQUE OP EMITIDO NESTA DATA"
                    Case "JA" : strOcor = strOcor & "JA - CÓDIGO DE LANÇAMENTO INVÁLIDO"
                    Case "JB" : strOcor = strOcor & "JB - DOC/TED/TÍTULOS DEVOLVIDOS E ESTORNADOS"
                    Case "JC" : strOcor = strOcor & "JC - MODALIDADE ALTERADA DE 07/CIP, PARA 08/STR"
                    Case "JD" : strOcor = strOcor & "JD - MODALIDADE ALTERADA DE 07/CIP, PARA 03/DOC COMPE"
                    Case "JE" : strOcor = strOcor & "JE - MODALIDADE ALTERADA DE 08/STR PARA 07/CIP"
                    Case "JF" : strOcor = strOcor & "JF - MODALIDADE ALTERADA DE 08/STR PARA 03/COMPE"
                    Case "JG" : strOcor = strOcor & "JG - ALTERAÇÃO DE MODALIDADE VIA ARQUIVO NÃO PERMITIDA"
                    Case "JH" : strOcor = strOcor & "JH - HORÁRIO DE CONSULTA DE SALDO APÓS ENCERRAMENTO ROTINA"
                    Case "JI" : strOcor = strOcor & "JI - MODALIDADE ALTERADA DE 01/CRÉDITO EM CONTA PARA 05/CRÉDITO EM CONTA REAL TIME"
                    Case "JJ" : strOcor = strOcor & "JJ - HORÁRIO DE AGENDAMENTO INVÁLIDO"
                    Case "JK" : strOcor = strOcor & "JK - TIPO DE CONTA - MODALIDADE DOC/TED - INVÁLIDO"
                    Case "JM" : strOcor = strOcor & "JM - ALTERAÇÃO NÃO PERMITIDA, TÍTULO ANTECIPADO/DESCONTADO"
                    Case "JN" : strOcor = strOcor & "JN - MODALIDADE ALTERADA DE 05/CRÉDITO EM CONTA REAL TIME 01/CRÉDITO EM CONTA"
                    Case "JO" : strOcor = strOcor & "JO - EXCLUSÃO NÃO PERMITIDA TÍTULO ANTECIPADO/DESCONTADO"
                    Case "JP" : strOcor = strOcor & "JP - PAGAMENTO COM LIMITE TED EXCEDIDO. FALE COM O GERENTE DA SUA AGÊNCIA PARA AUTORIZAÇÃO"
                    ' KO uses the letter O. An input of "K0" with a zero matches no label and
                    ' reaches Case Else.
                    Case "KO" : strOcor = strOcor & "KO - AUTORIZAÇÃO PARA DÉBITO EM CONTA"
                    Case "KP" : strOcor = strOcor & "KP - CLIENTE PAGADOR NÃO CADASTRADO DO PAGFOR"
                    Case "KQ" : strOcor = strOcor & "KQ - MODALIDADE INVÁLIDA PARA PAGADOR EM TESTE"
                    Case "KR" : strOcor = strOcor & "KR - BANCO DESTINÁTARIO NÃO OPERANTE NESTA DATA"
                    Case "KS" : strOcor = strOcor & "KS - MODALIDADE ALTERADA DE DOC, PARA TED"
                    Case "KT" : strOcor = strOcor & "KT - DT. EFETIVAÇÃO ALTERADA P/ PRÓXIMO MOVTO. ** TRAG"
                    Case "KV" : strOcor = strOcor & "KV - CPF/CNPJ DO INVESTIDOR INVÁLIDO OU INEXISTENTE"
                    Case "KW" : strOcor = strOcor & "KW - TIPO INSCRIÇÃO INVESTIDOR INVÁLIDO OU INEXISTENTE"
                    Case "KX" : strOcor = strOcor & "KX - NOME DO INVESTIDOR INEXISTENTE"
                    Case "KZ" : strOcor = strOcor & "KZ - CÓDIGO DO INVESTIDOR INEXISTENTE"
                    ' The L codes run from LA to LM without a gap, so every pair from "LA" to "LM"
                    ' has its own text.
                    Case "LA" : strOcor = strOcor & "LA - AGENDADO, SOB LISTA DE DÉBITO"
                    Case "LB" : strOcor = strOcor & "LB - PAGAMENTO NÃO AUTORIZADO SOB LISTA DE DÉBITO"
                    Case "LC" : strOcor = strOcor & "LC - LISTA COM MAIS DE UMA MODALIDADE"
                    Case "LD" : strOcor = strOcor & "LD - LISTA COM MAIS DE UMA DATA DE PAGAMENTO"
                    Case "LE" : strOcor = strOcor & "LE - NÚMERO DE LISTA DUPLICADO"
                    Case "LF" : strOcor = strOcor & "LF - LISTA DE DÉBITO VENCIDA E NÃO AUTORIZADA"
                    Case "LG" : strOcor = strOcor & "LG - CONTA SALÁRIO NÃO PERMITIDA PARA ESTE CONVÊNIO"
                    Case "LH" : strOcor = strOcor & "LH - CÓDIGO DE LANÇAMENTO INVÁLIDO PARA CONTA SALÁRIO"
                    Case "LI" : strOcor = strOcor & "LI - FINALIDADE DE DOC/TED INVÁLIDO PARA SALÁRIO"
                    Case "LJ" : strOcor = strOcor & "LJ - CONTA SALÁRIO OBRIGATÓRIA PARA ESTE CÓDIGO DE LANÇAMENTO"
                    Case "LK" : strOcor = strOcor & "LK - TIPO DE CONTA DO FAVORECIDO INVÁLIDA"
                    Case "LL" : strOcor = strOcor & "LL - NOME DO FAVORECIDO INCOSISTENTE"
                    Case "LM" : strOcor = strOcor & "LM - NÚMERO DE LISTA DE DÉBITO INVÁLIDO"
                    ' The M codes run from MA to MH without a gap. "MI" and later M pairs reach
                    ' Case Else.
                    Case "MA" : strOcor = strOcor & "MA - TIPO DE CONTA INVÁLIDA PARA FINALIDADE"
                    Case "MB" : strOcor = strOcor & "MB - CONTA CRÉDITO INVESTIMENTO INVÁLIDA/INEXISTENTE"
                    Case "MC" : strOcor = strOcor & "MC - CONTA DÉBITO INVESTIMENTO INVÁLIDA/INEXISTENTE"
                    Case "MD" : strOcor = strOcor & "MD - TITULARIDADE DIFERENTE PARA TIPO DE CONTA"
                    Case "ME" : strOcor = strOcor & "ME - DATA DE PAGAMENTO ALTERADA DEVIDO A FERIADO LOCAL"
                    Case "MF" : strOcor = strOcor & "MF - ALEGAÇÃO EFETUADA"
                    Case "MG" : strOcor = strOcor & "MG - ALEGAÇÃO NÃO EFETUADA. MOTIVO DA ALEGAÇÃO/RECONHECIMENTO DA DÍVIDA INCOSISTENTE"
                    Case "MH" : strOcor = strOcor & "MH - AUTORIZAÇÃO NÃO EFETUADA. CÓDIGO DE RECONHECIMENTO DA DÍVIDA NÃO PERMITIDO"
                    Case "NC" : strOcor = strOcor & "NC - CÓDIGO IDENTIFICADOR INVÁLIDO"
                    ' TR, YA and the Z codes stand outside the alphabetic runs above. Each label
                    ' in this Select is distinct, so moving a Case line does not change which text
                    ' a pair gets.
                    Case "TR" : strOcor = strOcor & "TR - AG/CONTA DO FAVORECIDO ALTERADO POR TRANSFERÊNCIA DE AGÊNCIA"
                    Case "YA" : strOcor = strOcor & "YA - TÍTULO NÃO ENCONTRADO"
                    Case "ZE" : strOcor = strOcor & "ZE - TÍTULO BLOQUEADO NA BASE"
                    Case "ZF" : strOcor = strOcor & "ZF - SISTEMA EM CONTINGÊNCIA - TÍTULO VALOR MAIOR QUE REFERÊNCIA"
                    Case "ZG" : strOcor = strOcor & "ZG - SISTEMA EM CONTINGÊNCIA - TÍTULO VENCIDO"
                    Case "ZH" : strOcor = strOcor & "ZH - SISTEMA EM CONTINGÊNCIA - TÍTULO INDEXADO"
                    Case "ZI" : strOcor = strOcor & "ZI - BENEFICIÁRIO DIVERGENTE"
                    Case "ZJ" : strOcor = strOcor & "ZJ - LIMITE DE PAGAMENTOS PARCIAIS EXCEDIDO"
                    ' For input "ZK", the accumulator ends as "ZK - BOLETO JÁ LIQUIDADO, " with 26
                    ' characters. The Mid after the loop keeps the first 24 characters, which
                    ' drops just the separator.
                    Case "ZK" : strOcor = strOcor & "ZK - BOLETO JÁ LIQUIDADO"
                    ' Numeric codes are compared as text. "00" matches here, but a pair " 0" trims
                    ' to "0" and goes to Case Else as "0 - OCORRÊNCIA NÃO ENCONTRADA", so the
                    ' leading zero must be present in the input.
                    Case "00" : strOcor = strOcor & "00 - DIGITADO"
                    Case "01" : strOcor = strOcor & "01 - PRÉ-AUTORIZADO"
                    Case "02" : strOcor = strOcor & "02 - AUTORIZADO"
                    Case "03" : strOcor = strOcor & "03 - AGUARDANDO RETORNO DO BANCO"
                    Case "04" : strOcor = strOcor & "04 - INCONSISTENTE"
                    Case "05" : strOcor = strOcor & "05 - REGISTRADO"
                    Case "06" : strOcor = strOcor & "06 - COM OPERAÇÃO"
                    Case "07" : strOcor = strOcor & "07 - COM OPERAÇÃO PRÉ-AUTORIZADO"
                    Case "08" : strOcor = strOcor & "08 - COM OPERAÇÃO AUTORIZADO"
                    Case "09" : strOcor = strOcor & "09 - COM OPERAÇÃO AGUARDANDO RETORNO DO BANCO"
                    Case "11" : strOcor = strOcor & "11 - EFETUADO"
                    ' The numeric labels in this Select are 00 to 09 and 11 to 13. "10" and any
                    ' pair from "14" upward, such as "99", reach Case Else.
                    Case "12" : strOcor = strOcor & "12 - NÃO PAGO"
                    ' Last labelled code. Input "13ZK" gives "13 - EXCLUÍDO, ZK - BOLETO JÁ
                    ' LIQUIDADO", because only the separator after the final entry is removed once
                    ' the loop ends.
                    Case "13" : strOcor = strOcor & "13 - EXCLUÍDO"
                    ' An unrecognised code is still reported, using its trimmed text, so no pair
                    ' is dropped silently. For example, "Q9" gives "Q9 - OCORRÊNCIA NÃO
                    ' ENCONTRADA".
                    Case Else : strOcor = strOcor & Trim(strMensagemO) & " - OCORRÊNCIA NÃO ENCONTRADA"
                End Select
            End If
            ' The separator is added after every entry, including unknown codes. The two extra
            ' characters left after the last entry are removed once the loop ends.
            strOcor = strOcor & ", "
        Next

        'semser retirado a última vígula
        If Len(strOcor) > 0 Then strOcor = Mid(strOcor, 1, Len(strOcor) - 2)

        ' When at least one pair was read, the result has no trailing ", ". When nothing was read,
        ' the result is "".
        Return strOcor
    End Function

End Class
