' Turns Itau two-digit return occurrence codes into labelled descriptions, and loads person bank
' records (PesBanco) filtered by person plus optional narrowing fields. Each query method creates
' a fresh PesBanco, sets equality values on its Where members, calls Query.Load with "AND" as the
' conjunction for those filters, and hands the loaded object back to the caller. The methods keep
' no state between calls and do not depend on each other, so they can be called in any order.
' Failures from the data layer are rethrown unchanged rather than handled here.
Option Strict Off
Option Explicit On
Imports UAU.ConfigInadimplencia.Repositorio
Imports UAU.Cobranca.Arquivo
Imports UAU.Cobranca.Arquivo.CNAB240.Itau
Imports UAU.DocumentosDigitais.Repositorio
Imports Talledex.UAU.Comp.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAU.Pessoas.Services
Imports UAU.Pessoas.Repositorio
Imports UAU.Seguranca.Repositorio
Imports System.Data.SqlClient
Imports Talledex.UAU.Dal.Contracts.Common
Imports Talledex.UAU.Dal.Infra
Imports Talledex.UAU.Interfaces.Infra.Exceptions
Imports UAU.Cobranca.Services
Imports UAU.Cobranca.Services.DTO
Imports UAU.Cobranca.Services.Enums
Imports Talledex.UAU.Infra.DAL
Imports Talledex.UAU.Dal.Contracts.Interfaces
Imports UAU.Cadastros.Repositorio
Imports Talledex.UAU.Infra.WCF.Messaging.Events

Partial Public Class GerBanco


#Region "Methods"
#Region "Público"
    ''' <summary>
    ''' Maps the code to "code - description" by rewriting the ByRef argument, so the caller's
    ''' variable is overwritten as well as returned. Example: "06" becomes "06 - Liquidação normal"
    ''' in both places. There is no Case Else, so any code not listed (such as "01", "22" or "31")
    ''' comes back unchanged. Calling it again on an already translated value also leaves it as is,
    ''' because the longer text matches no case.
    ''' </summary>
    Public Function BuscaDescriOcorrenciaItau(ByRef strOcorrencia As String) As String

        ' Matching is on the exact string, so the code must be two characters with its leading
        ' zero and no padding; "6" or " 06" matches nothing and is returned untouched.
        Select Case strOcorrencia
            Case "02" : strOcorrencia = "02 - Entrada confirmada"
            Case "03" : strOcorrencia = "03 - Entrada rejeitada"
            Case "04" : strOcorrencia = "04 - Alteração de dados - Nova entrada"
            Case "05" : strOcorrencia = "05 - Alteração de dados - Baixa"
            Case "06" : strOcorrencia = "06 - Liquidação normal"
            Case "07" : strOcorrencia = "07 - Liquidação parcial - Cobrança inteligente"
            Case "08" : strOcorrencia = "08 - Liquidação em cartório"
            Case "09" : strOcorrencia = "09 - Baixa simples"
            Case "10" : strOcorrencia = "10 - Baixa por ter sido liquidado"
            Case "11" : strOcorrencia = "11 - Em ser - Arquivo de títulos pendentes (sem motivo)"
            Case "12" : strOcorrencia = "12 - Abatimento concedido(sem motivo)"
            Case "13" : strOcorrencia = "13 - Abatimento cancelado(sem motivo)"
            Case "14" : strOcorrencia = "14 - Vencimento alterado(sem motivo)"
            Case "15" : strOcorrencia = "15 - Baixa(s) rejeitada(s)"
            Case "16" : strOcorrencia = "16 - Instruções rejeitadas"
            Case "17" : strOcorrencia = "17 - Alteração de dados rejeitados"
            Case "18" : strOcorrencia = "18 - Cobrança contratual - Intruções/alterações rejeitadas/pendentes"
            Case "19" : strOcorrencia = "19 - Confirmação recebimento de instrução de Protesto"
            Case "20" : strOcorrencia = "20 - Confirmação receb.  Instr.  Sustação de protesto (sem motivo)"
            Case "21" : strOcorrencia = "21 - Confirmação recebimento de instrução de não protestar"
            Case "23" : strOcorrencia = "23 - Entrada do Título em Cartório (sem motivo)"
            Case "24" : strOcorrencia = "24 - Instrução de protesto rejeitada/sustada/pendente"
            Case "25" : strOcorrencia = "25 - Alegações do pagador"
            Case "26" : strOcorrencia = "26 - Tarifa de aviso de cobrança"
            Case "27" : strOcorrencia = "27 - Tarifa de extrato posição"
            Case "28" : strOcorrencia = "28 - Tarifa de relação das liquidações"
            Case "29" : strOcorrencia = "29 - Tarifa de manutenção de títulos vencidos"
            Case "30" : strOcorrencia = "30 - Débito mensal de tarifas (baixa/entrada)"
            Case "32" : strOcorrencia = "32 - Baixa por ter sido protestado"
            Case "33" : strOcorrencia = "33 - Custas de protesto"
            Case "34" : strOcorrencia = "34 - Custas de sustação"
            Case "35" : strOcorrencia = "35 - Custas de cartório distribuidor"
            Case "36" : strOcorrencia = "36 - Custas de edital"
            Case "37" : strOcorrencia = "37 - Tarifa de emissão de boleto/tarifa de envio de duplicata"
            Case "38" : strOcorrencia = "38 - Tarifa de instrução"
            Case "39" : strOcorrencia = "39 - Tarifa de ocorrências"
            Case "40" : strOcorrencia = "40 - Tarifa mensal de emissão de boleto/tarifa mensal de envio de duplicata"
            Case "41" : strOcorrencia = "41 - Débito mensal de tarifas - Extrato de posição"
            Case "42" : strOcorrencia = "42 - Débito mensal de tarifas - Outras instruções"
            Case "43" : strOcorrencia = "43 - Débito mensal de tarifas - Manutenção de títulos vencidos"
            Case "44" : strOcorrencia = "44 - Débito mensal de tarifas - Outras ocorrências"
            Case "45" : strOcorrencia = "45 - Débito mensal de tarifas - Protesto"
            Case "46" : strOcorrencia = "46 - Débito mensal de tarifas - Sustação de protesto"
            Case "47" : strOcorrencia = "47 - Baixa com transferência para desconto"
            Case "48" : strOcorrencia = "48 - Custas de sustação judicial"
            Case "51" : strOcorrencia = "51 - Tarifa mensal ref a entradas bancos correspondentes na carteira"
            Case "52" : strOcorrencia = "52 - Tarifa mensal baixas na carteira"
            Case "53" : strOcorrencia = "53 - Tarifa mensal baixas em bancos correspondentes na carteira"
            Case "54" : strOcorrencia = "54 - Tarifa mensal de liquidações na carteira"
            Case "55" : strOcorrencia = "55 - Tarifa mensal de liquidações em bancos correspondentes na carteira"
            Case "56" : strOcorrencia = "56 - Custas de irregularidade"
            Case "57" : strOcorrencia = "57 - Instrução cancelada"
            Case "59" : strOcorrencia = "59 - Baixa por crédito em C/C"
            Case "60" : strOcorrencia = "60 - Entrada rejeitada carnê"
            Case "61" : strOcorrencia = "61 - Tarifa emissão aviso de movimentação de títulos"
            Case "62" : strOcorrencia = "62 - Débito mensal de tarifa - Aviso de movimentação de títulos"
            Case "63" : strOcorrencia = "63 - Título sustado judicialmente"
            Case "64" : strOcorrencia = "64 - Entrada confirmada com rateio de crédito"
            Case "65" : strOcorrencia = "65 - Pagamento com cheque - Aguardando compensação"
            Case "69" : strOcorrencia = "69 - Cheque devolvido"
            Case "72" : strOcorrencia = "72 - Baixa por crédito em C/C sem título correspondente"
            Case "73" : strOcorrencia = "73 - Confirmação de entrada na cobrança simples - Entrada não aceita na cobrança contratual"
            Case "74" : strOcorrencia = "74 - Instrução de negativação expressa rejeitada"
            Case "75" : strOcorrencia = "75 - Confirma o recebimento de instrução de entrada em negativação expressa"
            Case "77" : strOcorrencia = "77 - Confirma o recebimento de instrução de exclusão de entrada em negativação"
            Case "78" : strOcorrencia = "78 - Confirma o recebimento de instrução de cancelamento de negativação expressa"
            Case "79" : strOcorrencia = "79 - Negativação expressa informacional"
            Case "80" : strOcorrencia = "80 - Confirma de entrada em negativação expressa/tarifa"
            Case "82" : strOcorrencia = "82 - Confirma o cancelamento em negativação expressa/tarifa"
            Case "83" : strOcorrencia = "83 - Confirma exclusão de entrada em negativação expressa por liquidação/tarifa"
            Case "85" : strOcorrencia = "85 - Tarifa pacote cobrança ativa eletrônica"
            Case "86" : strOcorrencia = "86 - Tarifa e-mail cobrança ativa eletrônica"
            Case "87" : strOcorrencia = "87 - Tarifa SMS cobrança ativa eletrônica"
            Case "88" : strOcorrencia = "88 - Tarifa mensal pacote cobrança ativa eletrônica"
            Case "89" : strOcorrencia = "89 - Tarifa mensal e-mail cobrança ativa eletrônica"
            Case "90" : strOcorrencia = "90 - Tarifa mensal SMS cobrança ativa eletrônica"
            Case "91" : strOcorrencia = "91 - Tarifa mensal de exclusão de entrada em negativação expressa"
            Case "92" : strOcorrencia = "92 - Tarifa mensal de cancelamento de negativação expressa"
            Case "93" : strOcorrencia = "93 - Tarifa mensal de exclusão de negativação expressa por liquidação"
            Case "94" : strOcorrencia = "94 - Confirma recebimento de instrução de não negativar"
        End Select

        ' This is the same value now held by the caller's ByRef variable, either the translated
        ' text or the original input when no case matched.
        Return strOcorrencia

    End Function

    ''' <summary>
    ''' Loads the person's PesBanco rows that also match the given Padrao_pcb value. Although
    ''' Padrao_pcb is passed ByRef, this method only reads it and never assigns it.
    ''' </summary>
    Public Function ConsultarPadraoPorPessoa(ByVal pes_pcb As Integer, ByRef Padrao_pcb As Byte) As Global.Talledex.UAU.Repositorio.PesBanco

        Try
            '====================================================================================
            'VARIÁVEL QUE RECEBE AS PROPRIEDADES DA REPOSITORIO COM AS INFORMAÇÕES DO REPOSITORIO
            '====================================================================================
            Dim myRepositPesBanco As New Global.Talledex.UAU.Repositorio.PesBanco

            '=========================================================
            'PASSAR OS PARÂMETROS COM BASE NO NOME DA TABELA DO BANCO  
            'INFORMAR A CHAVE PRIMÁRIA DA TABELA                     
            '=========================================================

            '========================================
            'INFORMAR A CHAVE PRIMÁRIA DA TABELA
            '========================================
            '----------------------
            'CHAVE pes_pcb
            '----------------------
            myRepositPesBanco.Where.Pes_pcb.Value = pes_pcb
            ' The second filter narrows the person's rows to those whose Padrao_pcb equals the
            ' value passed. For example, pes_pcb 10 with Padrao_pcb 1 keeps only rows of person 10
            ' marked with 1. Both conditions must hold because of the "AND" passed to Load.
            myRepositPesBanco.Where.Padrao_pcb.Value = Padrao_pcb
            '=========================================================
            'CONSULTA QUE VAI RETORNAR DADOS DO RESPOSITORIO           
            '=========================================================
            myRepositPesBanco.Query.Load("AND")

            ' The method does not inspect the loaded rows; the caller reads them from the returned
            ' object.
            Return myRepositPesBanco

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, so this
            ' Try adds no handling of its own.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters on the person alone, so it loads every PesBanco row for that person, unlike the
    ''' other two queries, which narrow the result further.
    ''' </summary>
    Public Function ConsultaBancoContaPorPessoa(ByVal pes_pcb As Integer) As Global.Talledex.UAU.Repositorio.PesBanco
        Try
            Dim pesBanco As New Global.Talledex.UAU.Repositorio.PesBanco

            ' This is the only filter set, so the "AND" passed to Load has a single condition to
            ' apply.
            pesBanco.Where.Pes_pcb.Value = pes_pcb

            pesBanco.Query.Load("AND")

            ' The result may hold several accounts for the person; picking one is left to the
            ' caller.
            Return pesBanco

        Catch ex As Exception
            ' Rethrown without wrapping, so callers see the data layer's own exception.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up one specific account of a person by matching person, account, agency and bank code
    ''' together. All four values are set as equality filters, so a row is loaded only when every
    ''' one of them matches.
    ''' </summary>
    Public Function ConsultarAgenciaContaPorPessoa(ByVal pes_pcb As Integer, ByVal Conta_pcb As String, ByVal Agencia_pcb As String, ByVal Banco_pcb As Short) As Global.Talledex.UAU.Repositorio.PesBanco

        Try
            '====================================================================================
            'VARIÁVEL QUE RECEBE AS PROPRIEDADES DA REPOSITORIO COM AS INFORMAÇÕES DO REPOSITORIO
            '====================================================================================
            Dim myRepositPesBanco As New Global.Talledex.UAU.Repositorio.PesBanco

            '=========================================================
            'PASSAR OS PARÂMETROS COM BASE NO NOME DA TABELA DO BANCO  
            'INFORMAR A CHAVE PRIMÁRIA DA TABELA                     
            '=========================================================

            '========================================
            'INFORMAR A CHAVE PRIMÁRIA DA TABELA
            '========================================
            '----------------------
            'CHAVE pes_pcb
            '----------------------
            myRepositPesBanco.Where.Pes_pcb.Value = pes_pcb
            ' Account and agency are set exactly as the strings received, with no trimming or
            ' padding here, so the caller's formatting is what gets matched against the stored
            ' values.
            myRepositPesBanco.Where.Conta_pcb.Value = Conta_pcb
            myRepositPesBanco.Where.Agencia_pcb.Value = Agencia_pcb
            ' The bank code is a Short, and it is added as the fourth condition joined with the
            ' others by "AND".
            myRepositPesBanco.Where.Banco_pcb.Value = Banco_pcb
            '=========================================================
            'CONSULTA QUE VAI RETORNAR DADOS DO RESPOSITORIO           
            '=========================================================
            myRepositPesBanco.Query.Load("AND")

            ' The object is returned after Load whatever it found, so the caller must check
            ' whether any row matched.
            Return myRepositPesBanco

        Catch ex As Exception
            ' Same rethrow pattern as the other queries; the original stack trace is preserved.
            Throw
        End Try

    End Function

#End Region

#End Region

End Class
