' Calculates "receivable/received" installments for a view date and keeps three things in step: a
' parameter row in ReceberRecebidaParam, one row per company/work pair in ReceberRecebidaObras,
' and a physical results table. Callers first get a ReceberRecebidaParamInfo from
' BuscarDadosReceberRecebidaParam or its PorTabela variant and then pass it to
' ConsultarReceberRecebidaNoTempo. That method runs CalcularParcelas, which sorts pairs into
' reused, checked or fully recalculated, runs the external calculator and returns an SQL fragment
' that MontarConsultaSinteticaAnalítica wraps and loads. Pairs travel as "empresa|obra" in comma
' lists, and the calculator's events are forwarded through this class's own events.
Option Explicit On

Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Namespace Gerenciadores
''' <summary>
''' ComClass exposes the public methods and events to COM clients as well as to .NET callers.
''' </summary>
<ComClass()>
Public Class GerParcelasNoTempo
    Implements IDisposable

#Region "Atributos"
    ''' <summary>
    ''' Assigned in CalcularParcelas from the calculator's CalculoEventos just before each
    ''' calculation starts. The Handles clauses at the end of the class forward its progress, alert
    ''' and pendency events, so no handler fires before the first assignment.
    ''' </summary>
    Private WithEvents EventosCalculo As Global.UAU.VendasProxy.CalculoParcela.Eventos.CalculoParcelaEventos
    ''' <summary>
    ''' Shared between CalcularParcelas and the PendenciasExecucao handler. It is set True before a
    ''' calculation and set False by any pendency, and CalcularParcelas reads it after
    ''' IniciarCalculoParcelas returns to decide whether the works are marked complete.
    ''' </summary>
    Private CalculadoComSucesso As Boolean
    ''' <summary>
    ''' Filled once by the constructor and never changed afterwards. It is the fallback results
    ''' table whenever a caller gives no table name of its own.
    ''' </summary>
    Private _NomeTabelaTemporaria As String
#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Tabela temporária que contém as parcelas calculadas.
    ''' </summary>
    Public ReadOnly Property NomeTabelaTemporaria() As String
        Get
            ' Returns the session-based name built in the constructor, for example
            ' "TabelaReceberRecebida57".
            Return _NomeTabelaTemporaria
        End Get
    End Property

#End Region

#Region "Manipulação de erros do calculo"
    ''' <summary>
    ''' Percentage plus message. VerificarParcelasParaRecalculo raises it at 0, at 50 once per
    ''' company/work pair, and at 100, and the calculator's ExecutarAcao events are forwarded
    ''' through it as well.
    ''' </summary>
    Public Shadows Event ExecutarProgresso(ByVal progresso As Integer, ByVal mensagem As String)
    ''' <summary>
    ''' Carries the calculator's alert text from TodasMensagens. Unlike a pendency, an alert does
    ''' not change CalculadoComSucesso.
    ''' </summary>
    Public Shadows Event ExecutarAlerta(ByVal mensagem As String)
    ''' <summary>
    ''' Carries the calculator's pendency text. The raising handler also clears CalculadoComSucesso,
    ''' so works in that run are not marked complete.
    ''' </summary>
    Public Shadows Event ExecutarPendencias(ByVal mensagem As String)
#End Region

#Region "Construtor"
    ''' <summary>
    ''' Construction runs a database query through IDConexao, so a working connection is needed just
    ''' to create the object.
    ''' </summary>
    Public Sub New()
        ' Appends the SQL Server session id so that concurrent connections get different default
        ' tables. For example, session 57 gives "TabelaReceberRecebida57", and a query that
        ' returns no row gives "TabelaReceberRecebida0".
        _NomeTabelaTemporaria = "TabelaReceberRecebida" & IDConexao()

    End Sub
#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Main entry point. It picks the results table, lets CalcularParcelas calculate or reuse data
    ''' and return an SQL fragment, loads the rows through that fragment, and packages rows, table
    ''' name and fragment together. A non-empty NomeTabelaGravacaoCalculo both names the table and
    ''' tells CalcularParcelas to use that name when it records a new parameter.
    ''' </summary>
    Public Function ConsultarReceberRecebidaNoTempo(ByVal infoParametro As ReceberRecebidaParamInfo, ByVal UsuarioLogado As String, ByVal EmpresasObras As String, _
            ByVal BuscarDados As Boolean, ByVal RecalcularDados As Boolean, ByVal GravarDados As Boolean, ByVal Sintetico As Boolean, _
            ByVal FiltroVenda As String, ByVal FiltroPerson As String, ByVal NomeBancoDeDados As String, ByVal composicaoReceita As String, ByVal NomeTabelaGravacaoCalculo As String, Optional ByVal tipoDataRecebimento As Byte = 0) _
            As Classes.ParcelaCalculadaNoTempo
        ' Inclusão não deveria acontecer aqui
        If String.IsNullOrEmpty(composicaoReceita) Then
            ' Because composicaoReceita is never empty after this point, CalcularParcelas always
            ' splits EmpresaObras on "|" and reads elements 0 and 1. EmpresaObras must therefore
            ' begin with a numeric company followed by "|", as in "1|OB01"; otherwise the
            ' conversion or the index throws.
            composicaoReceita = "ValPrincipalReal_Prc + ValorCorrecao_prc + ValJurosReal_Prc"
        End If

        Dim ConsultaCalculada As String
        Dim escParcelas As ReceberRecebidaParcelas
        Dim resultado As Classes.ParcelaCalculadaNoTempo
        Dim NomeTabelaRecRec As String

        Try
            ' Prefers the caller's table; otherwise it falls back to the per-session table built
            ' in the constructor.
            If String.IsNullOrEmpty(NomeTabelaGravacaoCalculo) Then
                NomeTabelaRecRec = Me.NomeTabelaTemporaria
            Else
                NomeTabelaRecRec = NomeTabelaGravacaoCalculo
            End If
            ' Both infoParametro and NomeTabelaRecRec go in ByRef. When a new parameter is
            ' recorded, infoParametro is replaced by the stored copy that has a number, and
            ' NomeTabelaRecRec becomes the numbered table name, so the next two lines read the
            ' table that was actually written. The last-but-one argument is True only when the
            ' caller supplied a table name.
            ConsultaCalculada = CalcularParcelas(infoParametro, EmpresasObras, FiltroVenda, FiltroPerson, BuscarDados, RecalcularDados, GravarDados, UsuarioLogado, _
                NomeTabelaRecRec, NomeBancoDeDados, composicaoReceita, Not String.IsNullOrEmpty(NomeTabelaGravacaoCalculo), tipoDataRecebimento)
            ' Wraps the returned fragment in the synthetic (one row per sale) or analytic (one row
            ' per installment) select and loads it. The select reads NomeTabelaRecRec after
            ' CalcularParcelas may have renamed it.
            escParcelas = BuscarDadosReceberRecebidaParcelas(infoParametro, ConsultaCalculada, Sintetico, NomeTabelaRecRec)
            ' The result keeps the final table name and the SQL fragment, so the caller can query
            ' the same data again without recalculating.
            resultado = New Classes.ParcelaCalculadaNoTempo(escParcelas, NomeTabelaRecRec, infoParametro, EmpresasObras, ConsultaCalculada, NomeBancoDeDados)
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. The Try block adds no handling
            ' of its own.
            Throw
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Passes every argument through unchanged, so it behaves exactly like
    ''' ConsultarReceberRecebidaNoTempo, including the precondition on EmpresaObras.
    ''' </summary>
    Public Function ConsultarReceberRecebidaNoTempoPorObra(ByVal infoParametro As ReceberRecebidaParamInfo, ByVal UsuarioLogado As String, ByVal EmpresasObras As String,
                                                           ByVal BuscarDados As Boolean, ByVal RecalcularDados As Boolean, ByVal GravarDados As Boolean, ByVal Sintetico As Boolean,
                                                           ByVal FiltroVenda As String, ByVal FiltroPerson As String, ByVal NomeBancoDeDados As String, ByVal composicaoReceita As String, ByVal NomeTabelaGravacaoCalculo As String, Optional ByVal tipoDataRecebimento As Byte = 0) _
                                                           As Classes.ParcelaCalculadaNoTempo

        Try
            Return Me.ConsultarReceberRecebidaNoTempo(infoParametro, UsuarioLogado, EmpresasObras,
                                                      BuscarDados, RecalcularDados, GravarDados, Sintetico,
                                                      FiltroVenda, FiltroPerson, NomeBancoDeDados, composicaoReceita, NomeTabelaGravacaoCalculo, tipoDataRecebimento)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Overload resolution picks this version by parameter count. Its empty composition and empty
    ''' table name lead to the default composition and the per-session table.
    ''' </summary>
    Private Function ConsultarReceberRecebidaNoTempo(ByVal infoParametro As ReceberRecebidaParamInfo, ByVal UsuarioLogado As String, ByVal EmpresasObras As String, _
            ByVal BuscarDados As Boolean, ByVal RecalcularDados As Boolean, ByVal GravarDados As Boolean, ByVal Sintetico As Boolean, _
            ByVal FiltroVenda As String, ByVal FiltroPerson As String, ByVal NomeBancoDeDados As String) _
            As Classes.ParcelaCalculadaNoTempo
        Try
            Return ConsultarReceberRecebidaNoTempo(infoParametro, UsuarioLogado, EmpresasObras, _
            BuscarDados, RecalcularDados, GravarDados, Sintetico, _
            FiltroVenda, FiltroPerson, NomeBancoDeDados, String.Empty, String.Empty)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A partir deste evento, serão buscados e gravados os Parâmetros do Receber/Recebido
    ''' </summary>
    ''' <param name="DataVisao">Data da visão</param>
    ''' <param name="DataCalculo">Data do cálculo</param>
    ''' <param name="OcultarCustas">O cálculo retornará parcelas do tipo customizadas como custas?</param>
    ''' <param name="Antecipacao">Filtra a data de vencimento das parcelas em aberto para buscar antecipações também?</param>
    ''' <param name="StatusPorDataConciliacao">Define o status das parcelas de Recebidas por data de conciliação</param>
    ''' <param name="BuscarParcRecDeVendasCanceladas">Busca no cálculo as parcelas que estão pagas, porém de venda que foi cancelada depois da data de visão</param>
    ''' <param name="DataCancelamentoComoDataCalculo">Define que o cálculo será feito na Data de Cancelamento do Plano de vendas(caso esteja cancelado)</param>
    ''' <param name="NomeBancoDeDados">Não deve ser preenchido quando for uma ambiente MultiObras</param>
    ''' <returns>Retorna um objeto com os dados digitados</returns>
    Public Function BuscarDadosReceberRecebidaParam(ByVal DataVisao As Date, ByVal DataCalculo As Date, ByVal OcultarCustas As Boolean, _
            ByVal Antecipacao As Boolean, ByVal StatusPorDataConciliacao As Boolean, ByVal BuscarParcRecDeVendasCanceladas As Boolean, _
                ByVal DataCancelamentoComoDataCalculo As Boolean, Optional ByVal NomeBancoDeDados As String = "") As ReceberRecebidaParamInfo

        ' Passes an empty table name, so the worker does not filter on NomeTabela_rrcp and may
        ' match a stored parameter with any table name.
        Return BuscarDadosReceberRecebidaParam(DataVisao, DataCalculo, OcultarCustas, Antecipacao, StatusPorDataConciliacao, BuscarParcRecDeVendasCanceladas, DataCancelamentoComoDataCalculo, String.Empty, NomeBancoDeDados)
    End Function

    ''' <summary>
    ''' A partir deste evento, serão buscados e gravados os Parâmetros do Receber/Recebido
    ''' </summary>
    ''' <param name="DataVisao">Data da visão</param>
    ''' <param name="DataCalculo">Data do cálculo</param>
    ''' <param name="OcultarCustas">O cálculo retornará parcelas do tipo customizadas como custas?</param>
    ''' <param name="Antecipacao">Filtra a data de vencimento das parcelas em aberto para buscar antecipações também?</param>
    ''' <param name="StatusPorDataConciliacao">Define o status das parcelas de Recebidas por data de conciliação</param>
    ''' <param name="BuscarParcRecDeVendasCanceladas">Busca no cálculo as parcelas que estão pagas, porém de venda que foi cancelada depois da data de visão</param>
    ''' <param name="DataCancelamentoComoDataCalculo">Define que o cálculo será feito na Data de Cancelamento do Plano de vendas(caso esteja cancelado)</param>
    ''' <param name="NomeTabelaGravacaoCalculo">Tabela que será criada para armazenar os dados da seleção</param>
    ''' <param name="NomeBancoDeDados">Não deve ser preenchido quando for uma ambiente MultiObras</param>
    ''' <returns>Retorna um objeto com os dados digitados</returns>
    Public Function BuscarDadosReceberRecebidaParamPorTabela(ByVal DataVisao As Date, ByVal DataCalculo As Date, ByVal OcultarCustas As Boolean,
            ByVal Antecipacao As Boolean, ByVal StatusPorDataConciliacao As Boolean, ByVal BuscarParcRecDeVendasCanceladas As Boolean,
                ByVal DataCancelamentoComoDataCalculo As Boolean, ByVal NomeTabelaGravacaoCalculo As String, Optional ByVal NomeBancoDeDados As String = "") As ReceberRecebidaParamInfo

        ' Same lookup, but it also requires the stored parameter to use the given table name.
        Return BuscarDadosReceberRecebidaParam(DataVisao, DataCalculo, OcultarCustas, Antecipacao, StatusPorDataConciliacao, BuscarParcRecDeVendasCanceladas, DataCancelamentoComoDataCalculo, NomeTabelaGravacaoCalculo, NomeBancoDeDados)
    End Function

    ''' <summary>
    ''' Looks for a stored parameter whose seven flags and dates match exactly, optionally also by
    ''' table name. It then checks that the stored table has the RecebimentoOperacional column. If
    ''' either check fails, it returns a fresh info carrying only the inputs, and a fresh info
    ''' without a number makes CalcularParcelas record a new parameter when it saves data.
    ''' </summary>
    Private Function BuscarDadosReceberRecebidaParam(ByVal DataVisao As Date, ByVal DataCalculo As Date, ByVal OcultarCustas As Boolean,
            ByVal Antecipacao As Boolean, ByVal StatusPorDataConciliacao As Boolean, ByVal BuscarParcRecDeVendasCanceladas As Boolean,
                ByVal DataCancelamentoComoDataCalculo As Boolean, ByVal NomeTabelaGravacaoCalculo As String, Optional ByVal NomeBancoDeDados As String = "") As ReceberRecebidaParamInfo

        Dim prmBusca As New ReceberRecebidaParam
        Dim info As ReceberRecebidaParamInfo
        Dim ExisteParametro As Boolean
        Try

            prmBusca.Where.DataVisao_rrcp.Value = DataVisao
            prmBusca.Where.DataCalculo_rrcp.Value = DataCalculo
            prmBusca.Where.OcultarCustas_rrcp.Value = OcultarCustas
            prmBusca.Where.Antecipacao_rrcp.Value = Antecipacao
            prmBusca.Where.StatusPorDataConciliacao_rrcp.Value = StatusPorDataConciliacao
            prmBusca.Where.BuscarParcRecDeVendasCanceladas_rrcp.Value = BuscarParcRecDeVendasCanceladas
            prmBusca.Where.DataCancelamentoComoDataCalculo_rrcp.Value = DataCancelamentoComoDataCalculo
            If Not String.IsNullOrEmpty(NomeTabelaGravacaoCalculo) Then
                prmBusca.Where.NomeTabela_rrcp.Value = NomeTabelaGravacaoCalculo
            End If

            If Not String.IsNullOrEmpty(NomeBancoDeDados) Then
                ' Turns the database name into a prefix; for example, "Dados" becomes "Dados." and
                ' the schema query reads "Dados.INFORMATION_SCHEMA.columns". An empty name leaves
                ' the prefix empty, so the current database is queried.
                NomeBancoDeDados = String.Format("{0}.", NomeBancoDeDados)
            End If

            ' Runs the select with the Where values set above. The column check and GetInfoData
            ' both read the entity's current row after this load.
            prmBusca.Query.Load()

            If prmBusca.RowCount > 0 Then
                Dim sbSQl As New System.Text.StringBuilder
                ' Placeholder {0} is the stored table name, {1} the column RecebimentoOperacional
                ' and {2} the database prefix. A stored table without that column is treated as
                ' having no parameter, which forces a new parameter and a new table.
                sbSQl.AppendFormat("SELECT COLUMN_NAME FROM {2}INFORMATION_SCHEMA.columns WHERE TABLE_NAME = '{0}' AND COLUMN_NAME = '{1}' ", prmBusca.NomeTabela_rrcp, "RecebimentoOperacional", NomeBancoDeDados)
                ' EOF means the schema query found no such column in that table.
                If prmBusca.ExecuteSql(sbSQl.ToString).EOF Then
                    ExisteParametro = False
                Else
                    ExisteParametro = True
                End If
            Else
                ExisteParametro = False
            End If

            ' Se não encontrar o parametro, vai instanciar parâmetro, passando os valores informados
            ' na view (elemento: attr "sem valor")
            If Not ExisteParametro Then
                ' No number and no user are set here. That is how CalcularParcelas tells this case
                ' apart (Num_rrcp = 0) and records a new parameter before calculating.
                info = New ReceberRecebidaParamInfo
                info.DataVisao_rrcp = DataVisao
                info.DataCalculo_rrcp = DataCalculo
                info.OcultarCustas_rrcp = OcultarCustas
                info.Antecipacao_rrcp = Antecipacao
                info.StatusPorDataConciliacao_rrcp = StatusPorDataConciliacao
                info.BuscarParcRecDeVendasCanceladas_rrcp = BuscarParcRecDeVendasCanceladas
                info.DataCancelamentoComoDataCalculo_rrcp = DataCancelamentoComoDataCalculo
                If Not String.IsNullOrEmpty(NomeTabelaGravacaoCalculo) Then
                    info.NomeTabela_rrcp = NomeTabelaGravacaoCalculo
                End If
                Return info
            End If
            ' Returns the stored parameter with its number and table name, which lets
            ' CalcularParcelas reuse the works already calculated under it.
            Return prmBusca.GetInfoData

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Each filter is added only when its value is set. Date.MinValue for a date and an empty user
    ''' mean "any value", so an info with nothing set loads every parameter row, and the loaded
    ''' entity is returned for the caller to walk.
    ''' </summary>
    Public Function BuscarParametrosGravados(ByVal objparamInfo As ReceberRecebidaParamInfo) As ReceberRecebidaParam
        Dim objBusca As New ReceberRecebidaParam
        Dim objRetorno As ReceberRecebidaParam

        Try
            If objparamInfo.DataVisao_rrcp <> Date.MinValue Then
                objBusca.Where.DataVisao_rrcp.Value = objparamInfo.DataVisao_rrcp
            End If


            If objparamInfo.DataCalculo_rrcp <> Date.MinValue Then
                objBusca.Where.DataCalculo_rrcp.Value = objparamInfo.DataCalculo_rrcp
            End If

            If Not String.IsNullOrEmpty(objparamInfo.UsrCad_rrcp) Then
                objBusca.Where.UsrCad_rrcp.Value = objparamInfo.UsrCad_rrcp
            End If

            objBusca.Query.Load()

            objRetorno = objBusca

        Catch ex As Exception
            Throw
        End Try

        Return objRetorno
    End Function

    ''' <summary>
    ''' Returns every work row linked to the parameter, ordered by company ascending.
    ''' CalcularParcelas and GravarDadosReceberRecebidaTabela walk it through DefaultView.
    ''' </summary>
    Public Function BuscarEmpresasEObrasComParametros(ByVal numeroParametro As Integer) As ReceberRecebidaObras

        Dim prmBuscaEmpresaObras As New ReceberRecebidaObras
        Dim prmRetorno As ReceberRecebidaObras

        Try

            ' The parameter number is the only filter, so works of every company come back.
            prmBuscaEmpresaObras.Where.NumRrcp_rrco.Value = numeroParametro
            prmBuscaEmpresaObras.Query.AddOrderBy(ReceberRecebidaObras.ColumnNames.Empresa_rrco, DAL.WhereParameter.Dir.ASC)
            prmBuscaEmpresaObras.Query.Load()

            prmRetorno = prmBuscaEmpresaObras

        Catch ex As Exception
            Throw ex
        End Try

        Return prmRetorno

    End Function

    ''' <summary>
    ''' A partir deste evento, serão excluídos o Parâmetro e as obras com erro ao calcular
    ''' </summary>
    ''' <param name="NumParametro">Número do parãmetro</param>
    Public Sub ExcluirDadosReceberRecebidaParam(ByVal NumParametro As Integer, ByVal NomeBD As String)

        ' The order matters here: work rows go first, then the results table is dropped if it
        ' exists, and the parameter row goes last. GravarDadosReceberRecebidaParam also calls this
        ' to undo a parameter whose table could not be created.
        Dim objParam As New ReceberRecebidaParam
        Dim objTabelas As New GerTabelasParcelas

        ' The work rows are deleted even when the parameter number itself does not exist.
        Try

            ' Excluindo as obras fora do processamento completo, inclusive as que têm erro
            ExcluirDadosReceberRecebidaObrasParametro(NumParametro)

            ' If there is no parameter with this number, nothing further is touched.
            If objParam.LoadByPrimaryKey(NumParametro) = True Then
                ' Exclui a tabela temporária caso esteja criada
                If objTabelas.ExisteTabela(objParam.NomeTabela_rrcp, NomeBD) = True Then
                    ' The existence check above lets this cleanup run even when table creation
                    ' failed part-way.
                    objTabelas.ExcluirTabelaReceberRecebidaParcelas(objParam.NomeTabela_rrcp, NomeBD)
                End If

                ' Deletes the parameter row last, after the table name stored in it has been used.
                objParam.Delete(objParam.GetInfoData)
            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Grava os Parâmetros
    ''' </summary>
    ''' <param name="NomeBD">Nome do banco em que foi rodado o cálculo</param>
    ''' <param name="NomeTabelaGravacaoCalculo">Somente se o parãmetro for passado, o nome será utilizado para a criação da tabela de cálculo</param>
    Private Function GravarDadosReceberRecebidaParam(ByVal infoParametro As ReceberRecebidaParamInfo, ByVal UsuarioLogado As String, _
                                                     ByVal NomeBD As String, ByVal NomeTabelaGravacaoCalculo As String) As ReceberRecebidaParamInfo

        ' Inserts a new parameter, renames its table with the generated number, creates that
        ' table, and hands the stored info back. If creating the table fails, the insert is undone
        ' before the error propagates.
        Dim objParam As New ReceberRecebidaParam
        Dim infoRecRec As New ReceberRecebidaParamInfo
        Dim objTabelas As New GerTabelasParcelas
        Dim NumParametro As Integer

        Try

            ' Only the seven calculation settings are copied from the input. The number, the table
            ' name and the audit fields are set below.
            infoRecRec.DataVisao_rrcp = infoParametro.DataVisao_rrcp
            infoRecRec.DataCalculo_rrcp = infoParametro.DataCalculo_rrcp
            infoRecRec.OcultarCustas_rrcp = infoParametro.OcultarCustas_rrcp
            infoRecRec.Antecipacao_rrcp = infoParametro.Antecipacao_rrcp
            infoRecRec.StatusPorDataConciliacao_rrcp = infoParametro.StatusPorDataConciliacao_rrcp
            infoRecRec.BuscarParcRecDeVendasCanceladas_rrcp = infoParametro.BuscarParcRecDeVendasCanceladas_rrcp
            infoRecRec.DataCancelamentoComoDataCalculo_rrcp = infoParametro.DataCancelamentoComoDataCalculo_rrcp

            ' DataCad_rrcp takes the local clock time. BuscarParametrosGravados can filter on the
            ' user written next.
            infoRecRec.DataCad_rrcp = Now
            infoRecRec.UsrCad_rrcp = UsuarioLogado

            ' A provisional name is needed for the insert because the number that completes the
            ' name exists only after Insert returns.
            If String.IsNullOrEmpty(NomeTabelaGravacaoCalculo) Then
                infoRecRec.NomeTabela_rrcp = "ReceberRecebidaParcelas"
            Else
                infoRecRec.NomeTabela_rrcp = NomeTabelaGravacaoCalculo
            End If

            ' Insert returns the generated parameter number, which becomes part of the table name.
            NumParametro = objParam.Insert(infoRecRec)
            infoRecRec.Num_rrcp = NumParametro

            If String.IsNullOrEmpty(NomeTabelaGravacaoCalculo) Then
                ' For example, number 42 gives "ReceberRecebidaParcelas42", and a caller name
                ' "MinhaTabela" gives "MinhaTabela42". The table actually created is never the
                ' bare caller name.
                infoRecRec.NomeTabela_rrcp = "ReceberRecebidaParcelas" & NumParametro
            Else
                infoRecRec.NomeTabela_rrcp = NomeTabelaGravacaoCalculo & NumParametro
            End If

            ' Stores the final name so that ExcluirDadosReceberRecebidaParam and later lookups
            ' find the numbered table.
            objParam.Alter(infoRecRec)

            ' Cria a tabela temporária onde serão alocadas as parcelas
            ' A criação é feita aqui, para que a tabela apareça assim que o processo começar,
            ' para que, caso o processo caia, possa-se pegar as tabelas criadas e excluí-las
            Try
                ' Creating the table right after the parameter row exists means an interrupted run
                ' leaves a table that can be found through the parameter and removed.
                objTabelas.CriarTabelaReceberRecebidaParcelas(infoRecRec.NomeTabela_rrcp, True, NomeBD)
            Catch ex As Exception
                ' Removes the parameter, its works and any partly created table, then rethrows the
                ' original error.
                ExcluirDadosReceberRecebidaParam(NumParametro, NomeBD)
                Throw
            End Try

            ' The caller stores this in its ByRef Parametros, so later steps see Num_rrcp and the
            ' numbered table name.
            Return infoRecRec

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A partir deste evento, serão excluídos os registros da tabela ReceberRecebidaObras, no campo NUmRrcp_rrco.
    ''' </summary>
    ''' <param name="NumParametro">Número do parãmetro</param>
    Private Sub ExcluirDadosReceberRecebidaObrasParametro(ByVal NumParametro As Integer)
        ' Removes every work row linked to one parameter number. For example, 42 produces "DELETE
        ' FROM ReceberRecebidaObras WHERE NumRrcp_rrco = 42".
        Dim objObrasParam As New ReceberRecebidaObras
        Dim sb As New StringBuilder

        Try

            sb.Append("DELETE FROM ReceberRecebidaObras")
            sb.AppendFormat(" WHERE NumRrcp_rrco = " & NumParametro)

            ' The entity serves only as an SQL executor here, and its own loaded rows play no
            ' part.
            objObrasParam.ExecuteSql(sb.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' A partir deste evento, serão inseridas nas relações de parâmetro as obras que serão calculadas
    ''' </summary>
    ''' <param name="Empresa">Empresa que será calculada</param>
    ''' <param name="Obra">Código da Obra que será calculada</param>
    ''' <param name="NumParametro">Número do Parâmetro</param>
    ''' <param name="DataVisao">Data de visão do cálculo</param>
    ''' <param name="CompletouProcessamento">Define se o cálculo foi completado ou se foi cancelado por alguma pendência</param>
    Private Sub GravarDadosReceberRecebidaObras(ByVal Empresa As Integer, ByVal Obra As String, ByVal NumParametro As Integer, ByVal DataVisao As Date, ByVal CompletouProcessamento As Boolean)

        ' Upsert of one work row. It also records whether the view date's month counts as closed
        ' for the company, using the closing check.
        Dim classeFechamento As New GerFechamFiscal
        Dim objObras As New ReceberRecebidaObras
        Dim objInfo As New ReceberRecebidaObrasInfo

        Try
            objInfo.Empresa_rrco = CShort(Empresa)
            objInfo.Obra_rrco = Obra
            objInfo.NumRrcp_rrco = NumParametro
            ' The stored flag is the negation of the Sucesso value returned by FechouCaixaContabil
            ' for the view date and company.
            objInfo.MesFechadoContabilidade_rrco = Not classeFechamento.FechouCaixaContabil(DataVisao, 4, Empresa, _
                                                                                            DataVisao, 0, 0, "", True).Sucesso
            ' The value comes from the caller: AtualizarListaDeObrasParametro passes False from
            ' CalcularParcelas and True from GravarDadosReceberRecebidaTabela.
            objInfo.ProcessamentoCompleto_rrco = CompletouProcessamento

            ' The key is company, parameter and work. Repeated calls for the same pair update the
            ' existing row instead of adding another one.
            If objObras.LoadByPrimaryKey(CShort(Empresa), NumParametro, Obra) Then
                objObras.Alter(objInfo)
            Else
                objObras.Insert(objInfo)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Updates only the completion flag of a work row that already exists and never inserts. A pair
    ''' without a row is left untouched, and DataVisao is not used.
    ''' </summary>
    Private Sub GravarDadosReceberRecebidaObrasSemInfo(ByVal Empresa As Integer, ByVal Obra As String, ByVal NumParametro As Integer, ByVal DataVisao As Date, ByVal CompletouProcessamento As Boolean)

        Dim objObras As New ReceberRecebidaObras
        Dim sbSQl As New System.Text.StringBuilder

        Try
            ' IIf yields 1 or 0. For company 1, work "OB01", parameter 42 and a completed run, the
            ' built text reads "UPDATE ... SET ProcessamentoCompleto_rrco = 1 WHERE Empresa_rrco =
            ' 1 AND Obra_rrco = 'OB01' AND NumRrcp_rrco = 42", with the column names taken from
            ' ColumnNames.
            sbSQl.AppendFormat("UPDATE ReceberRecebidaObras SET {0} = {1}", _
                               ReceberRecebidaObras.ColumnNames.ProcessamentoCompleto_rrco, _
                               IIf(CompletouProcessamento, 1, 0))
            sbSQl.AppendLine()

            sbSQl.AppendFormat("WHERE {0} = {1}", _
                               ReceberRecebidaObras.ColumnNames.Empresa_rrco, _
                               Empresa)

            ' The AND clauses are appended without line breaks, but each one starts with spaces,
            ' so the statement stays well formed.
            sbSQl.AppendFormat("   AND {0} = '{1}'", _
                                               ReceberRecebidaObras.ColumnNames.Obra_rrco, _
                                               Obra)

            sbSQl.AppendFormat("   AND {0} = {1}", _
                               ReceberRecebidaObras.ColumnNames.NumRrcp_rrco, _
                               NumParametro)

            objObras.ExecuteSql(sbSQl.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' A partir deste evento, será buscado os dados do Receber/Recebido (ReceberRecebidaParcelas)
    ''' </summary>
    ''' <param name="infoParametro">Objeto com os parâmetros de configuração do cálculo da parcela</param>
    ''' <param name="ReceberRecebidaTemp">Sql calculado que será a base para trazer os dados</param>
    ''' <param name="Sintetico">Define se o tipo de visão é sintética ou analítica</param>
    ''' <param name="NomeTabela">Tabela que será lida as parcelas</param>
    ''' <returns>Retorna um objeto com os dados de ReceberRecebidaParcelas</returns>
    Private Function BuscarDadosReceberRecebidaParcelas(ByVal infoParametro As ReceberRecebidaParamInfo, ByVal ReceberRecebidaTemp As String, ByVal Sintetico As Boolean, ByVal NomeTabela As String) As ReceberRecebidaParcelas

        ' Loads the rows of the final select built from the fragment that CalcularParcelas
        ' returned.
        Dim prmConsulta As New ReceberRecebidaParcelas

        Try
            ' Of the whole parameter set, only BuscarParcRecDeVendasCanceladas_rrcp affects this
            ' step: it adds the excluded-installment column to the synthetic grouping.
            prmConsulta.loadDefaultView(MontarConsultaSinteticaAnalítica(ReceberRecebidaTemp, NomeTabela, Sintetico, infoParametro.BuscarParcRecDeVendasCanceladas_rrcp))

        Catch ex As Exception
            Throw ex
        End Try

        Return prmConsulta

    End Function

    ''' <summary>
    ''' Builds the outer select around Consulta, which must be a source that can follow FROM, and
    ''' aliases it with NomeTabela. Both modes return at most 100000 rows and join Pessoas to add
    ''' cpf_pes, and the result is the SQL text.
    ''' </summary>
    Public Function MontarConsultaSinteticaAnalítica(ByVal Consulta As String, ByVal NomeTabela As String, ByVal Sintetico As Boolean, ByVal BuscarParcelasExcluidas As Boolean)
        Dim sbConsulta As New System.Text.StringBuilder

        ' The synthetic mode returns one row per sale, with the money columns summed over its
        ' installments.
        If Sintetico Then
            sbConsulta.AppendLine("SELECT top 100000 Pessoas.cpf_pes, DadosVenda.* FROM (")
            sbConsulta.AppendLine("     SELECT Empresa_prc, Obra_prc, NumVend_prc, Calculado_ven,")
            sbConsulta.AppendLine("     Data_Ven, VlrVendLiq_Ven, ValorTot_Ven,")
            sbConsulta.AppendLine("     SUM(ValorCorrecaoAtr_prc) AS ValorCorrecaoAtr_prc,")
            sbConsulta.AppendLine("     SUM(ValorJurosParc_prc) AS ValorJurosParc_prc,")
            sbConsulta.AppendLine("     SUM(ValorMulta_prc) AS ValorMulta_prc,")
            sbConsulta.AppendLine("     SUM(ValorJuros_prc) AS ValorJuros_prc,")
            sbConsulta.AppendLine("     SUM(ValorAcres_prc) AS ValorAcres_prc,")
            sbConsulta.AppendLine("     SUM(ValorDesconto_prc) AS ValorDesconto_prc,")
            sbConsulta.AppendLine("     SUM(ValorDescontoCondicional_prc) AS ValorDescontoCondicional_prc,")
            sbConsulta.AppendLine("     SUM(VlrDescAdiant_prc) AS VlrDescAdiant_prc,")
            sbConsulta.AppendLine("     SUM(ValDescontoCusta_Prc) AS ValDescontoCusta_Prc,")
            sbConsulta.AppendLine("     SUM(ValDescontoImposto_Prc) AS ValDescontoImposto_Prc,")
            sbConsulta.AppendLine("     SUM(VlCorrecaoEmb_prc) AS VlCorrecaoEmb_prc,")
            sbConsulta.AppendLine("     SUM(ValorResiduo_Prc) AS ValorResiduo_Prc,")
            sbConsulta.AppendLine("     SUM(Valor_Prc) AS Valor_Prc,")
            sbConsulta.AppendLine("     SUM(ValPrincipalReal_Prc) AS ValPrincipalReal_Prc,")
            sbConsulta.AppendLine("     SUM(ValJurosReal_Prc) AS ValJurosReal_Prc,")
            sbConsulta.AppendLine("     SUM(ValorTaxaBol_Prc) AS ValorTaxaBol_Prc,")
            sbConsulta.AppendLine("     SUM(ValorDeposito) AS ValorDeposito,")
            sbConsulta.AppendLine("     Produto_Itv, CodPerson_Itv, Cliente_Prc, NomeCliente_ven, Identificador_unid, Multa_ven, Juros_ven, StatusVenda_ven, ")
            sbConsulta.AppendLine("     CASE WHEN DataCancel_ven IN (1) THEN DataCancel_Ven ELSE NULL END AS DataCancel_Ven,")
            ' This column is added only with the flag set, and it has to match the identical GROUP
            ' BY addition further down, or the select becomes invalid.
            If BuscarParcelasExcluidas Then
                sbConsulta.AppendLine("ParcelaReceberExcluidaVendaCancelada_prc,")
            End If
            ' Installments of type R or A have their principal folded into correction and zeroed
            ' in both principal columns. For example, correction 10 and principal 100 on an R row
            ' give ValorCorrecao 110 and ValorPrincipal 0, while the same values on any other type
            ' give 10 and 100.
            sbConsulta.AppendLine("   SUM(CASE WHEN Tipo_Prc IN ('R', 'A') THEN ")
            sbConsulta.AppendLine("      (ValorCorrecao_prc + VlrPrincipal_Prc)")
            sbConsulta.AppendLine("   ELSE ")
            sbConsulta.AppendLine("      ValorCorrecao_prc ")
            sbConsulta.AppendLine("   END) AS ValorCorrecao, ")
            sbConsulta.AppendLine("   SUM(CASE WHEN Tipo_Prc IN ('R', 'A') THEN 0 ")
            sbConsulta.AppendLine("   ELSE ")
            sbConsulta.AppendLine("      ValPrincipalReal_Prc ")
            sbConsulta.AppendLine("   END) AS ValorPrincipalReal, ")
            sbConsulta.AppendLine("   SUM(CASE WHEN Tipo_Prc IN ('R', 'A') THEN 0 ")
            sbConsulta.AppendLine("   ELSE ")
            sbConsulta.AppendLine("       VlrPrincipal_Prc ")
            sbConsulta.AppendLine("   END) AS ValorPrincipal ")
            ' For example, this yields "FROM <fragment> AS TabelaReceberRecebida57", so the
            ' columns of the fragment keep the table's name as their qualifier.
            sbConsulta.AppendFormat("FROM {0} AS {1} ", Consulta, NomeTabela)
            sbConsulta.AppendLine()
            ' Every non-aggregated selected column has to appear here. FracaoIdeal_unid is grouped
            ' as well, so sales are also split by that value.
            sbConsulta.AppendLine("GROUP BY Empresa_prc, Obra_prc, NumVend_prc, Produto_Itv, CodPerson_Itv, Cliente_Prc, NomeCliente_ven,")
            sbConsulta.AppendLine("   Identificador_unid, Multa_ven, Juros_ven, StatusVenda_ven, DataCancel_ven, Calculado_ven, Data_Ven, VlrVendLiq_Ven, ValorTot_Ven, FracaoIdeal_unid")
            If BuscarParcelasExcluidas Then
                sbConsulta.AppendLine(", ParcelaReceberExcluidaVendaCancelada_prc")
            End If
            sbConsulta.AppendLine(") DadosVenda")
        Else
            ' The analytic mode returns one row per installment, with the same three derived
            ' columns ahead of all source columns.
            sbConsulta.AppendLine("SELECT top 100000 Pessoas.cpf_pes, DadosVenda.* FROM (")
            sbConsulta.AppendLine("     SELECT")
            sbConsulta.AppendLine("    CASE WHEN Tipo_Prc IN ('R', 'A') THEN ")
            sbConsulta.AppendLine("       (ValorCorrecao_prc + VlrPrincipal_Prc) ")
            sbConsulta.AppendLine("    Else ")
            sbConsulta.AppendLine("       ValorCorrecao_prc ")
            sbConsulta.AppendLine("    END AS ValorCorrecao, ")
            sbConsulta.AppendLine("    CASE WHEN Tipo_Prc IN ('R', 'A') THEN 0 ")
            sbConsulta.AppendLine("    Else ")
            sbConsulta.AppendLine("       ValPrincipalReal_Prc ")
            sbConsulta.AppendLine("    END AS ValorPrincipalReal, ")
            sbConsulta.AppendLine("    CASE WHEN Tipo_Prc IN ('R', 'A') THEN 0 ")
            sbConsulta.AppendLine("    Else ")
            sbConsulta.AppendLine("       VlrPrincipal_Prc ")
            sbConsulta.AppendLine("    END AS ValorPrincipal, * ")
            sbConsulta.AppendFormat("FROM {0} AS {1}", Consulta, NomeTabela)
            sbConsulta.AppendLine()
            sbConsulta.AppendLine(") DadosVenda")
        End If

        ' The join is applied outside DadosVenda. Rows whose Cliente_Prc has no match in Pessoas
        ' are left out of both modes.
        sbConsulta.AppendLine("INNER JOIN Pessoas ON Cliente_Prc = Cod_pes")

        Return sbConsulta.ToString

    End Function

    ''' <summary>
    ''' A partir deste método, será calculada a consulta do Receber/Recebido-
    ''' </summary>
    ''' <param name="Parametros">Objeto com os parâmetros de configuração do cálculo da parcela</param>
    ''' <param name="EmpresaObra">Filtro com as Empresas e Obras a serem calculadas</param>
    ''' <param name="FiltroComplementar">Filtros informados e persolizações do usuário </param>
    ''' <param name="BuscarDados">Informa se os dados de um cálculo já efetuado serão buscados</param>
    ''' <param name="RecalcularDados">Informa se os dados serão recalculados no tempo passado como parâmetro</param>
    ''' <param name="GravarDados">Informa se os dados serão gravados ou apenas retornados</param>
    ''' <param name="NomeTabela">Em caso que o parãmetro não tenha o número, será este o nome para a tabela temporária</param>
    ''' <returns>Consulta calculada</returns>
    Private Function CalcularParcelas(ByRef Parametros As ReceberRecebidaParamInfo, ByVal EmpresaObra As String, ByVal FiltroComplementar As String, ByVal FiltroPersonalizacao As String, _
        ByVal BuscarDados As Boolean, ByVal RecalcularDados As Boolean, ByVal GravarDados As Boolean, ByVal Usuario As String, ByRef NomeTabela As String, _
        ByVal NomeBD As String, ByVal composicaoReceita As String, ByVal usarNomeTabelaPassadaPorParametro As Boolean, ByVal tipoDataRecebimento As Byte) As String
        ' Decides what needs calculating. A list containing "/" (sale level) skips the parameter
        ' bookkeeping. Without a parameter number, a new parameter is recorded when GravarDados is
        ' set. With a number, the stored works are reused, checked or fully recalculated. The
        ' external calculator then runs on what is left, and the method returns the join fragment
        ' over the results table.
        Dim objConfig As Global.UAU.VendasProxy.ConfiguracaoParcelas
        Dim prmRetorno As UAUADODB.Recordset
        Dim objClasse As New Global.UAU.VendasProxy.CalculoParcela.CalculadorParcela
        Dim classeVenda As New Comp.GerVenda
        ' EmpresaObra is expected as comma-separated "empresa|obra" items, for example
        ' "1|OB01,1|OB02".
        Dim listaEOAUX As List(Of String) = EmpresaObra.Split(",").ToList
        Dim listaEOVerificar As New List(Of String)
        Dim classeTabelas As GerTabelasParcelas = New GerTabelasParcelas
        Dim empresaRecComposicaoDinamica As Short = 0
        Dim obraRecComposicaoDinamica As String = ""

        ' As parcelas que serão recalculadas, não podem ser filtradas às empresas e obras listadas, porém
        ' os campos Empresa e Obra que serão passados para gravar a tabela de recálculo, devem ser
        ' informados depois que todas as parcelas necessárias serem apresentadas
        If Not String.IsNullOrEmpty(composicaoReceita) Then
            ' With composicaoReceita set, the first item gives the company and work used for
            ' dynamic composition in the returned fragment. For "1|OB01", these are 1 and "OB01".
            empresaRecComposicaoDinamica = CShort(Split(EmpresaObra, "|")(0))
            obraRecComposicaoDinamica = Split(EmpresaObra, "|")(1)
        End If

        Try
            ' Items containing "/" name individual sales. For them, no parameter or work rows are
            ' read or written, and the items go straight to the calculator.
            If Not EmpresaObra.Contains("/") Then

                ' A zero number means no stored parameter, so nothing can be reused.
                If Parametros.Num_rrcp = 0 Then
                    If GravarDados Then
                        ' When the caller supplied a table name, it becomes the base of the
                        ' numbered table; otherwise the default base "ReceberRecebidaParcelas" is
                        ' used.
                        If usarNomeTabelaPassadaPorParametro Then
                            Parametros = GravarDadosReceberRecebidaParam(Parametros, Usuario, NomeBD, NomeTabela)
                        Else
                            Parametros = GravarDadosReceberRecebidaParam(Parametros, Usuario, NomeBD, String.Empty)
                        End If
                        ' Every requested work is registered as incomplete before the calculation,
                        ' so a run that stops part-way leaves them marked for another pass.
                        AtualizarListaDeObrasParametro(Parametros, listaEOAUX, False)
                        ' Handed back ByRef, so ConsultarReceberRecebidaNoTempo reads the numbered
                        ' table.
                        NomeTabela = Parametros.NomeTabela_rrcp
                    End If
                Else
                    ' Walks the works already stored under this parameter and classifies each one
                    ' that was also requested.
                    prmRetorno = BuscarEmpresasEObrasComParametros(Parametros.Num_rrcp).DefaultView
                    While Not prmRetorno.EOF
                        ' The key has to match the request format exactly, company and work joined
                        ' by "|", as in "1|OB01".
                        If listaEOAUX.Contains(prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Empresa_rrco).Value & "|" & prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Obra_rrco).Value) Then
                            ' With BuscarDados, a stored work leaves the full-recalculation list.
                            ' A complete work is checked only when RecalcularDados is set, and an
                            ' incomplete work is always checked. Without BuscarDados, every
                            ' requested work stays in the list and is recalculated in full.
                            If BuscarDados Then
                                If CBool(prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.ProcessamentoCompleto_rrco).Value) Then
                                    If RecalcularDados Then
                                        listaEOVerificar.Add(prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Empresa_rrco).Value & "|" & prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Obra_rrco).Value)
                                    End If
                                Else
                                    listaEOVerificar.Add(prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Empresa_rrco).Value & "|" & prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Obra_rrco).Value)
                                End If
                                listaEOAUX.Remove(prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Empresa_rrco).Value & "|" & prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Obra_rrco).Value)
                            End If
                        End If
                        ' Requested works that have no stored row are never removed, so they are
                        ' calculated in full.
                        prmRetorno.MoveNext()
                    End While

                    If GravarDados Then
                        ' Registers the works still due for full recalculation as incomplete. Rows
                        ' that already exist are updated in place.
                        AtualizarListaDeObrasParametro(Parametros, listaEOAUX, False)
                        NomeTabela = Parametros.NomeTabela_rrcp
                    End If

                    ' Verifica as parcelas que precisam ser recalculadas
                    If listaEOVerificar.Count > 0 Then
                        ' The returned items are single sales in the form "empresa|obra/venda".
                        ' They are added so that the calculator redoes only those sales within
                        ' already stored works.
                        listaEOAUX.AddRange(VerificarParcelasParaRecalculo(Parametros, listaEOVerificar, NomeBD))
                    End If
                End If
            End If

            ' An empty list means everything was reused. In that case the calculator does not run
            ' and only the query fragment is built.
            If listaEOAUX.Count > 0 Then
                Dim indice As Integer

                ' Deve sair "|" e entrar "-"
                For indice = 0 To listaEOAUX.Count - 1
                    ' Converts the items to the calculator's form: "1|OB01" becomes "1-OB01/" and
                    ' "1|OB01/35" becomes "1-OB01/35". The trailing "/" marks a whole work.
                    listaEOAUX.Item(indice) = listaEOAUX.Item(indice).Replace("|", "-")
                    If Not listaEOAUX.Item(indice).Contains("/") Then
                        listaEOAUX.Item(indice) &= "/"
                    End If
                Next

                ' Subscribing before the calculation starts lets its progress, alerts and
                ' pendencies reach this class's events.
                EventosCalculo = objClasse.CalculoEventos

                ' Reset for every run; only a pendency event can turn it back to False.
                CalculadoComSucesso = True

                ' The calculator receives the converted items joined by commas, for example
                ' "1-OB01/,1-OB02/35", together with the parameter's dates and flags, the table,
                ' the database and the complementary filter.
                objConfig = New Global.UAU.VendasProxy.ConfiguracaoParcelasReceberRecebidaGestao(Parametros.DataCalculo_rrcp, Parametros.DataVisao_rrcp, String.Join(",", listaEOAUX.ToArray), Parametros.Antecipacao_rrcp, _
                    Parametros.StatusPorDataConciliacao_rrcp, Parametros.BuscarParcRecDeVendasCanceladas_rrcp, Parametros.DataCancelamentoComoDataCalculo_rrcp, GravarDados, NomeTabela, NomeBD, FiltroComplementar, "")

                ' The cast assumes the created configuration is a
                ' ConfiguracaoParcelasReceberRecebida; if it were not, an InvalidCastException
                ' would be thrown here.
                CType(objConfig, Global.UAU.VendasProxy.ConfiguracaoParcelasReceberRecebida).TipoDataRecebimento = tipoDataRecebimento

                ' Adição para permitir composição dinâmica pelo DIOP
                CType(objConfig, Global.UAU.VendasProxy.ConfiguracaoParcelasReceberRecebida).RecebimentoOperacional = composicaoReceita

                If GravarDados Then
                    ' Recording mode: the calculator writes into the numbered table that
                    ' GravarDadosReceberRecebidaParam created.
                    objClasse.IniciarCalculoParcelas(objConfig)

                    ' Aqui será chamada a gravação das obras
                    If CalculadoComSucesso Then
                        ' Marks each distinct company/work as complete. "1-OB01/" splits into "1",
                        ' "OB01", "" and "1-OB01/35" into "1", "OB01", "35", and empresaObraAux
                        ' skips consecutive repeats of the same pair.
                        Dim empresaObraAux As String = ""
                        For indice = 0 To listaEOAUX.Count - 1
                            Dim parcelaTMP As String() = listaEOAUX.Item(indice).Replace("/", "-").Split("-")
                            If empresaObraAux <> parcelaTMP(0) & parcelaTMP(1) Then
                                ' Uses the update-only variant, so only works registered earlier
                                ' in this run or in an earlier run are flagged.
                                GravarDadosReceberRecebidaObrasSemInfo(CInt(parcelaTMP(0)), parcelaTMP(1), Parametros.Num_rrcp, Parametros.DataVisao_rrcp, True)
                                empresaObraAux = parcelaTMP(0) & parcelaTMP(1)
                            End If
                        Next
                    End If
                Else
                    ' Non-recording mode: an existing table keeps its other rows, and only the
                    ' requested pairs, narrowed by the filter, are cleared before the new rows are
                    ' written.
                    If classeTabelas.ExisteTabela(NomeTabela, NomeBD) Then
                        ' Exclui apenas as parcelas que vão ser recalculadas
                        For Each eo As String In EmpresaObra.Split(",")
                            ' Iterates the original "empresa|obra" items, not the converted list,
                            ' because ExcuirDadosQueSeraoRecalculados splits on "|".
                            ExcuirDadosQueSeraoRecalculados(NomeBD, NomeTabela, eo, FiltroComplementar)
                        Next
                    Else
                        ' Aqui a tabela não existe e será criada antes da gravação das obras
                        classeTabelas.CriarTabelaReceberRecebidaParcelas(NomeTabela, False, NomeBD)
                    End If

                    ' Runs the calculator into the table that was cleared or created just above.
                    objClasse.IniciarCalculoParcelas(objConfig)
                End If
            End If

            ' Builds the join over the fully qualified table, for example
            ' "Dados.dbo.TabelaReceberRecebida57". The user comparison is case-insensitive after
            ' ToUpper, so "suporte" also passes True.
            Return classeVenda.MontarINNERItensVenda(NomeBD & ".dbo." & NomeTabela, FiltroPersonalizacao, False, "", Parametros.DataVisao_rrcp, _
                 obraRecComposicaoDinamica, composicaoReceita, "", 0, 0, empresaRecComposicaoDinamica, Usuario.ToUpper.Equals("SUPORTE"), "", "")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the rows of one company/work from the results table. A sale-based filter is
    ''' rewritten onto installment columns first, so that only the rows about to be recalculated are
    ''' removed.
    ''' </summary>
    Private Sub ExcuirDadosQueSeraoRecalculados(ByVal NomeBD As String, ByVal NomeTabela As String, ByVal EmpresaObra As String, ByVal FiltroComplementar As String)
        Try
            Dim parcelasMetodos As New Repositorio.ContasReceber
            ' "1|OB01" gives "1" and "OB01", which are used directly as the company value and the
            ' quoted work.
            Dim listaEOAUX As List(Of String) = EmpresaObra.Split("|").ToList
            If String.IsNullOrEmpty(FiltroComplementar) Then
                FiltroComplementar = String.Empty
            Else
                ' For example, "Empresa_ven = 1 AND Num_ven = 35" becomes " AND (empresa_prc = 1
                ' and numvend_prc = 35)". The whole filter is lowercased before the column names
                ' are replaced.
                FiltroComplementar = FiltroComplementar.ToLower
                FiltroComplementar = FiltroComplementar.Replace("empresa_ven", "empresa_prc")
                FiltroComplementar = FiltroComplementar.Replace("obra_ven", "obra_prc")
                FiltroComplementar = FiltroComplementar.Replace("num_ven", "numvend_prc")

                FiltroComplementar = String.Format(" AND ({0})", FiltroComplementar)
            End If

            ' Uses the DELETE ... FROM form with the same qualified table twice. The optional
            ' filter clause is appended after the work condition.
            parcelasMetodos.ExecuteSql(String.Format("
DELETE FROM {0}.DBO.{1}
       FROM {2}.DBO.{3}
WHERE  Empresa_prc = {4}
   AND Obra_Prc   ='{5}'
   {6}", NomeBD, NomeTabela, NomeBD, NomeTabela, listaEOAUX(0), listaEOAUX(1), FiltroComplementar))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs four passes for each company/work pair. The first deletes sales with receipts up to the
    ''' view date; the second deletes rows whose sale left the sales view; the third deletes sales
    ''' with history registered after the row was stored; the fourth finds sales missing from the
    ''' results or not closed, deletes them and returns them. The earlier deletions feed the fourth
    ''' pass, whose LEFT JOINs then find those sales missing.
    ''' </summary>
    Private Function VerificarParcelasParaRecalculo(ByVal infoParametros As ReceberRecebidaParamInfo, ByVal EmpresaObra As List(Of String), ByVal NomeBD As String) As List(Of String)
        ' Em receber/recebido, havendo: Recebidas cujas vendas estão calculadas, porém, não estão mais no cálculo,
        ' mas não foi usado o botão Reprocessar Vendas na empresa/obra que será calculada,
        ' Parcelas que não estão mais na EST_PARC da base
        ' Vendas que são consideradas calculadas nos filtros, porém não estão na tabela temporária
        ' Vendas que estavam à vista, porém passaram para financiadas

        Dim StrBuilder As New System.Text.StringBuilder
        Dim prmRetorno As UAUADODB.Recordset
        Dim listaInstrucoes As New List(Of String)
        Dim listaEOcalcular As New List(Of String)
        ' Number of DELETE statements sent to the server together in one batch.
        Dim QtdFoldering As Integer = 500
        ' Used only to execute SQL; its rows are never loaded.
        Dim parametros As New ReceberRecebidaParam

        Try

            ' The 0% and 100% messages are sent once per call, while 50% is sent once per pair.
            RaiseEvent ExecutarProgresso(0, "Verificando parcelas que precisam ser recalculadas.")

            For Each eo As String In EmpresaObra
                ' "1|OB01" gives the company 1 and the work "OB01" used as literals in every pass.
                Dim EOarray As String() = eo.Split("|")

                ' Buscará as parcelas de recebidas em aberto que tenham sido liquidadas até a data de visão
                StrBuilder.AppendFormat("SELECT {0}, {1}, {2} FROM {3}.{4}.{5} ", _
                                        ContasReceber.ColumnNames.Empresa_prc, _
                                        ContasReceber.ColumnNames.Obra_Prc, _
                                        ContasReceber.ColumnNames.NumVend_prc, _
                                        NomeBD, "dbo", infoParametros.NomeTabela_rrcp)
                ' Pass one matches result rows to Recebidas on company, work, sale, installment,
                ' generated installment and type.
                StrBuilder.AppendLine()
                StrBuilder.AppendLine("INNER JOIN Recebidas ON ")
                StrBuilder.AppendFormat("Recebidas.Empresa_rec = {0}", ContasReceber.ColumnNames.Empresa_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Recebidas.Obra_rec = {0}", ContasReceber.ColumnNames.Obra_Prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Recebidas.NumVend_rec = {0}", ContasReceber.ColumnNames.NumVend_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Recebidas.NumParc_rec = {0}", ContasReceber.ColumnNames.NumParc_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Recebidas.NumParcGer_rec = {0}", ContasReceber.ColumnNames.NumParcGer_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Recebidas.Tipo_rec = {0}", ContasReceber.ColumnNames.Tipo_Prc)
                StrBuilder.AppendLine()
                ' The view date is written month first as a quoted literal, so the server has to
                ' read it in that order.
                StrBuilder.AppendFormat("WHERE Recebidas.Data_rec <= '{0}'", infoParametros.DataVisao_rrcp.ToString("MM/dd/yyyy"))
                StrBuilder.AppendLine()
                ' Foi feito este filtro, para garantir que não gere recálculo onde nunca foi calculado, pois ,nestes casos,
                ' é melhor para o usuário que ele faça o cálculo na visão anterior 
                StrBuilder.AppendLine("   AND Calculado_ven = 1")
                ' Only sales flagged as calculated are considered here.
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Recebidas.Empresa_rec = {0}", EOarray(0))
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Recebidas.Obra_rec = '{0}'", EOarray(1))
                StrBuilder.AppendLine()

                ' Grouping gives one row per sale, and therefore one DELETE per sale.
                StrBuilder.AppendFormat("GROUP BY {0}, {1}, {2}", ContasReceber.ColumnNames.Empresa_prc, ContasReceber.ColumnNames.Obra_Prc, ContasReceber.ColumnNames.NumVend_prc)

                prmRetorno = parametros.ExecuteSql(StrBuilder.ToString)
                While Not prmRetorno.EOF

                    ' The select has already run, so the builder can be reused for each DELETE.
                    StrBuilder.Clear()

                    StrBuilder.AppendFormat("DELETE FROM {0}.{1}.{2} ", _
                                       NomeBD, _
                                       "dbo", _
                                       infoParametros.NomeTabela_rrcp)
                    StrBuilder.AppendLine()
                    StrBuilder.AppendFormat("WHERE {0} = {1}", ContasReceber.ColumnNames.Empresa_prc, _
                                            prmRetorno.Fields(ContasReceber.ColumnNames.Empresa_prc).Value)
                    StrBuilder.AppendLine()
                    StrBuilder.AppendFormat("   AND {0} = '{1}'", ContasReceber.ColumnNames.Obra_Prc, _
                                            prmRetorno.Fields(ContasReceber.ColumnNames.Obra_Prc).Value)
                    StrBuilder.AppendLine()
                    StrBuilder.AppendFormat("   AND {0} = {1}", ContasReceber.ColumnNames.NumVend_prc, _
                                            prmRetorno.Fields(ContasReceber.ColumnNames.NumVend_prc).Value)

                    listaInstrucoes.Add(StrBuilder.ToString)

                    ' Executa de 500 em 500
                    If listaInstrucoes.Count = QtdFoldering Then
                        ExecutarSQLsLista(listaInstrucoes, parametros)
                        listaInstrucoes.Clear()
                    End If
                    prmRetorno.MoveNext()
                End While

                ' Executando as sobras da divisão da tabela
                If listaInstrucoes.Count > 0 Then
                    ExecutarSQLsLista(listaInstrucoes, parametros)
                    listaInstrucoes.Clear()
                End If

                StrBuilder.Clear()

                ' Verifica se foi feito um reprocessamento de vendas que afetaram a data de fechamento
                ' do plano de venda
                StrBuilder.AppendFormat(" DELETE {0}.{1}.{2} FROM {0}.{1}.{2}", _
                                        NomeBD, _
                                        "dbo", _
                                        infoParametros.NomeTabela_rrcp)
                ' Pass two is a single statement: result rows of the pair with no match in
                ' VwVendas_UNION_VendasRecebidas are deleted directly, with no batching.
                StrBuilder.AppendLine(" LEFT JOIN VwVendas_UNION_VendasRecebidas")
                StrBuilder.AppendFormat("   ON {0} = Empresa_ven ", _
                                        ContasReceber.ColumnNames.Empresa_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND {0} = Obra_ven ", _
                                        ContasReceber.ColumnNames.Obra_Prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND {0} = Num_ven ", _
                                        ContasReceber.ColumnNames.NumVend_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendLine(" WHERE Empresa_ven IS NULL ")
                StrBuilder.AppendFormat("   AND {0} = {1}", ContasReceber.ColumnNames.Empresa_prc, EOarray(0))
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND {0} = '{1}'", ContasReceber.ColumnNames.Obra_Prc, EOarray(1))

                parametros.ExecuteSql(StrBuilder.ToString)

                StrBuilder.Clear()

                ' Pass three compares columns row by row: it looks for history records dated up to
                ' the row's DataVisao_prc and registered on or after the row's DataCadastro_prc.
                StrBuilder.AppendLine("SELECT DISTINCT VendaHist.Empresa_vhist, VendaHist.Obra_vhist, VendaHist.NumVend_vhist ")
                StrBuilder.AppendLine("FROM VendaHist ")
                StrBuilder.AppendFormat("INNER JOIN {0}.{1}.{2}", _
                                       NomeBD, _
                                       "dbo", _
                                       infoParametros.NomeTabela_rrcp)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   ON  VendaHist.Empresa_vhist = {0}", _
                                        ContasReceber.ColumnNames.Empresa_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND VendaHist.Obra_vhist = {0}", _
                                        ContasReceber.ColumnNames.Obra_Prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND VendaHist.NumVend_vhist = {0}", _
                                        ContasReceber.ColumnNames.NumVend_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("WHERE VendaHist.DataMnt_vhist <= {0}", _
                                        ReceberRecebidaParcelas.ColumnNames.DataVisao_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND VendaHist.DataCad_vhist >= {0}", _
                                        ReceberRecebidaParcelas.ColumnNames.DataCadastro_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND VendaHist.Empresa_vhist = {0}", _
                                        EOarray(0))
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND VendaHist.Obra_vhist = '{0}'", _
                                        EOarray(1))

                prmRetorno = parametros.ExecuteSql(StrBuilder.ToString)
                While Not prmRetorno.EOF

                    StrBuilder.Clear()

                    StrBuilder.AppendFormat("DELETE FROM {0}.{1}.{2}", _
                                            NomeBD, _
                                            "dbo", _
                                            infoParametros.NomeTabela_rrcp)
                    StrBuilder.AppendLine()
                    StrBuilder.AppendFormat("WHERE {0} = {1}", ContasReceber.ColumnNames.Empresa_prc, EOarray(0))
                    StrBuilder.AppendLine()
                    StrBuilder.AppendFormat("   AND {0} = '{1}'", ContasReceber.ColumnNames.Obra_Prc, EOarray(1))
                    StrBuilder.AppendLine()
                    ' Each matching sale becomes one DELETE for that sale within the current pair.
                    StrBuilder.AppendFormat("   AND {0} = {1}", ContasReceber.ColumnNames.NumVend_prc, prmRetorno.Fields("NumVend_vhist").Value)

                    listaInstrucoes.Add(StrBuilder.ToString)

                    ' Executa de 500 em 500
                    If listaInstrucoes.Count = QtdFoldering Then
                        ExecutarSQLsLista(listaInstrucoes, parametros)
                        listaInstrucoes.Clear()
                    End If
                    prmRetorno.MoveNext()
                End While

                ' Executando as sobras da divisão da tabela
                If listaInstrucoes.Count > 0 Then
                    ExecutarSQLsLista(listaInstrucoes, parametros)
                    listaInstrucoes.Clear()
                End If

                StrBuilder.Clear()

                ' Pass four combines three sources with UNION ALL: Vendas up to the view date,
                ' VendasRecebidas with Status_VRec 3 up to the view date, and VendaHist records
                ' whose sale is no longer in Vendas. Each source keeps a sale only when it has no
                ' result row or FechouVenda_prc is 0.
                StrBuilder.AppendLine("SELECT Empresa_ven, Obra_ven, Num_ven")
                StrBuilder.AppendLine("FROM Vendas")
                StrBuilder.AppendFormat("LEFT JOIN {0}.{1}.{2}", _
                                        NomeBD, _
                                        "dbo", _
                                        infoParametros.NomeTabela_rrcp)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("ON Empresa_ven = {0}", ContasReceber.ColumnNames.Empresa_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Obra_ven = {0}", ContasReceber.ColumnNames.Obra_Prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Num_ven = {0}", ContasReceber.ColumnNames.NumVend_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("WHERE Empresa_ven = {0}", EOarray(0))
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Vendas.Obra_ven = '{0}'", EOarray(1))
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Vendas.Data_ven <= '{0}'", infoParametros.DataVisao_rrcp.ToString("MM/dd/yyyy"))
                ' There is no line break before this clause, but the leading space keeps it apart
                ' from the date literal.
                StrBuilder.AppendFormat(" AND ({0} IS NULL OR {1} = 0)", ContasReceber.ColumnNames.Empresa_prc, ReceberRecebidaParcelas.ColumnNames.FechouVenda_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendLine("UNION ALL")
                StrBuilder.AppendLine("SELECT Empresa_vrec, Obra_vrec, Num_vrec")
                StrBuilder.AppendLine("FROM VendasRecebidas")
                StrBuilder.AppendFormat("LEFT JOIN {0}.{1}.{2}", _
                                        NomeBD, _
                                        "dbo", _
                                        infoParametros.NomeTabela_rrcp)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   ON  VendasRecebidas.Empresa_vrec = {0}", ContasReceber.ColumnNames.Empresa_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND VendasRecebidas.Obra_VRec = {0}", ContasReceber.ColumnNames.Obra_Prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND VendasRecebidas.Num_VRec = {0}", ContasReceber.ColumnNames.NumVend_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("WHERE  VendasRecebidas.Empresa_vrec = {0}", EOarray(0))
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("  AND VendasRecebidas.Obra_VRec = '{0}'", EOarray(1))
                StrBuilder.AppendLine()
                StrBuilder.AppendLine("  AND VendasRecebidas.Status_VRec = 3 ")
                StrBuilder.AppendFormat("   AND VendasRecebidas.Data_VRec <= '{0}'", infoParametros.DataVisao_rrcp.ToString("MM/dd/yyyy"))
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("  AND ({0} IS NULL OR {1} = 0)", ContasReceber.ColumnNames.Empresa_prc, ReceberRecebidaParcelas.ColumnNames.FechouVenda_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendLine("UNION ALL")
                StrBuilder.AppendLine("SELECT Empresa_vhist, Obra_vhist, NumVend_vhist")
                StrBuilder.AppendLine("FROM VendaHist")
                StrBuilder.AppendFormat("LEFT JOIN {0}.{1}.{2}", _
                                       NomeBD, _
                                       "dbo", _
                                       infoParametros.NomeTabela_rrcp)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   ON Empresa_vhist = {0} ", ContasReceber.ColumnNames.Empresa_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Obra_vhist = {0}", ContasReceber.ColumnNames.Obra_Prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND NumVend_vhist = {0}", ContasReceber.ColumnNames.NumVend_prc)
                StrBuilder.AppendLine()
                StrBuilder.AppendLine("LEFT JOIN Vendas")
                StrBuilder.AppendLine("   ON Empresa_ven = Empresa_vhist")
                StrBuilder.AppendLine("   AND Obra_ven = Obra_vhist")
                StrBuilder.AppendLine("   AND Num_ven = NumVend_vhist")
                StrBuilder.AppendFormat("WHERE Empresa_vhist = {0}", EOarray(0))
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND Obra_vhist = '{0}' ", EOarray(1))
                StrBuilder.AppendLine()
                StrBuilder.AppendFormat("   AND DataVen_vhist <= '{0}'", infoParametros.DataVisao_rrcp.ToString("MM/dd/yyyy"))
                StrBuilder.AppendLine()
                StrBuilder.AppendLine("   AND Empresa_ven IS NULL")
                StrBuilder.AppendFormat("   AND ( {0} IS NULL OR {1} = 0)", ContasReceber.ColumnNames.Empresa_prc, ReceberRecebidaParcelas.ColumnNames.FechouVenda_prc)

                ' The column names of the combined result come from the first select, which is why
                ' the loop reads Empresa_ven, Obra_ven and Num_ven.
                prmRetorno = parametros.ExecuteSql(StrBuilder.ToString)

                RaiseEvent ExecutarProgresso(50, "Verificando parcelas que precisam ser recalculadas.")

                ' Remembers the last pair marked incomplete so that consecutive rows of the same
                ' pair do not repeat the update. Rows of one pair that are not adjacent repeat an
                ' update that sets the same value.
                Dim EOPrec As String = ""
                While Not prmRetorno.EOF
                    ' UNION ALL and multiple history records can return a sale more than once, and
                    ' the key "empresa|obra/venda" (for example "1|OB01/35") makes each sale get
                    ' one DELETE and one list entry.
                    If Not listaEOcalcular.Contains(prmRetorno.Fields("Empresa_ven").Value & "|" & _
                                                    prmRetorno.Fields("Obra_ven").Value & "/" & _
                                                    prmRetorno.Fields("Num_ven").Value) Then
                        StrBuilder.Clear()

                        StrBuilder.AppendFormat("DELETE FROM {0}.{1}.{2} ", _
                                                NomeBD, _
                                        "dbo", _
                                        infoParametros.NomeTabela_rrcp)
                        StrBuilder.AppendLine()
                        StrBuilder.AppendFormat("WHERE {0} = {1}", ContasReceber.ColumnNames.Empresa_prc, prmRetorno.Fields("Empresa_ven").Value)
                        StrBuilder.AppendLine()
                        StrBuilder.AppendFormat("   AND {0} = '{1}'", ContasReceber.ColumnNames.Obra_Prc, prmRetorno.Fields("Obra_ven").Value)
                        StrBuilder.AppendLine()
                        StrBuilder.AppendFormat("   AND {0} = {1} ", ContasReceber.ColumnNames.NumVend_prc, prmRetorno.Fields("Num_ven").Value)
                        StrBuilder.AppendLine()

                        listaInstrucoes.Add(StrBuilder.ToString)

                        ' Executa de 500 em 500
                        If listaInstrucoes.Count = QtdFoldering Then
                            ExecutarSQLsLista(listaInstrucoes, parametros)
                            listaInstrucoes.Clear()
                        End If

                        ' Entries in this list use the "empresa|obra/venda" form that
                        ' CalcularParcelas turns into "empresa-obra/venda".
                        listaEOcalcular.Add(prmRetorno.Fields("Empresa_ven").Value & "|" & _
                                                        prmRetorno.Fields("Obra_ven").Value & "/" & _
                                                        prmRetorno.Fields("Num_ven").Value)

                        ' Aqui, enquanto o foldering está sendo efetuado na execução de SQLs acima, as obras que terão parcelas terão como minimo o processamento igual ao parâmetro iniciado
                        ' porém, se por algum motivo, a rotina for interrompida, a obra será identificada e processada. Isto evita então que este cálculo não seja refeito caso a rotina seja interrompida
                        If EOPrec <> prmRetorno.Fields("Empresa_ven").Value & "|" & prmRetorno.Fields("Obra_ven").Value Then
                            ' Marking the work incomplete while its sales are being removed means
                            ' an interruption leaves it flagged for recalculation on the next run.
                            GravarDadosReceberRecebidaObrasSemInfo(prmRetorno.Fields("Empresa_ven").Value, prmRetorno.Fields("Obra_ven").Value, infoParametros.Num_rrcp, infoParametros.DataVisao_rrcp, False)
                            EOPrec = prmRetorno.Fields("Empresa_ven").Value & "|" & prmRetorno.Fields("Obra_ven").Value
                        End If

                    End If
                    prmRetorno.MoveNext()
                End While

                ' Executando as sobras da divisão da tabela
                If listaInstrucoes.Count > 0 Then
                    ' Sends the leftover DELETE statements of pass four for this pair.
                    ExecutarSQLsLista(listaInstrucoes, parametros)
                    listaInstrucoes.Clear()
                End If

                StrBuilder.Clear()

            Next

            RaiseEvent ExecutarProgresso(100, "")

            ' Holds only the sales found in pass four, across all pairs; the deletions of the
            ' other passes are not listed.
            Return listaEOcalcular

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Joins the statements with ";" and sends them to the server as one batch. An empty list gives
    ''' an empty string, and nothing is sent.
    ''' </summary>
    Private Sub ExecutarSQLsLista(ByVal lista As List(Of String), ByRef parametros As ReceberRecebidaParam)
        Dim sql As String

        Try
            sql = String.Join(";", lista.ToArray)

            If sql <> "" Then
                parametros.ExecuteSql(sql)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Stores installments that were already calculated elsewhere. It ensures there is a parameter,
    ''' clears the requested works that are stored, copies the rows from TabelaTemporariaBD into the
    ''' parameter's table, and records those works as complete.
    ''' </summary>
    Public Sub GravarDadosReceberRecebidaTabela(ByVal infoParametros As ReceberRecebidaParamInfo, ByVal EmpresaObra As String, ByVal Usuario As String, ByVal TabelaTemporariaBD As String, ByVal NomeBD As String)
        Dim prmEmpresaObras As New ReceberRecebidaObras
        Dim prmRetorno As UAUADODB.Recordset
        ' Expects comma-separated "empresa|obra" items.
        Dim listaEOAUX As List(Of String) = EmpresaObra.Split(",").ToList
        Dim classeFechamento As New GerFechamFiscal
        Dim prmParcelas As New ReceberRecebidaParcelas

        Try
            ' Without a number, a new parameter and its numbered table are created, and the
            ' returned info replaces the input so its number and table are used below.
            If infoParametros.Num_rrcp = 0 Then
                'Cria o Parâmetro
                infoParametros = GravarDadosReceberRecebidaParam(infoParametros, Usuario, NomeBD, String.Empty)
            Else
                prmRetorno = BuscarEmpresasEObrasComParametros(infoParametros.Num_rrcp).DefaultView
                While Not prmRetorno.EOF
                    ' Only works that are both stored and requested are cleared; requested works
                    ' without a stored row have nothing to remove.
                    If listaEOAUX.Contains(prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Empresa_rrco).Value & "|" & prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Obra_rrco).Value) Then
                        ExcluirDadosReceberRecebidaParcelas(infoParametros, prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Empresa_rrco).Value, prmRetorno.Fields(ReceberRecebidaObras.ColumnNames.Obra_rrco).Value, NomeBD)
                    End If
                    prmRetorno.MoveNext()
                End While
            End If

            ' The entity is bound to the parameter's table and database. Once GravarDados has
            ' copied the rows, the works are upserted with CompletouProcessamento True.
            prmParcelas = New ReceberRecebidaParcelas(infoParametros.NomeTabela_rrcp, NomeBD)

            ' Grava as parcelas
            prmParcelas.GravarDados(infoParametros, TabelaTemporariaBD)

            ' Grava as Obras com parâmetro e alimentadas
            AtualizarListaDeObrasParametro(infoParametros, listaEOAUX, True)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Upserts one work row per item with the given completion flag and the parameter's number.
    ''' CalcularParcelas passes False and GravarDadosReceberRecebidaTabela passes True.
    ''' </summary>
    Private Sub AtualizarListaDeObrasParametro(ByVal parametros As ReceberRecebidaParamInfo, ByVal Lista As List(Of String), ByVal CompletouProcessamento As Boolean)
        Try
            For Each eo As String In Lista
                ' "1|OB01" gives the company 1 (through CInt) and the work "OB01"; an item without
                ' "|" makes the index throw.
                Dim apartEO As String() = eo.Split("|")
                'Grava TODAS as obras que serão calculadas no novo parâmetro, com processamento incompleto
                GravarDadosReceberRecebidaObras(CInt(apartEO(0)), apartEO(1), parametros.Num_rrcp, parametros.DataVisao_rrcp, CompletouProcessamento)
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' A partir deste evento, é retornado o ID da conexão
    ''' Método usado pelo SqlServer para identificar a conexão
    ''' </summary>
    Private Function IDConexao() As Integer
        ' @@SPID returns the SQL Server session id of the connection that ExecuteSql uses. The
        ' constructor uses it to build a table name that differs per session.
        Dim idParam As New ReceberRecebidaParam
        Dim prmRetorno As UAUADODB.Recordset

        Const Sql = "SELECT @@SPID AS ID"

        prmRetorno = idParam.ExecuteSql(Sql)

        If Not prmRetorno.EOF Then
            ' Converts through ToString so the value is parsed as an integer whatever its field
            ' type; when no row comes back, 0 is returned.
            Return CInt(prmRetorno.Fields("ID").Value.ToString)
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' A partir deste evento, serão excluídos os registros da tabela ReceberRecebidaParcelas dos dados passado como parâmetros
    ''' </summary>
    ''' <param name="Empresa">Empresa que será excluída as parcelas calculadas</param>
    ''' <param name="Obra">Obra que será excluída as parcelas calculadas</param>
    Private Sub ExcluirDadosReceberRecebidaParcelas(ByVal infoParametro As ReceberRecebidaParamInfo, ByVal Empresa As String, ByVal Obra As String, ByVal NomeBD As String)
        ' The entity is bound to this parameter's table and database, so ExcluirDados removes rows
        ' only from that table.
        Dim objParcelas As New ReceberRecebidaParcelas(infoParametro.NomeTabela_rrcp, NomeBD)
        Dim strSQL As New System.Text.StringBuilder

        Try

            objParcelas.ExcluirDados(Empresa, Obra)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Records that Dispose has run; Dispose(Boolean) sets it even on repeated calls.
    ''' </summary>
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The disposing branch is empty, so disposal only sets the flag.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
    End Sub


    ''' <summary>
    ''' Forwards each progress notification from the calculator unchanged to this class's
    ''' subscribers.
    ''' </summary>
    Private Sub _EventosCalculo_ExecutarAcao(ByVal sender As Global.UAU.VendasProxy.CalculoParcela.Eventos.CalculoParcelaEventos, ByVal e As Global.UAU.VendasProxy.CalculoParcela.Eventos.ExecutarAcaoEventArgs) Handles EventosCalculo.ExecutarAcao
        RaiseEvent ExecutarProgresso(e.Progresso, e.Mensagem)
    End Sub

    ''' <summary>
    ''' Alerts are only forwarded; they leave CalculadoComSucesso as it is, so works can still be
    ''' marked complete.
    ''' </summary>
    Private Sub EventosCalculo_ExecutarAlerta(ByVal sender As Global.UAU.VendasProxy.CalculoParcela.Eventos.CalculoParcelaEventos, ByVal e As Global.UAU.VendasProxy.CalculoParcela.Eventos.PendenciasExecucaoEventArgs) Handles EventosCalculo.ExecutarAlerta
        RaiseEvent ExecutarAlerta(e.TodasMensagens)
    End Sub

    ''' <summary>
    ''' A pendency is forwarded and marks the current calculation as failed.
    ''' </summary>
    Private Sub EventosCalculo_PendenciasExecucao(ByVal sender As Global.UAU.VendasProxy.CalculoParcela.Eventos.CalculoParcelaEventos, ByVal e As Global.UAU.VendasProxy.CalculoParcela.Eventos.PendenciasExecucaoEventArgs) Handles EventosCalculo.PendenciasExecucao
        RaiseEvent ExecutarPendencias(e.TodasMensagens)
        ' CalcularParcelas reads this flag after IniciarCalculoParcelas, and False stops the works
        ' from being flagged as complete.
        CalculadoComSucesso = False
    End Sub

#End Region

End Class
End Namespace
