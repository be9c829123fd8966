' Wraps repository objects for item-request history and planning-approval records, and checks
' whether a planning-approval request may be generated. Each write method creates a fresh
' repository, runs one operation and returns a ResultadoExecucao whose Sucesso becomes True only
' after that call returns; exceptions are rethrown. Each query method returns the loaded
' repository itself. Validation splits the "empresa|obra" key and picks a check by origin.
' Quotations go to GerCotacao; consultation entries first look for a status-0 request for the same
' process and parcel, then ask GerVolta about the planning months.
Imports System.Text
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes
Imports Talledex.UAU.DAL.Metadata
Imports Talledex.UAU.Repositorio
<ComClass()>
Partial Public Class GerAprovacaoPlanejamento

    Dim listaOriginalCompPl As New List(Of PlanejamentoModelo)
    Dim listaAlteradaCompPl As New List(Of PlanejamentoModelo)
    Dim listaDiferencaCompPl As New List(Of PlanejamentoModelo)

    Const Controlado As Byte = 1
    Const NaoControlado As Byte = 0

    Private _listaAlterarPlanejamento() As PlanejamentoModelo
    ''' <summary>
    ''' Returns the backing array itself, not a copy, so callers share and can change its elements.
    ''' </summary>
    Public ReadOnly Property listaAlterarPlanejamento() As PlanejamentoModelo()
        Get
            Return _listaAlterarPlanejamento
        End Get
    End Property

    Private _listaAlterarPlanejamentoServicoAgrup() As PlanejamentoModelo
    Public ReadOnly Property listaAlterarPlanejamentoServicoAgrup() As PlanejamentoModelo()
        Get
            Return _listaAlterarPlanejamentoServicoAgrup
        End Get
    End Property

#Region "HistóricoItensSolicitacao"


    ''' <summary>
    ''' Sucesso is preset to False, but every failure leaves by rethrowing, so a returned result
    ''' from this method always has Sucesso True.
    ''' </summary>
    Public Function InserirHistoricoItensSolicitacao(ByVal Info As HistoricoItensSolicitacaoInfo) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao

        Dim Repositorio As New HistoricoItensSolicitacao()
        retorno.Sucesso = False
        Try
            Repositorio.Insert(Info)
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, leaving
            ' logging and messages to the caller.
            Throw

        End Try
    End Function

    Public Function AtualizarHistoricoItensSolicitacao(ByVal Info As HistoricoItensSolicitacaoInfo) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao

        Dim Repositorio As New HistoricoItensSolicitacao()
        retorno.Sucesso = False
        Try
            Repositorio.Alter(Info)
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Function ExcluirHistoricoItensSolicitacao(ByVal Info As HistoricoItensSolicitacaoInfo) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao

        Dim Repositorio As New HistoricoItensSolicitacao()
        retorno.Sucesso = False
        Try
            Repositorio.Delete(Info)
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Filters only on the item number before the query delete, so every history row for that item
    ''' is removed, not just one record. Failures propagate and nothing is returned.
    ''' </summary>
    Public Sub ExcluirHistoricoItensSolicitacaoPorItem(ByVal numItemSolicitacao As Integer)
        Dim Repositorio As New HistoricoItensSolicitacao()
        Try
            Repositorio.Where.NumIsap_his.Value = numItemSolicitacao
            Repositorio.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The returned repository holds whatever row matched the key. The caller must inspect it,
    ''' since a missing key is not turned into an error here.
    ''' </summary>
    Public Function ConsultarHistoricoItensSolicitacaoPorChave(ByVal Num_his As Integer) As HistoricoItensSolicitacao
        Dim Repositorio As New HistoricoItensSolicitacao()
        Try
            Repositorio.LoadByPrimaryKey(Num_his)
            Return Repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' No Where values are set on this new repository before the load, unlike the filtered lookups
    ''' further down.
    ''' </summary>
    Public Function ConsultarHistoricoItensSolicitacao() As HistoricoItensSolicitacao

        Dim Repositorio As New HistoricoItensSolicitacao()

        Try
            Repositorio.Query.Load("AND")
            Return Repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Builds the SQL text by formatting. Single quotes in obra are doubled so the value stays one
    ''' string literal, e.g. A'B becomes 'A''B'. The numeric arguments are inserted as they are.
    ''' Only rows with StatusAprovacao_sap 0 are returned, which the caller reports as pending.
    ''' </summary>
    Private Function ConsultarSolicAprovPlPendentePorParcelaProc(
        empresa As Short, obra As String, processo As Integer, parcela As Short) As SolicitacaoAprovacaoPlanejamento

        Dim strQuery As New StringBuilder
        Dim Repositorio As New SolicitacaoAprovacaoPlanejamento()
        Try
            strQuery.Append(String.Format("SELECT * 
                          FROM SolicitacaoAprovacaoPlanejamento 
                         WHERE Empresa_sap = {0}
						   AND Obra_sap = '{1}'
						   AND NumProc_sap = {2}
						   AND NumParc_sap = {3}
                           AND StatusAprovacao_sap = 0", empresa, Replace(obra, "'", "''"), processo, parcela))
            Repositorio.loadDefaultView(strQuery.ToString)
            Return Repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies two checks in order for consultation entries: an existing status-0 request for the
    ''' process and parcel, then the month-closing check for the planned months. The first failure
    ''' returns at once.
    ''' </summary>
    Private Function ValidarGeracaoSolicAprovPlanejamentoProcesso(empresa As Short, obra As String, processo As Integer, parcela As Short, listaAprovacaoPlanej As List(Of PlanejamentoModelo)) As ResultadoExecucao

        Dim solicAprovacao As New SolicitacaoAprovacaoPlanejamento()
        Dim retorno As New ResultadoExecucao

        Dim MesesVctosPlanej As String
        Dim Volta As New GerVolta
        Try

            ' RowCount is used as a Boolean, so any nonzero count blocks generation. The early
            ' return only adds a message and does not set Sucesso itself.
            If ConsultarSolicAprovPlPendentePorParcelaProc(empresa, obra, processo, parcela).RowCount Then
                retorno.AddMensagem($"Existe solicitação de aprovação de planejamento pendente para o processo {processo} e parcela {parcela}.")
                Return retorno
            End If

            ' An empty planning list skips the month check entirely, so only the request lookup
            ' applies.
            If listaAprovacaoPlanej.Count Then
                ' Collapses the items to distinct formatted months joined by commas. For example,
                ' three items in two distinct months produce two comma-separated entries.
                MesesVctosPlanej = String.Join(",", listaAprovacaoPlanej.GroupBy(Function(x) MetodosGerais.FormatarDataBD(x.MesPl, False)).Select(Function(g) g.Key).ToList())

                retorno = Volta.RealizouFechamentoMesesDiversos(empresa, obra, MesesVctosPlanej, True)
                ' The meaning is inverted here: a Sucesso True from the closing check blocks
                ' generation. Its message is kept after a fixed "cannot generate" line in a new
                ' result with Sucesso False.
                If retorno.Sucesso = True Then
                    retorno = New ResultadoExecucao With {.Sucesso = False, .Mensagem = "Não será possível gerar solicitação." & vbNewLine &
                            retorno.Mensagem}
                    Return retorno
                End If
            End If

            ' When the closing check returned Sucesso False, retorno is still that object. Forcing
            ' Sucesso True here keeps any message it carried.
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Public entry point for the validation. It returns the first blocking result, or Sucesso True
    ''' when no check objects.
    ''' </summary>
    Public Function ValidarGeracaoSolicAprovPlanejamento(ByVal DadosValid As ValidacaoPlanejamento) As ResultadoExecucao

        Dim strEmpObra As String()
        Dim strQuery As New StringBuilder
        Dim solicAprovacao As New SolicitacaoAprovacaoPlanejamento()
        Dim retorno As New ResultadoExecucao

        Dim empresa As Short
        Dim obra As String
        Dim Cotacao As New GerCotacao

        Try

            ' EmpresaObra must be "empresa|obra", e.g. "1|OB01" gives empresa 1 and obra "OB01".
            ' With no pipe, indexing element 1 throws. A non-numeric company part makes CShort
            ' throw.
            strEmpObra = DadosValid.EmpresaObra.Split("|"c)
            empresa = CShort(strEmpObra(0))
            obra = strEmpObra(1)

            ' Origins other than these two run no check and fall through to success.
            Select Case DadosValid.Origem
                Case OrigemProcesso.Cotacao
                    ' Simulacao is narrowed with CShort, so a value outside the Short range throws
                    ' here.
                    retorno = Cotacao.VerificarCotacaoComSolicitacaoAprovPlPendente(empresa, obra, DadosValid.Cotacao, CShort(DadosValid.Simulacao))
                    If retorno.Sucesso = False Then
                        Return retorno
                    End If

                Case OrigemProcesso.EntradaPorConsulta
                    retorno = ValidarGeracaoSolicAprovPlanejamentoProcesso(empresa, obra, DadosValid.Processo, DadosValid.Parcela, DadosValid.ListaAprovacaoPlanej)
                    If retorno.Sucesso = False Then
                        Return retorno
                    End If

            End Select

            ' Success forces Sucesso True on whatever result the chosen check returned, so that
            ' check's messages remain.
            retorno.Sucesso = True
            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Aprovação de Planejamento"
    ''' <summary>
    ''' Same pattern as the history methods: Sucesso is True on return, and any failure is rethrown.
    ''' </summary>
    Public Function InserirAprovacaoPlanejamento(ByVal infoAprovacaoPlanejamento As AprovacaoPlanejamentoInfo) As ResultadoExecucao
        Dim resultadoExecao As New ResultadoExecucao
        Dim RepositorioAprovacaoPlanejamento As New AprovacaoPlanejamento()

        resultadoExecao.Sucesso = False
        Try
            RepositorioAprovacaoPlanejamento.Insert(infoAprovacaoPlanejamento)
            resultadoExecao.Sucesso = True
            Return resultadoExecao
        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Function AlterarAprovacaoPlanejamento(ByVal infoAprovacaoPlanejamento As AprovacaoPlanejamentoInfo) As ResultadoExecucao
        Dim resultadoExecao As New ResultadoExecucao
        Dim RepositorioAprovacaoPlanejamento As New AprovacaoPlanejamento()

        resultadoExecao.Sucesso = False
        Try
            RepositorioAprovacaoPlanejamento.Alter(infoAprovacaoPlanejamento)
            resultadoExecao.Sucesso = True
            Return resultadoExecao
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Deletes by request number and approving user, not by primary key. All approval rows for that
    ''' pair are removed, and the info object's other fields are ignored.
    ''' </summary>
    Public Function ExcluirAprovacaoPlanejamento(ByVal InfoAprovacaoPlanejamento As AprovacaoPlanejamentoInfo) As ResultadoExecucao
        Dim resultadoExecao As New ResultadoExecucao
        Dim RepositorioAprovacaoPlanejamento As New AprovacaoPlanejamento()

        resultadoExecao.Sucesso = False
        Try
            With RepositorioAprovacaoPlanejamento
                .Where.NumSap_ApPlan.Value = InfoAprovacaoPlanejamento.NumSap_ApPlan
                .Where.UsrAprov_ApPlan.Value = InfoAprovacaoPlanejamento.UsrAprov_ApPlan

                .Query.DeleteFromQuery("AND")
            End With
            resultadoExecao.Sucesso = True
            Return resultadoExecao
        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Function ConsultarAprovacaoPlanejamento() As AprovacaoPlanejamento
        Dim RepositorioAprovacaoPlanejamento As New AprovacaoPlanejamento()

        Try
            RepositorioAprovacaoPlanejamento.Query.Load("AND")
            Return RepositorioAprovacaoPlanejamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a single approval by primary key. The caller must check whether any row was found.
    ''' </summary>
    Public Function ConsultarAprovacaoPlanejamentoPorChave(ByVal numAprov As Integer) As AprovacaoPlanejamento
        Dim RepositorioAprovacaoPlanejamento As New AprovacaoPlanejamento()
        Try
            RepositorioAprovacaoPlanejamento.LoadByPrimaryKey(numAprov)
            Return RepositorioAprovacaoPlanejamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both filter values are combined with AND, so the result holds only that user's approvals for
    ''' the given request.
    ''' </summary>
    Public Function ConsultarAprovacaoPlanejamentoPorUsuario(ByVal NumeroSolicitacao As Integer, ByVal Usuario As String) As AprovacaoPlanejamento
        Dim RepositorioAprovacaoPlanejamento As New AprovacaoPlanejamento()
        Try

            With RepositorioAprovacaoPlanejamento
                .Where.NumSap_ApPlan.Value = NumeroSolicitacao
                .Where.UsrAprov_ApPlan.Value = Usuario

                .Query.Load("AND")
            End With
            Return RepositorioAprovacaoPlanejamento
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
End Class
