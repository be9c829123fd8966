' Turns a bank return occurrence field, which is a run of two-character codes, into one readable
' line of "code - description" entries separated by commas. The method reads the input two
' characters at a time and stops at the first blank pair. It looks each pair up in a fixed table
' and falls back to a generic text for codes the table lacks. It keeps no state and reads or
' writes no other member of the partial class, so calls are independent of each other. It needs
' only the Visual Basic string functions Len, Mid and Trim.
#Region "Imports"
Imports UAU.Repositorio
Imports Talledex.UAU.Seg
Imports Talledex.UAU.Dal
Imports Talledex.UAU.DataSet
Imports Talledex.UAU.DataHora
Imports Talledex.UAU.Documento
Imports Talledex.UAU.RecUNI
Imports Talledex.UAU.VarGlobaisUAU
Imports Talledex.UAU.Negociocorrecao
Imports Talledex.UAU.EstoDiversos
Imports Talledex.UAU.PosicaoTituloRec
Imports Talledex.UAU.Recepcao
Imports Talledex.UAU.Helpers
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports System.Security
Imports Microsoft.Win32.SafeHandles
Imports System.Runtime.InteropServices
Imports UAU.Interfaces.Infra.Cobranca
Imports Newtonsoft.Json.Converters
Imports Newtonsoft.Json
Imports UAU.Interfaces.Infra
Imports UAU.Interfaces.Infra.Cobranca.Model
Imports UAU.Dal.Contracts.Infra.UoW
Imports UAU.Repositorio.Banco
Imports UAU.Services.Cobranca
#End Region

Partial Public Class GerBanco
    Implements IDisposable

#Region "Contrato Services"

    ''' <summary>
    ''' Returns "" when the input is empty, one character long or Nothing, because Len then yields 0
    ''' or 1 and the loop never runs. Example: "01AG      " gives "01 - Insuficiência de Fundos -
    ''' Débito Não Efetuado, AG - Agência/Conta Corrente/DV Inválido".
    ''' </summary>
    Function BuscaOcorrenciaSantander(ByVal strOcr As String) As String

        ' i is the zero-based offset of the current pair, and strOCrAux holds that pair exactly as
        ' read, before any trimming.
        Dim i As Integer, strOCrAux As String
        ' Collects the entries with ", " after each one. Starting from "" lets the check after the
        ' loop tell whether anything was added at all.
        Dim strOcorrenciaTotal As String = ""

        ' i is zero-based while Mid is one-based, hence the i + 1. The bound Len - 2 makes the
        ' last start the one with two characters left, so for a length of 10, i runs 0, 2, 4, 6, 8
        ' (five codes). With an odd length such as 5, the final single character is never read.
        For i = 0 To Len(strOcr) - 2 Step 2
            ' Near the end of the string Mid cannot return fewer than two characters here, because
            ' the loop bound already stops one pair short of any leftover single character.
            strOCrAux = Mid(strOcr, i + 1, 2)
            ' A pair of spaces, such as the padding at the end of a fixed-width field, ends the
            ' scan entirely, so any codes placed after a blank pair are ignored. The ", " left by
            ' the previous entry then becomes the trailing separator removed after the loop. A
            ' pair like "1 " is not blank and goes on to be looked up as "1".
            If Trim(strOCrAux) = "" Then
                Exit For
            ElseIf strOCrAux = "00" Or
                   strOCrAux = "03" Then

                ' "00" and "03" are handled in their own branch apart from the table below, but
                ' their output has the same "code - text" shape as every table entry. Each still
                ' gets the separator appended after this If block.
                If strOCrAux = "00" Then : strOcorrenciaTotal += "00 - Crédito ou Débito Efetivado"
                ElseIf strOCrAux = "03" Then : strOcorrenciaTotal += "03 - Débito Autorizado pela Agência - Efetuado"
                End If

            Else
                ' Matching uses the trimmed pair, so a pair such as " A" is compared as "A",
                ' matches no case and falls to Case Else. A code missing from this list never
                ' raises an error; it only produces the fallback text.
                Select Case Trim(strOCrAux)
                    Case "01" : strOcorrenciaTotal += "01 - Insuficiência de Fundos - Débito Não Efetuado"
                    Case "02" : strOcorrenciaTotal += "02 - Crédito ou Débito Cancelado pelo Pagador/Credor"
                    Case "AA" : strOcorrenciaTotal += "AA - Controle Inválido"
                    Case "AB" : strOcorrenciaTotal += "AB - Tipo de Operação Inválido"
                    Case "AC" : strOcorrenciaTotal += "AC - Tipo de Serviço Inválido"
                    Case "AD" : strOcorrenciaTotal += "AD - Forma de Lançamento Inválida"
                    Case "AE" : strOcorrenciaTotal += "AE - Tipo/Número de Inscrição Inválido (gerado na crítica ou para informar rejeição)"
                    Case "AF" : strOcorrenciaTotal += "AF - Código de Convênio Inválido"
                    Case "AG" : strOcorrenciaTotal += "AG - Agência/Conta Corrente/DV Inválido"
                    Case "AH" : strOcorrenciaTotal += "AH - Número Seqüencial do Registro no Lote Inválido"
                    Case "AI" : strOcorrenciaTotal += "AI - Código de Segmento de Detalhe Inválido"
                    Case "AJ" : strOcorrenciaTotal += "AJ - Tipo de Movimento Inválido"
                    Case "AK" : strOcorrenciaTotal += "AK - Código da Câmara de Compensação do Banco do Favorecido/Depositário Inválido"
                    Case "AL" : strOcorrenciaTotal += "AL - Código do Banco do Favorecido ou Depositário Inválido"
                    Case "AM" : strOcorrenciaTotal += "AM - Agência Mantenedora da Conta Corrente do Favorecido Inválida"
                    Case "AN" : strOcorrenciaTotal += "AN - Conta Corrente/DV do Favorecido Inválido"
                    Case "AO" : strOcorrenciaTotal += "AO - Nome do Favorecido não Informado"
                    Case "AP" : strOcorrenciaTotal += "AP - Data Lançamento Inválida/Vencimento Inválido"
                    Case "AQ" : strOcorrenciaTotal += "AQ - Tipo/Quantidade da Moeda Inválido"
                    Case "AR" : strOcorrenciaTotal += "AR - Valor do Lançamento Inválido"
                    Case "AS" : strOcorrenciaTotal += "AS - Aviso ao Favorecido - Identificação Inválida"
                    Case "AT" : strOcorrenciaTotal += "AT - Tipo/Número de Inscrição do Favorecido/Contribuinte Inválido"
                    Case "AU" : strOcorrenciaTotal += "AU - Logradouro do Favorecido não Informado"
                    Case "AV" : strOcorrenciaTotal += "AV - Número do Local do Favorecido não Informado"
                    Case "AW" : strOcorrenciaTotal += "AW - Cidade do Favorecido não Informada"
                    Case "AX" : strOcorrenciaTotal += "AX - CEP/Complemento do Favorecido Inválido"
                    Case "AY" : strOcorrenciaTotal += "AY - Sigla do Estado do Favorecido Inválido"
                    Case "AZ" : strOcorrenciaTotal += "AZ - Código/Nome do Banco Depositário Inválido"
                    Case "BA" : strOcorrenciaTotal += "BA - Código/Nome da Agência Depositário não Informado"
                    Case "BB" : strOcorrenciaTotal += "BB - Número do Documento Inválido(Seu Número)"
                    Case "BC" : strOcorrenciaTotal += "BC - Nosso Número Invalido"
                    ' BD, BE and BF report a successful inclusion, change or deletion, yet they
                    ' sit in the same list as the rejections. The function only describes each
                    ' code and does not separate successes from failures.
                    Case "BD" : strOcorrenciaTotal += "BD - Inclusão Efetuada com Sucesso"
                    Case "BE" : strOcorrenciaTotal += "BE - Alteração Efetuada com Sucesso"
                    Case "BF" : strOcorrenciaTotal += "BF - Exclusão Efetuada com Sucesso"
                    Case "BG" : strOcorrenciaTotal += "BG - Agência/Conta Impedida Legalmente"
                    ' Codes with a digit in the second position (B1 to B8, Z0 to Z9, C1 to C7) are
                    ' interleaved with the letter codes. Select Case takes the first matching
                    ' case, but no code is listed twice, so the order of the cases does not change
                    ' any result.
                    Case "B1" : strOcorrenciaTotal += "B1 - Bloqueado Pendente de Autorização"
                    Case "B3" : strOcorrenciaTotal += "B3 - Bloqueado pelo cliente"
                    Case "B4" : strOcorrenciaTotal += "B4 - Bloqueado pela captura de titulo da cobrança"
                    Case "B8" : strOcorrenciaTotal += "B8 - Bloqueado pela Validação de Tributos"
                    Case "CA" : strOcorrenciaTotal += "CA - Código de barras - Código do Banco Inválido"
                    Case "CB" : strOcorrenciaTotal += "CB - Código de barras - Código da Moeda Inválido"
                    Case "CC" : strOcorrenciaTotal += "CC - Código de barras - Dígito Verificador Geral Inválido"
                    Case "CD" : strOcorrenciaTotal += "CD - Código de barras - Valor do Título Inválido"
                    Case "CE" : strOcorrenciaTotal += "CE - Código de barras - Campo Livre Inválido"
                    Case "CF" : strOcorrenciaTotal += "CF - Valor do Documento/Principal/menor que o minimo Inválido"
                    Case "CH" : strOcorrenciaTotal += "CH - Valor do Desconto Inválido"
                    Case "CI" : strOcorrenciaTotal += "CI - Valor de Mora Inválido"
                    Case "CJ" : strOcorrenciaTotal += "CJ - Valor da Multa Inválido"
                    Case "CK" : strOcorrenciaTotal += "CK - Valor do IR Inválido"
                    Case "CL" : strOcorrenciaTotal += "CL - Valor do ISS Inválido"
                    Case "CM" : strOcorrenciaTotal += "CM - Valor do IOF Inválido"
                    Case "CN" : strOcorrenciaTotal += "CN - Valor de Outras Deduções Inválido"
                    Case "CO" : strOcorrenciaTotal += "CO - Valor de Outros Acréscimos Inválido"
                    Case "HA" : strOcorrenciaTotal += "HA - Lote Não Aceito"
                    Case "HB" : strOcorrenciaTotal += "HB - Inscrição da Empresa Inválida para o Contrato"
                    Case "HC" : strOcorrenciaTotal += "HC - Convênio com a Empresa Inexistente/Inválido para o Contrato"
                    Case "HD" : strOcorrenciaTotal += "HD - Agência/Conta Corrente da Empresa Inexistente/Inválida para o Contrato"
                    Case "HE" : strOcorrenciaTotal += "HE - Tipo de Serviço Inválido para o Contrato"
                    Case "HF" : strOcorrenciaTotal += "HF - Conta Corrente da Empresa com Saldo Insuficiente"
                    Case "HG" : strOcorrenciaTotal += "HG - Lote de Serviço fora de Seqüência"
                    Case "HH" : strOcorrenciaTotal += "HH - Lote de Serviço Inválido"
                    Case "HI" : strOcorrenciaTotal += "HI - Arquivo não aceito"
                    Case "HJ" : strOcorrenciaTotal += "HJ - Tipo de Registro Inválido"
                    Case "HL" : strOcorrenciaTotal += "HL - Versão de Layout Inválida"
                    Case "HU" : strOcorrenciaTotal += "HU - Hora de Envio Inválida"
                    Case "IJ" : strOcorrenciaTotal += "IJ - Competência ou Período de Referencia ou Numero da Parcela invalido"
                    Case "IM" : strOcorrenciaTotal += "IM - Município Invalido"
                    Case "IN" : strOcorrenciaTotal += "IN - Numero Declaração Invalido"
                    Case "IO" : strOcorrenciaTotal += "IO - Numero Etiqueta invalido"
                    Case "IP" : strOcorrenciaTotal += "IP - Numero Notificação invalido"
                    Case "IQ" : strOcorrenciaTotal += "IQ - Inscrição Estadual invalida"
                    Case "IR" : strOcorrenciaTotal += "IR - Divida Ativa Invalida"
                    Case "IS" : strOcorrenciaTotal += "IS - Valor Honorários ou Outros Acréscimos invalido"
                    Case "IT" : strOcorrenciaTotal += "IT - Período Apuração invalido"
                    Case "IU" : strOcorrenciaTotal += "IU - Valor ou Percentual da Receita invalido"
                    Case "IV" : strOcorrenciaTotal += "IV - Numero Referencia invalido"
                    Case "TA" : strOcorrenciaTotal += "TA - Lote não Aceito - Totais do Lote com Diferença"
                    Case "XB" : strOcorrenciaTotal += "XB - Número de Inscrição do Contribuinte Inválido"
                    Case "XC" : strOcorrenciaTotal += "XC - Código do Pagamento ou Competência ou Número de Inscrição Inválido"
                    Case "XF" : strOcorrenciaTotal += "XF - Código do Pagamento ou Competência não Numérico ou igual á zeros"
                    Case "YA" : strOcorrenciaTotal += "YA - Título não Encontrado"
                    Case "YB" : strOcorrenciaTotal += "YB - Identificação Registro Opcional Inválido"
                    Case "YC" : strOcorrenciaTotal += "YC - Código Padrão Inválido"
                    Case "YD" : strOcorrenciaTotal += "YD - Código de Ocorrência Inválido"
                    Case "YE" : strOcorrenciaTotal += "YE - Complemento de Ocorrência Inválido"
                    Case "YF" : strOcorrenciaTotal += "YF - Alegação já Informada"
                    Case "ZA" : strOcorrenciaTotal += "ZA - Transferencia Devolvida"
                    Case "ZB" : strOcorrenciaTotal += "ZB - Transferencia mesma titularidade não permitida"
                    Case "ZC" : strOcorrenciaTotal += "ZC - Código pagamento Tributo inválido"
                    Case "ZD" : strOcorrenciaTotal += "ZD - Competência Inválida"
                    Case "ZE" : strOcorrenciaTotal += "ZE - Valor outras entidades inválido"
                    Case "ZF" : strOcorrenciaTotal += "ZF - Sistema Origem Inválido"
                    Case "ZG" : strOcorrenciaTotal += "ZG - Banco Destino não recebe DOC"
                    Case "ZH" : strOcorrenciaTotal += "ZH - Banco Destino inoperante para DOC"
                    Case "ZI" : strOcorrenciaTotal += "ZI - Código do Histórico de Credito Invalido"
                    Case "ZK" : strOcorrenciaTotal += "ZK - Autorização iniciada no Internet Banking"
                    Case "Z0" : strOcorrenciaTotal += "Z0 - Conta com bloqueio"
                    Case "Z1" : strOcorrenciaTotal += "Z1 - Conta fechada. É necessário ativar a conta"
                    Case "Z2" : strOcorrenciaTotal += "Z2 - Conta com movimento controlado"
                    Case "Z3" : strOcorrenciaTotal += "Z3 - Conta cancelada"
                    Case "Z4" : strOcorrenciaTotal += "Z4 - Registro inconsistente (Título)"
                    Case "Z5" : strOcorrenciaTotal += "Z5 - Apresentação indevida (Título)"
                    Case "Z6" : strOcorrenciaTotal += "Z6 - Dados do destinatário inválidos"
                    Case "Z7" : strOcorrenciaTotal += "Z7 - Agência ou conta destinatária do crédito inválida"
                    Case "Z8" : strOcorrenciaTotal += "Z8 - Divergência na titularidade"
                    Case "Z9" : strOcorrenciaTotal += "Z9 - Conta destinatária do crédito encerrada"
                    ' Only the COMPROR codes listed here are known. A neighbouring code such as
                    ' C5, or B2 in the blocking group, is not in the table and yields "C5 -
                    ' OCORRÊNCIA NÃO ENCONTRADA".
                    Case "C1" : strOcorrenciaTotal += "C1 - COMPROR – Devolvido por outros bancos"
                    Case "C2" : strOcorrenciaTotal += "C2 - COMPROR – Recusado"
                    Case "C3" : strOcorrenciaTotal += "C3 - COMPROR – Rejeitado por sistema"
                    Case "C4" : strOcorrenciaTotal += "C4 - COMPROR – Rejeitado por horário"
                    Case "C6" : strOcorrenciaTotal += "C6 - COMPROR – Aprovado"
                    Case "C7" : strOcorrenciaTotal += "C7 - COMPROR – Compromisso Inválido"
                    ' The fallback keeps the unknown code visible instead of dropping it, so "Q9"
                    ' becomes "Q9 - OCORRÊNCIA NÃO ENCONTRADA". The Trim here matches the one in
                    ' the Select, so a pair like "1 " is reported as "1".
                    Case Else : strOcorrenciaTotal += Trim(strOCrAux) & " - OCORRÊNCIA NÃO ENCONTRADA"
                End Select
            End If
            ' The separator is added after every entry, including the last. The line after the
            ' loop strips the final two characters and is guarded by the length check, because Mid
            ' with a negative length raises an error when nothing was collected, for example when
            ' the first pair is blank. Example: a single entry "YA - Título não Encontrado, "
            ' becomes "YA - Título não Encontrado".
            strOcorrenciaTotal += ", "
        Next

        'Retirar a vírgula final
        If Len(strOcorrenciaTotal) > 0 Then strOcorrenciaTotal = Mid(strOcorrenciaTotal, 1, Len(strOcorrenciaTotal) - 2)

        'Devolve uma string com a descrição das Ocorrências 
        Return strOcorrenciaTotal

    End Function

#End Region

End Class
