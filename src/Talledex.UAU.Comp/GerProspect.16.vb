Imports System
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAU.BoletoRegistroOnLine.Registro
Imports UAU.Dal.Contracts
Imports UAU.Dal.Contracts.Documentacao
Imports UAU.Seguranca
Imports System.ComponentModel.DataAnnotations
Imports UAU.TeldeLin
Imports UAU.EmprestimoFolha.SeniorSistema.Estruturas
Partial Public Class GerProspect
    Implements IDisposable
    Private ReadOnly ContextoUsoLGPD As New TipoContexto
    Private disposedValue As Boolean = False

#Region "GrupoRelacionamento"

    ''' <summary>
    ''' Efetua o processo de exclusão dos dados que serão removidos na tabeal de Grupo de Relacionamento
    ''' </summary>
    ''' <param name="intNumProsp"> [int] Dados para exclusão </param>
    ''' <param name="intNumGrlc"> [int] Dados para exclusão </param>
    ''' <param name="intNumPgr"> [int] Dados para exclusão </param>
    ''' <param name="intNumRlc"> [int] Dados para exclusão </param>
    ''' <param name="intNumAcomp"> [int] Dados para exclusão </param>
    ''' <remarks>
    ''' Método responsável por apagar os dados das tabelas de AgrupRelacionamento, AgrupamentoRelacionamento e GrupoRelacionamento.
    ''' </remarks>
    Public Sub GerenciarExclusaoGrupoRelacionamento(ByVal intNumProsp As Integer, _
                                                    ByVal intNumGrlc As Integer, _
                                                    ByVal intNumPgr As Integer, _
                                                    ByVal intNumRlc As Integer, _
                                                    ByVal intNumAcomp As Integer)

        ' The deletes share the thread's transaction manager, so the private delete helpers
        ' called below run inside the same transaction.
        Dim tr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            ' Everything from here to the commit is atomic. If any delete throws, nothing
            ' removed so far is kept.
            tr.BeginTransaction()

            'Apagar Acompanhamento se houver
            ExcluirAcompanhamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)

            'Todos os Agrup_Relacionamento terão que ser excluídos
            'Se for informado num_rlc, então o sp de exclusão de agrup_relacionamento só apagará o registro com o relacionamento informado, caso contrário
            'Apagará todas as ocorrêcias do grupo de relacionamento selecionado
            ExcluirAgrupRelacionamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr, intNumRlc)

            'Excluir grupo de relacionamento
            ExcluirGrupoRelacionamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr)

            ' The group row is deleted last, after the follow-up and relationship rows that
            ' carry the same prospect, group and group-of-prospect numbers.
            tr.CommitTransaction()
        Catch ex As Exception
            ' The rollback must run before the rethrow, or the thread's transaction would stay
            ' open after the failure.
            tr.RollbackTransaction()
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Retorna informações da tabela Grupo de Relacionamento.
    ''' </summary>
    ''' <param name="intNumProspect"> [int] Filtro Prospect </param>
    ''' <param name="intNumGrupo"> [int] Filtro Grupo Relacionamento </param>
    ''' <param name="intNumGrupoProspect"> [int] Filtro Grupo de Relacionamento do Prospect </param>
    ''' <returns> 
    ''' Retorna um objeto no formato ProspectGrupoRelacionamento carregado pela chave primária informada.
    ''' </returns>
    Public Function ConsultarGrupoDeRelacionamentoDoProspectPorChave(ByVal intNumProspect As Integer, ByVal intNumGrupo As Integer, ByVal intNumGrupoProspect As Integer) As ProspectGrupoRelacionamento
        Try

            Using prspGrupoRele = New ProspectGrupoRelacionamento

                ' The argument order is group, prospect, group-of-prospect. This differs from
                ' the method's own parameter order, so the arguments must not be swapped when
                ' the call is edited.
                prspGrupoRele.LoadByPrimaryKey(intNumGrupo, intNumProspect, intNumGrupoProspect)

                Return prspGrupoRele

            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Consultar os Grupos de Relacionamento do Prospect pelo Numero do Grupo
    ''' </summary>
    Public Function ConsultarGrupoDeRelacionamentoDoProspectPorNumGrupo(ByVal intNumGrupo As Integer)
        Try

            Using prspGrupoRele = New ProspectGrupoRelacionamento

                ' Only the group number is filtered, so rows from every prospect that uses
                ' this group are returned.
                prspGrupoRele.Where.NumGrlc_pgr.Value = intNumGrupo
                prspGrupoRele.Query.Load("AND")

                Return prspGrupoRele

            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Retorna as informações do Grupo de Relacionamento
    ''' </summary>
    ''' <param name="intNumProspect"> [int] Filtro Prospect </param>
    ''' <param name="intNumGrupo"> [int] Filtro Grupo de Relacionamento </param>
    ''' <param name="intNumGrupoProspect"> [int] Filtro Grupo de Relacionamento do Prospect </param>
    ''' <returns> 
    ''' Retorna um objeto no formato ProspectGrupoRelacionamento com os registros encontrados.
    ''' </returns>
    Public Function ConsultarGrupoDeRelacionamentoDoProspect(ByVal intNumProspect As Integer, ByVal intNumGrupo As Integer, ByVal intNumGrupoProspect As Integer) As ProspectGrupoRelacionamento
        Try

            Using prspGrupoRele = New ProspectGrupoRelacionamento

                ' An inner join drops any prospect group row that has no matching
                ' GrupoRelacionamento row.
                prspGrupoRele.Joins.Add("GrupoRelacionamento", JoinParameter.enumJoinType.InnerJoin)
                prspGrupoRele.Joins("GrupoRelacionamento").NumGrlc_pgr.JoinColumn = "Num_grlc"
                prspGrupoRele.Joins("GrupoRelacionamento").AddResultColumn("Num_grlc")
                prspGrupoRele.Joins("GrupoRelacionamento").AddResultColumn("Descr_grlc")

                prspGrupoRele.Where.NumProsp_pgr.Value = intNumProspect
                prspGrupoRele.Where.NumGrlc_pgr.Value = intNumGrupo
                prspGrupoRele.Where.Num_pgr.Value = intNumGrupoProspect
                prspGrupoRele.Query.Load("AND")

                Return prspGrupoRele

            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Consulta na tabela de GrupoRelacionamento do Prospect, todas as combinações possiveis de empresa e obra possiveis, de acordo com o parametro enviado
    ''' </summary>
    Public Function ConsultarGrupoDeRelacionamentoPorEmpresaObra(ByVal strEmpresaObra As String, ByVal intNumProsp As Integer, ByVal EnumVisao As EnumVisaoProsp) As ProspectGrupoRelacionamento
        ' The object is built outside the Try, so it is the same instance that gets returned
        ' after the load.
        Dim prospGrupoRele As New ProspectGrupoRelacionamento

        Try

            prospGrupoRele.Query.AddResultColumn("Empresa_pgr")
            prospGrupoRele.Query.AddResultColumn("Obra_pgr")
            ' Single quotes are doubled so the list stays inside the SQL string literal. The
            ' text stops after Obra_pgr, so the Equal operand and the trailing "obra)" finish
            ' the comparison and close the EXISTS subquery.
            prospGrupoRele.Query.AddWhereParemeter(WhereParameter.Conj.AND_, _
                                           "EXISTS (SELECT * FROM fn_listempobr('" + Replace(strEmpresaObra, "'", "''") + "',',') WHERE Empresa_pgr = empresa AND Obra_pgr", _
                                           SqlDbType.VarChar, WhereParameter.Operand.Equal, "", "obra)")
            ' Rows are restricted to this prospect and to an empresa/obra pair found in the
            ' supplied list.
            prospGrupoRele.Where.NumProsp_pgr.Value = intNumProsp
            ' Only EmAndamento (no end date) and Encerrado (end date set) add a filter. Any
            ' other view value returns open and closed groups together.
            Select Case EnumVisao
                Case EnumVisaoProsp.EmAndamento
                    prospGrupoRele.Where.DataFim_pgr.Operator() = WhereParameter.Operand.IsNull
                Case EnumVisaoProsp.Encerrado
                    prospGrupoRele.Where.DataFim_pgr.Operator() = WhereParameter.Operand.IsNotNull
            End Select

            ' Grouping by both columns returns each empresa/obra pair once, however many
            ' groups the prospect has on it.
            prospGrupoRele.Query.AddGroupBy("Empresa_pgr")
            prospGrupoRele.Query.AddGroupBy("Obra_pgr")

            prospGrupoRele.Query.AddOrderBy("Empresa_pgr", WhereParameter.Dir.ASC)
            prospGrupoRele.Query.AddOrderBy("Obra_pgr", WhereParameter.Dir.ASC)

            prospGrupoRele.Query.Load("AND")
            Return prospGrupoRele

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna as informações do Grupo de Relacionamento de acordo com o número do prospect, descrição do grupo de relacionamento, empresa e obra
    ''' </summary>
    ''' <remarks>Consulta na tabela de GrupoRelacionamento do Prospect, os dados</remarks>
    Public Function ConsultarGrupoDeRelacionamentoSemEmpresaObra(ByVal intNumProsp As Integer, ByVal blnTodos As Boolean, ByVal EnumVisao As EnumVisaoProsp) As ProspectGrupoRelacionamento
        Dim prspGrupoRele As New ProspectGrupoRelacionamento

        Try
            ' An inner join means a group without a GrupoRelacionamento row is left out. The
            ' company and site joins below are left joins, so rows without them are kept with
            ' empty descriptions.
            prspGrupoRele.Joins.Add("GrupoRelacionamento", JoinParameter.enumJoinType.InnerJoin)
            prspGrupoRele.Joins("GrupoRelacionamento").NumGrlc_pgr.JoinColumn = "Num_grlc"
            prspGrupoRele.Joins("GrupoRelacionamento").AddResultColumn("Descr_grlc")

            prspGrupoRele.Joins.Add("Empresas", JoinParameter.enumJoinType.LeftJoin)
            prspGrupoRele.Joins("Empresas").Empresa_pgr.JoinColumn = "Codigo_emp"
            prspGrupoRele.Joins("Empresas").AddResultColumn("Desc_emp")

            prspGrupoRele.Joins.Add("Obras", JoinParameter.enumJoinType.LeftJoin)
            ' The site is matched on both code and company, so a site code is looked up only
            ' within its own company.
            prspGrupoRele.Joins("Obras").Obra_pgr.JoinColumn = "Cod_obr"
            prspGrupoRele.Joins("Obras").Empresa_pgr.JoinColumn = "Empresa_obr"
            prspGrupoRele.Joins("Obras").AddResultColumn("Descr_obr")

            prspGrupoRele.Where.NumProsp_pgr.Value = intNumProsp
            ' When blnTodos is False, only groups with no site are returned. When it is True,
            ' groups with and without a site are returned.
            If Not blnTodos Then
                prspGrupoRele.Where.Obra_pgr.Operator = WhereParameter.Operand.IsNull
            End If
            ' Other view values add no end-date filter.
            Select Case EnumVisao
                Case EnumVisaoProsp.EmAndamento
                    prspGrupoRele.Where.DataFim_pgr.Operator() = WhereParameter.Operand.IsNull
                Case EnumVisaoProsp.Encerrado
                    prspGrupoRele.Where.DataFim_pgr.Operator() = WhereParameter.Operand.IsNotNull
            End Select

            ' Ordering by group-of-prospect number and then group number gives a stable order
            ' for the caller.
            prspGrupoRele.Query.AddOrderBy("Num_pgr", WhereParameter.Dir.ASC)
            prspGrupoRele.Query.AddOrderBy("NumGrlc_pgr", WhereParameter.Dir.ASC)
            prspGrupoRele.Query.Load("AND")
            Return prspGrupoRele

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna as informações do Grupo de Relacionamento de acordo com o número do prospect, descrição do grupo de relacionamento, empresa e obra
    ''' </summary>
    ''' <remarks>Consulta na tabela de GrupoRelacionamento do Prospect, os dados</remarks>
    Public Function ConsultarGrupoDeRelacionamentoDeUmaEmpresaObra(ByVal intNumProsp As Integer, ByVal intEmpresa As Integer, ByVal strObra As String,
                                                                   ByVal EnumVisao As EnumVisaoProsp) As ProspectGrupoRelacionamento
        Dim prspGrupoRele As New ProspectGrupoRelacionamento

        Try
            ' Only these three columns are loaded. Descr_grlc comes from the
            ' GrupoRelacionamento join.
            prspGrupoRele.Query.AddResultColumn("NumGrlc_pgr")
            prspGrupoRele.Query.AddResultColumn("Num_pgr")
            prspGrupoRele.Query.AddResultColumn("Descr_grlc")

            prspGrupoRele.Joins.Add("GrupoRelacionamento", JoinParameter.enumJoinType.InnerJoin)
            prspGrupoRele.Joins("GrupoRelacionamento").NumGrlc_pgr.JoinColumn = "Num_grlc"

            prspGrupoRele.Where.NumProsp_pgr.Value = intNumProsp
            prspGrupoRele.Where.Empresa_pgr.Value = intEmpresa
            ' Company and site must both match exactly. A group with no site will not match a
            ' non-empty strObra.
            prspGrupoRele.Where.Obra_pgr.Value = strObra

            ' Other view values add no end-date filter.
            Select Case EnumVisao
                Case EnumVisaoProsp.EmAndamento
                    prspGrupoRele.Where.DataFim_pgr.Operator() = WhereParameter.Operand.IsNull
                Case EnumVisaoProsp.Encerrado
                    prspGrupoRele.Where.DataFim_pgr.Operator() = WhereParameter.Operand.IsNotNull
            End Select

            prspGrupoRele.Query.AddOrderBy("Num_pgr", WhereParameter.Dir.ASC)
            prspGrupoRele.Query.AddOrderBy("NumGrlc_pgr", WhereParameter.Dir.ASC)
            prspGrupoRele.Query.Load("AND")
            Return prspGrupoRele

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o grupo de relacionamento esta fechado
    ''' se não estiver fechado, o sistema não permite gerar o contrato do prospect
    ''' </summary>
    Public Function VerificarSeGrupoEstaFechado(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer) As Boolean
        Try
            Dim prspGrupoRele As New ProspectGrupoRelacionamento

            ' A group counts as closed only when its row has an end date. A missing row and an
            ' open row both give False.
            prspGrupoRele.Where.DataFim_pgr.Operator = WhereParameter.Operand.IsNotNull
            prspGrupoRele.Where.NumProsp_pgr.Value = intNumProsp
            prspGrupoRele.Where.NumGrlc_pgr.Value = intNumGrlc
            prspGrupoRele.Where.Num_pgr.Value = intNumPgr
            prspGrupoRele.Query.Load("AND")

            ' EOF is False only if at least one row matched, so any matching closed row
            ' returns True.
            If Not prspGrupoRele.UAURecordset.EOF Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Agrupamento de Grupo de Relacionamento"

    ''' <summary>
    ''' Insere os dados do agrupamento de grupo de relacionamento.
    ''' </summary>
    ''' <param name="InfoProspAgrupRel"> [ProspectAgrupRelacionamentoInfo] Estrutura contendo os dados do prospect agrupamento do relacionamento </param>
    Public Sub InserirAgrupRelacionamentoDoProspect(ByVal InfoProspAgrupRel As ProspectAgrupRelacionamentoInfo)
        Try

            Using pspAtend = New ProspectAgrupRelacionamento()
                pspAtend.Insert(InfoProspAgrupRel)

            End Using

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Atualiza os dados do agrupamento de grupo de relacionamento.
    ''' </summary>
    ''' <param name="InfoProspAgrupRel"> [ProspectAgrupRelacionamentoInfo] Estrutura contendo os dados do prospect agrupamento do relacionamento </param>
    Public Sub AlterarAgrupRelacionamentoDoProspect(ByVal InfoProspAgrupRel As ProspectAgrupRelacionamentoInfo)
        Try

            Using pspAtend = New ProspectAgrupRelacionamento()
                pspAtend.Alter(InfoProspAgrupRel)

            End Using

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Método que apaga as informações do agrupamento do relacionamento
    ''' </summary>
    Private Sub ExcluirAgrupRelacionamentoDoProspect(ByVal intNumProsp As Integer, _
                                          ByVal intNumGrlc As Integer, _
                                          ByVal intNumPgr As Integer, _
                                          ByVal intNumRlc As Integer)
        Try

            Dim pspAgrupRele As New ProspectAgrupRelacionamento

            ' The prospect, group and group-of-prospect numbers are always applied, so a
            ' delete never reaches past a single prospect group.
            pspAgrupRele.Where.NumProsp_par.Value = intNumProsp
            pspAgrupRele.Where.NumGrlc_par.Value = intNumGrlc
            pspAgrupRele.Where.NumPgr_par.Value = intNumPgr
            ' With zero or a negative number no relationship filter is set, and every
            ' relationship of the group is deleted.
            If intNumRlc > 0 Then
                pspAgrupRele.Where.NumRlc_par.Value = intNumRlc
            End If

            ' The delete is issued straight from the where filters. No row is loaded first.
            pspAgrupRele.Query.DeleteFromQuery("AND")

        Catch ex As Exception

            Throw

        End Try
    End Sub

#End Region

#Region "Relacionamento"

    ''' <summary>
    ''' Efetua o processo de exclusão dos dados que serão removidos na tabeal de Relacionamento
    ''' </summary>
    ''' <param name="intNumProsp"> [int] Dados para exclusão </param>
    ''' <param name="intNumGrlc"> [int] Dados para exclusão </param>
    ''' <param name="intNumPgr"> [int] Dados para exclusão </param>
    ''' <param name="intNumRlc"> [int] Dados para exclusão </param>
    ''' <param name="intNumAcomp"> [int] Dados para exclusão </param>
    ''' <remarks>
    ''' Método responsável por apagar os dados das tabelas de AgrupRelacionamento, AgrupamentoRelacionamento e Acompanhamento.
    ''' </remarks>
    Public Sub GerenciarExclusaoRelacionamento(ByVal intNumProsp As Integer, _
                                                    ByVal intNumGrlc As Integer, _
                                                    ByVal intNumPgr As Integer, _
                                                    ByVal intNumRlc As Integer, _
                                                    ByVal intNumAcomp As Integer)

        ' This shares the thread's transaction, as in the group delete.
        Dim tr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            ' The follow-up delete and the relationship delete commit together or not at all.
            tr.BeginTransaction()

            'Apagar Acompanhamento se houver
            ExcluirAcompanhamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr, intNumRlc, intNumAcomp)

            'Todos os Agrup_Relacionamento terão que ser excluídos  dos relacionamentos excluidos, caso o relacionnamento excluido seja o ultimo,
            'ou todos
            ExcluirAgrupRelacionamentoDoProspect(intNumProsp, intNumGrlc, intNumPgr, intNumRlc)

            ' Unlike the group delete, the prospect group row itself is not removed here.
            tr.CommitTransaction()
        Catch ex As Exception
            ' The rollback must run before the rethrow so the thread's transaction is not left
            ' open.
            tr.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Retorna informações da tabela Relacionamento.
    ''' </summary>
    ''' <param name="intNumProspect"> [int] Filtro Prospect </param>
    ''' <param name="intNumGrupo"> [int] Filtro Grupo Relacionamento </param>
    ''' <param name="intNumGrupoProspect"> [int] Filtro Grupo de Relacionamento do Prospect </param>
    ''' <param name="intNumRelacionamento"> [int] Filtro Relacionamento </param>
    ''' <returns> 
    ''' Retorna um objeto no formato ProspectAgrupRelacionamento carregado pela chave primária informada.
    ''' </returns>
    Public Function ConsultarAgrupRelacionamentoDoProspectPorChave(ByVal intNumProspect As Integer, _
                                         ByVal intNumGrupo As Integer, ByVal intNumGrupoProspect As Integer, _
                                         ByVal intNumRelacionamento As Integer) As ProspectAgrupRelacionamento
        Try

            Using prspAgrupRele = New ProspectAgrupRelacionamento

                ' The argument order is group, group-of-prospect, prospect, relationship. This
                ' differs from the method's parameter order.
                prspAgrupRele.LoadByPrimaryKey(intNumGrupo, intNumGrupoProspect, intNumProspect, intNumRelacionamento)

                Return prspAgrupRele

            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Retorna as informações do Relacionamento que possua DataPrev e não possua DataFim
    ''' </summary>
    ''' <param name="lngNumProsp"> [long] Filtro Prospect </param>
    ''' <param name="intNumGrlc"> [int] Filtro Grupo de Relacionamento </param>
    ''' <param name="intNumPgr"> [int] Filtro Grupo de Relacionamento do Prospect </param>
    ''' <returns> 
    ''' Retorna um objeto no formato ProspectAgrupRelacionamento com os registros encontrados.
    ''' </returns>
    Public Function ConsultarAgrupRelacionamentoDoProspectSemDataFim(ByVal lngNumProsp As Long, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer) As ProspectAgrupRelacionamento
        Try

            Using prspGrupoRele = New ProspectAgrupRelacionamento

                ' A Long prospect number is assigned here, while the other lookups take
                ' Integer.
                prspGrupoRele.Where.NumProsp_par.Value = lngNumProsp
                prspGrupoRele.Where.NumGrlc_par.Value = intNumGrlc
                prspGrupoRele.Where.NumPgr_par.Value = intNumPgr
                ' This returns relationships that have a planned date but no end date yet.
                ' Rows with no planned date are excluded even when they are open.
                prspGrupoRele.Where.DataPrev_par.Operator = WhereParameter.Operand.IsNotNull
                prspGrupoRele.Where.DataFim_par.Operator = WhereParameter.Operand.IsNull
                prspGrupoRele.Query.Load("AND")

                Return prspGrupoRele

            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Retorna as informações do Relacionamento
    ''' </summary>
    ''' <param name="intNumProspect"> [int] Filtro Prospect </param>
    ''' <param name="intNumGrupo"> [int] Filtro Grupo de Relacionamento </param>
    ''' <param name="intNumGrupoProspect"> [int] Filtro Grupo de Relacionamento do Prospect </param>
    ''' <param name="intNumRelacionamento"> [int] Filtro Relacionamento </param>
    ''' <returns> 
    ''' Retorna um objeto no formato ProspectAgrupRelacionamento com os registros encontrados.
    ''' </returns>
    Public Function ConsultarAgrupRelacionamentoDoProspect(ByVal intNumProspect As Integer, _
                                         ByVal intNumGrupo As Integer, ByVal intNumGrupoProspect As Integer, _
                                         ByVal intNumRelacionamento As Integer) As ProspectAgrupRelacionamento
        Try

            Using prspAgrupRele = New ProspectAgrupRelacionamento

                ' An inner join drops relationships with no Relacionamento row. Descr_rlc
                ' comes from that join.
                prspAgrupRele.Joins.Add("Relacionamento", JoinParameter.enumJoinType.InnerJoin)
                prspAgrupRele.Joins("Relacionamento").NumRlc_par.JoinColumn = "Num_rlc"
                prspAgrupRele.Joins("Relacionamento").AddResultColumn("Descr_rlc")

                prspAgrupRele.Where.NumProsp_par.Value = intNumProspect
                prspAgrupRele.Where.NumGrlc_par.Value = intNumGrupo
                prspAgrupRele.Where.NumPgr_par.Value = intNumGrupoProspect
                ' All four numbers are filtered, so this returns at most the rows for one
                ' relationship of one prospect group.
                prspAgrupRele.Where.NumRlc_par.Value = intNumRelacionamento
                prspAgrupRele.Query.Load("AND")

                Return prspAgrupRele

            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Consulta e retorna os dados do agrupamento de grupo de relacionamento.
    ''' </summary>
    ''' <param name="intNumProsp"> [int] Filtro </param>
    ''' <param name="intNumGrlc"> [int] Filtro </param>
    ''' <param name="intNumPgr"> [int] Filtro </param>
    Public Function ConsultarAgrupamentoPorProspGrupoRelacionamento(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, ByVal intNumPgr As Integer) As ProspectAgrupRelacionamento
        Dim pspAgrupRelacionamento As New ProspectAgrupRelacionamento
        Try

            ' The result columns are listed explicitly so that Descr_rlc from the join and the
            ' computed Ordenar column load alongside the table columns.
            pspAgrupRelacionamento.Query.AddResultColumn("NumProsp_par")
            pspAgrupRelacionamento.Query.AddResultColumn("NumPgr_par")
            pspAgrupRelacionamento.Query.AddResultColumn("NumGrlc_par")
            pspAgrupRelacionamento.Query.AddResultColumn("NumRlc_par")
            pspAgrupRelacionamento.Query.AddResultColumn("Tipo_par")
            pspAgrupRelacionamento.Query.AddResultColumn("DataPrev_par")
            pspAgrupRelacionamento.Query.AddResultColumn("DataFim_par")
            pspAgrupRelacionamento.Query.AddResultColumn("DataCad_par")
            pspAgrupRelacionamento.Query.AddResultColumn("UsrCad_par")
            pspAgrupRelacionamento.Query.AddResultColumn("Descr_rlc")
            pspAgrupRelacionamento.Query.AddResultColumn("CASE WHEN [DataFim_par] IS NULL THEN 1 ELSE 0 END", "Ordenar")

            pspAgrupRelacionamento.Joins.Add("Relacionamento", JoinParameter.enumJoinType.InnerJoin)
            ' An inner join means a relationship with no Relacionamento row is not listed.
            pspAgrupRelacionamento.Joins("Relacionamento").NumRlc_par.JoinColumn = "Num_rlc"

            pspAgrupRelacionamento.Where.NumProsp_par.Value = intNumProsp
            pspAgrupRelacionamento.Where.NumGrlc_par.Value = intNumGrlc
            pspAgrupRelacionamento.Where.NumPgr_par.Value = intNumPgr

            pspAgrupRelacionamento.Query.AddOrderBy("Ordenar", WhereParameter.Dir.ASC)
            pspAgrupRelacionamento.Query.AddOrderBy("DataFim_par", WhereParameter.Dir.ASC)
            ' Relationship number breaks ties between rows with the same sort value and end
            ' date, so the order is repeatable.
            pspAgrupRelacionamento.Query.AddOrderBy("NumRlc_par", WhereParameter.Dir.ASC)
            pspAgrupRelacionamento.Query.Load("AND")
            Return pspAgrupRelacionamento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o relacionamento esta fechado
    ''' se não estiver fechado, o sistema não permite gerar o contrato do prospect
    ''' </summary>
    Public Function VerificarSeRelacionamentoEstaFechado(ByVal intNumProsp As Integer, ByVal intNumGrlc As Integer, _
                                                         ByVal intNumPgr As Integer, ByVal intNumRlc As Integer) As Boolean
        Try
            Dim prspAgrupRele As New ProspectAgrupRelacionamento

            ' A relationship counts as closed only when its row has an end date. A missing row
            ' returns False.
            prspAgrupRele.Where.DataFim_par.Operator = WhereParameter.Operand.IsNotNull
            prspAgrupRele.Where.NumProsp_par.Value = intNumProsp
            prspAgrupRele.Where.NumGrlc_par.Value = intNumGrlc
            prspAgrupRele.Where.NumPgr_par.Value = intNumPgr
            prspAgrupRele.Where.NumRlc_par.Value = intNumRlc
            prspAgrupRele.Query.Load("AND")

            ' EOF is False only if a closed row matched.
            If Not prspAgrupRele.UAURecordset.EOF Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Dispose"

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' The flag makes repeated Dispose calls no-ops.
        If Not Me.disposedValue Then

            If disposing Then

            End If

        End If
        Me.disposedValue = True

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' This tells the garbage collector that finalization is not needed once Dispose has
        ' run.
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
