' Works out how many approvals a payment process needs, checks that an attached invoice has been
' checked off, lists a supplier's confirmed installments, and moves an installment's due date to
' an invoice date. The approval count is found in steps:
' ConsultarNumeroAprovacaoProcessoEmpresaComEstruturaDeAprovacao asks
' RetornaNumeroEstruturaEmpresa for a structure number. That method scans the type 9 rows from
' ConsultarEmpresaAprovacaoComEstrutura, and RetornaQuantidadeAprovacoesDaFaixa then looks up the
' value band of that structure. Each query is built as SQL text and run through a repository's
' loadDefaultView or ExecuteSql. A zero from the approval chain means that no structure or no band
' matched.
Option Strict Off
Option Explicit On

#Region "Imports"

Imports System.Data.SqlClient
Imports System.Text
Imports System.Linq
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Comp.Comunicacao
Imports Talledex.UAU.Comp.ProcessoPagamento.Constantes
Imports Talledex.UAU.Comp.Financeiro
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Financeiro.Enumeradores.Title
Imports Talledex.UAU.Comp.EmprestimoFolha
Imports Talledex.UAU.Comp.DocumentosDigitais
Imports Talledex.UAU.Comp.Pagamentos
Imports Talledex.UAU.Comp.Recebimentos
Imports Talledex.UAU.Repositorio.Shell.Enumeradores
Imports Talledex.UAU.Comp.TeldeLin
Imports Talledex.UAU.Comp.Pessoas.Contracts.Documents
Imports Talledex.UAU.Repositorio.Seguranca.Enumeradores
Imports Talledex.UAU.Comp.Pessoas.Contracts.ProcessoPagamento.Request
Imports Talledex.UAU.Comp.Pessoas.Contracts
Imports Talledex.UAU.Comp.ContratosVendas
Imports Talledex.UAU.Comp.GestaoArmazenamentos
Imports Talledex.UAU.Comp.Rateios
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio.Imoveis
Imports Talledex.UAU.Comp.OrcamentoCenarioCusto
Imports Talledex.UAU.Comp.Contratos
Imports Talledex.UAU.Repositorio.Financeiro

#End Region

Partial Public Class GerProcessoPagamento

#Region "Métodos"

    ''' <summary>
    ''' Retorna o registro da empresa que possui o tipo igual a 9 (processos de pagamentos)
    ''' </summary>
    ''' <param name="codigoEmpresa"></param>
    ''' <returns></returns>
    Public Function ConsultarEmpresaAprovacaoComEstrutura(codigoEmpresa As Integer) As AprovEmpresa
        Try
            Dim aprovEmpresaRep As New AprovEmpresa()
            Dim strSql As New System.Text.StringBuilder

            ' A company can have several type 9 rows, one per Obra_ApEmp, which may be blank. Rows
            ' with a null structure number are filtered out here, so callers can parse
            ' NumEstruturaAprovacao_ApEmp without checking for null.
            strSql.Append(" 
                    SELECT Empresa_ApEmp, Tipo_ApEmp, ControlarSeq_ApEmp, UsrAlt_ApEmp, DataAlt_ApEmp, Anexos_ApEmp, NumEstruturaAprovacao_ApEmp, Num_ApEmp, Obra_ApEmp, GerarProcUltAprovacao_ApEmp
                    FROM AprovEmpresa 
                    WHERE Empresa_ApEmp = " & codigoEmpresa & " 
                    AND Tipo_ApEmp = 9
                    AND NumEstruturaAprovacao_ApEmp IS NOT NULL")

            ' loadDefaultView runs the query and fills DefaultView, which callers read as an ADO
            ' recordset.
            aprovEmpresaRep.loadDefaultView(strSql.ToString())

            Return aprovEmpresaRep

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna o número da estrutura de aprovação do processo, buscando pela obra do processo,
    ''' se não encontrar, busca pela obra "em branco" (empresa sem obra)
    ''' </summary>
    ''' <param name="codigoEmpresa"></param>
    ''' <param name="codigoObra"></param>
    ''' <returns></returns>
    Public Function RetornaNumeroEstruturaEmpresa(codigoEmpresa As Integer, codigoObra As String) As Integer
        Try
            Dim aprovEmpresaRep As New AprovEmpresa()
            Dim numeroEstrutura As Integer = 0

            aprovEmpresaRep = ConsultarEmpresaAprovacaoComEstrutura(codigoEmpresa)

            ' Every row is scanned. An exact work match returns at once, and a blank-work row is
            ' kept as the fallback. Example: rows (blank, 3) and ("OB01", 7) with codigoObra
            ' "ob01" return 7, because the comparison ignores case; with "OB02" they return 3.
            While CType(aprovEmpresaRep.DefaultView, UAUADODB.RecordsetClass).EOF = False

                ' Concatenating "" lets a null Obra_ApEmp be treated the same as an empty one, so
                ' both count as the company-wide row.
                If String.IsNullOrEmpty(CType(aprovEmpresaRep.DefaultView, UAUADODB.RecordsetClass).Fields("Obra_ApEmp").Value + "") Then
                    ' If several blank-work rows exist, the last one read is the one kept.
                    numeroEstrutura = Integer.Parse(CStr(CType(aprovEmpresaRep.DefaultView, UAUADODB.RecordsetClass).Fields("NumEstruturaAprovacao_ApEmp").Value))
                ElseIf String.Equals(CType(aprovEmpresaRep.DefaultView, UAUADODB.RecordsetClass).Fields("Obra_ApEmp").Value + "", codigoObra, StringComparison.OrdinalIgnoreCase) Then
                    Return Integer.Parse(CStr(CType(aprovEmpresaRep.DefaultView, UAUADODB.RecordsetClass).Fields("NumEstruturaAprovacao_ApEmp").Value))
                End If

                CType(aprovEmpresaRep.DefaultView, UAUADODB.RecordsetClass).MoveNext()
            End While

            ' Stays 0 when there are no rows or when neither an exact match nor a blank-work row
            ' was found.
            Return numeroEstrutura

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna a quantidade de aprovações que o sistema deve trazer para o usuário caso os processos se enquadre em uma determinada faixa estabelecida na
    ''' estrutura de aprovação em configurações/administração
    ''' </summary>
    ''' <param name="codigoEmpresa"></param>
    ''' <param name="codigoObra"></param>
    ''' <param name="valorProcesso"></param>
    ''' <returns></returns>
    Public Function ConsultarNumeroAprovacaoProcessoEmpresaComEstruturaDeAprovacao(codigoEmpresa As Integer, codigoObra As String, valorProcesso As Double) As Integer
        Try
            Dim faixaAprovacaoRep As New List(Of FaixaAprovacao)
            Dim estrutura As Integer = RetornaNumeroEstruturaEmpresa(codigoEmpresa, codigoObra)

            ' With no structure, the band query is skipped and 0 is passed on.
            If estrutura = 0 Then
                Return 0
            End If

            Return RetornaQuantidadeAprovacoesDaFaixa(estrutura, valorProcesso)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a quantidade de aprovações caso o processo a ser aprovado pertença a uma determinada faixa.
    ''' </summary>
    ''' <param name="numeroEstrutura"></param>
    ''' <param name="valorProcesso"></param>
    ''' <returns></returns>
    Public Function RetornaQuantidadeAprovacoesDaFaixa(numeroEstrutura As Integer, valorProcesso As Double) As Integer
        Try
            Dim faixaAprovacaoRep As New FaixaAprovacao()
            Dim strSql As New StringBuilder

            ' Double.ToString uses the current culture and no digit grouping, so replacing the
            ' comma gives a dot-decimal SQL literal; for example "1500,75" becomes "1500.75".
            Dim valorProcessoSQL = valorProcesso.ToString()
            valorProcessoSQL = valorProcessoSQL.Replace(",", ".")

            ' BETWEEN includes both ends, so a value equal to ValorInicial_faixaAp or
            ' ValorFinal_faixaAp falls inside that band. If bands overlap, more than one row can
            ' come back.
            strSql.Append(" 
                        SELECT Num_FaixaAp, NumEstAp_faixaAp, ValorInicial_faixaAp, ValorFinal_faixaAp, QtdeAprovacao_faixaAp
                        FROM FaixaAprovacao 
                        WHERE NumEstAp_faixaAp = " & numeroEstrutura & " 
                        AND " & valorProcessoSQL & " BETWEEN ValorInicial_faixaAp AND ValorFinal_faixaAp;")

            faixaAprovacaoRep.loadDefaultView(strSql.ToString())

            ' A value outside every band of the structure gives 0, the same as having no
            ' structure.
            If faixaAprovacaoRep.RowCount = 0 Then
                Return 0
            End If

            ' Reads the quantity from the row the repository currently exposes after loading.
            Return faixaAprovacaoRep.QtdeAprovacao_faixaAp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tarefa 176066 - Sobrepor validação/retorno do método.
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <param name="parcela"></param>
    ''' <returns></returns>
    Public Function ValidarNotaFiscalConferida(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim notaFiscalRepositorio As New NotasFiscaisEnt
            ' Success starts true. Only an invoice that is found and whose Status_nfe is not 1
            ' turns it false, so a process with no invoice passes.
            resultado.Sucesso = True

            notaFiscalRepositorio = ConsultarNotaFiscal(empresa, obra, processo, parcela)

            ' RowCount is checked first, so Status_nfe is only read when an invoice row exists.
            If notaFiscalRepositorio.RowCount > 0 AndAlso notaFiscalRepositorio.Status_nfe <> 1 Then
                resultado.AddMensagem("A nota fiscal anexa ao processo de pagamento não está conferida. Não será possível enviar o processo para emissão." & vbNewLine &
                                      "É necessário que ela esteja marcada como conferida para prosseguir. Verifique a nota fiscal para conferência antes de prosseguir." & vbNewLine &
                                      "Configuração do sistema - Visão Financeiro - Obrigar NF Conferida para enviar processo de pagamento para emissão.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the installments whose process supplier (CodForn_Proc) is codigoPessoa, whose
    ''' StatusParc_proc is not 2 and whose Conf_Proc is 'DVQ'. The join matches processes on
    ''' company, work and process number.
    ''' </summary>
    Public Function ConsultarParcelasConfirmadasPorPessoa(codigoPessoa As Integer) As Parc_Proc
        Try
            Dim Parc_ProcRepositorio As New Parc_Proc()
            Dim strSql As New StringBuilder()

            strSql.Append($" SELECT Par.Empresa_proc, Par.Obra_Proc, Par.Num_Proc, Par.NumParc_Proc FROM Parc_Proc AS Par
	                                 INNER JOIN Dados_Proc AS Pro 
		                                 ON pro.Empresa_proc = par.Empresa_proc AND pro.Obra_Proc = par.Obra_Proc AND pro.Num_Proc = par.Num_Proc
                                  WHERE Par.StatusParc_proc <> 2 AND pro.CodForn_Proc = {codigoPessoa} AND par.Conf_Proc = 'DVQ' ")

            Parc_ProcRepositorio.loadDefaultView(strSql.ToString())

            Return Parc_ProcRepositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when the update and comment are done. Otherwise it returns the
    ''' message of the first permission check that failed, and nothing is changed.
    ''' </summary>
    Public Function AtualizarVencimentoProcessoPagamentoNF(usuario As String, empresa As Integer, obra As String, processo As Integer, parcela As Integer, dataNF As DateTime) As String
        Try
            Dim resultado As String = String.Empty
            Dim notaFiscalRepositorio As New NotasFiscaisEnt
            Dim validadePermissao As New ValidadePermissao()
            Dim permissao = New GerPermissoes()
            Dim strSql As String
            Dim ParcelaRep As New Parc_Proc
            Dim anexo As New GerAnexo

            'Já valida as permissões aqui e retorna a mensagem caso o usuário não tenha
            validadePermissao = permissao.UsuarioPossuiPermissao(usuario, empresa, obra, "FICHEQUE", EnumPermissaoUAU.Alteracao)

            If validadePermissao.TemPermissao = False Then
                resultado = validadePermissao.MensValidacao
                Return resultado
            End If

            ' Change rights on both FICHEQUE and FIANALISE are required, checked in that order,
            ' and both checks run before any write.
            validadePermissao = permissao.UsuarioPossuiPermissao(usuario, empresa, obra, "FIANALISE", EnumPermissaoUAU.Alteracao)

            If validadePermissao.TemPermissao = False Then
                resultado = validadePermissao.MensValidacao
                Return resultado
            End If

            'atualiza o vencimento da parcela de pagamento quando o usuário tem permissão para alterar o processo/parcela
            strSql = $"UPDATE Parc_Proc SET DtVencParc_Proc = '{dataNF.ToString("yyyy-MM-dd")}' WHERE Empresa_proc = {empresa} AND Obra_Proc = '{Replace(obra, "'", "''")}' AND Num_Proc = {processo} AND NumParc_Proc = {parcela}"
            ParcelaRep.ExecuteSql(strSql)

            ' The comment shows dataNF in its default string form, which can include a time that
            ' the stored value does not have.
            Dim comentarioTextoAnexo = "A data de vencimento do processo foi alterada conforme a data de vencimento da nota fiscal!
Empresa: " & empresa & "
Obra: " & obra & "
Processo: " & processo & "
Parcela: " & parcela & "
Nova data de vencimento: " & dataNF

            ' The internal comment is filed under an upper-cased key; for example, process 45 with
            ' work "ob01" gives "PROCESSO 45-OB01". It is written after the update, so if
            ' InserirComentario throws, the new due date is already saved and the exception still
            ' reaches the caller.
            anexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROCESSO " & processo & "-" & obra), comentarioTextoAnexo, Now, usuario, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
