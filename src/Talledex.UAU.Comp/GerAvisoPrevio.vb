Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Helpers.Sistema
Imports System.ComponentModel
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' Exposed to COM clients, so its public members form the COM interface used by callers outside
''' .NET.
''' </summary>
<ComClass()> _
Public Class GerAvisoPrevio
    Implements IDisposable

#Region "Enumerador"

    ''' <summary>
    ''' These values are stored in the status column. Saving only requires a status greater than
    ''' zero and does not restrict it to these two values.
    ''' </summary>
    Public Enum EnStatusAvisoPrevio
        <Description("Processado")> Processado = 2
        <Description("Cancelado")> Cancelado = 3
    End Enum

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Este método tem a finalidade de retornar o nome do enumerador referente a coluna de status do aviso prévio
    ''' </summary>
    ''' <returns>Retorna o nome do enumerador do status aviso prévio</returns>
    ''' <remarks>Cria-se esse método para informar ao serviço de renderização de enumeradores, qual o enumerador que está sendo utilizado</remarks>
    Public Function RetornarNomeEnumColuna()
        ' Returns the enum's name so the enum rendering service can map the status column values
        ' to their descriptions.
        Return NameOf(EnStatusAvisoPrevio)
    End Function

    ''' <summary>
    ''' Esta função tem a finalidade de validar e gravar um registro de aviso prévio
    ''' </summary>
    ''' <param name="infoAvisoPrevio">Info com os dados do aviso prévio a ser gravado</param>
    ''' <param name="usuarioLogado">Usuário de segurança logado</param>
    ''' <returns>Retorna um ResultadoExecucao onde Sucesso = True para gravação efetuada com sucesso, Sucesso = False com as devidas mensagens para os erros encontrados</returns>
    ''' <remarks>Função utilizada no programa Avisos prévios de Rescisões, nos métodos de gravação e exclusão da rotina</remarks>
    Public Function GravarAvisoPrevio(ByRef infoAvisoPrevio As AvisoPrevioInfo, usuarioLogado As String) As ResultadoExecucao
        Dim repAvisoPrevio As New Repositorio.AvisoPrevio
        Dim permissaoAviso As New EnumPermissaoUAU
        Try
            With infoAvisoPrevio
                ' The audit fields are set on the caller's object before validation. They stay
                ' changed even when validation fails and nothing is written.
                .DataAlt_AvPr = Date.Now
                .UsrAlt_AvPr = usuarioLogado
            End With
            With repAvisoPrevio
                ' If no row exists for the employee and sequence the caller sent, the notice is
                ' treated as new. Otherwise it is treated as an alteration, and that choice drives
                ' both validation and the write below.
                .LoadByPrimaryKey(infoAvisoPrevio.NumCapRH_AvPr, infoAvisoPrevio.NumSeq_AvPr)
                permissaoAviso = EnumPermissaoUAU.Alteracao
                If .RowCount = 0 Then
                    permissaoAviso = EnumPermissaoUAU.Inclusao
                End If
                Dim resultado = ValidarDadosDoAvisoPrevio(infoAvisoPrevio, permissaoAviso)
                If resultado.Sucesso Then
                    If permissaoAviso = EnumPermissaoUAU.Inclusao Then
                        ' The number is taken only after validation passes and is written back to
                        ' the ByRef info, so the caller receives the new key. Validation therefore
                        ' still sees the sequence the caller sent, and for an inclusion that value
                        ' is not final.
                        infoAvisoPrevio.NumSeq_AvPr = GerarProximoNumeroAvisoPrevio(infoAvisoPrevio.NumCapRH_AvPr)
                        .Insert(infoAvisoPrevio)
                    Else
                        .Alter(infoAvisoPrevio)
                    End If
                End If
                Return resultado
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Este método tem a finalidade de atualizar o status do aviso prévio para processado quando gerado o termo de aviso prévio em documentos digitais
    ''' </summary>
    ''' <param name="numCapacitacaoRh">Número de capacitação do funcionário</param>
    ''' <param name="numAvisoPrevio">Número sequencial do aviso prévio</param>
    ''' <param name="usuarioLogado">Usuário logado na UAU</param>
    ''' <param name="status">Status do aviso prévio, 2 = Processado, 3 = Cancelado</param>
    ''' <remarks>Utilizado na rotina de documentos digitais.</remarks>
    Public Sub AtualizarStatusAvisoPrevio(numCapacitacaoRh As Integer, numAvisoPrevio As Integer, usuarioLogado As String, status As Integer)
        Dim repAvisoPrevio As New Repositorio.AvisoPrevio
        Dim infoAvisoPrevio As New AvisoPrevioInfo
        Try
            ' The notice is loaded with both keys, and the repository that loaded it performs the
            ' update. The status is stored as given (2 = Processado, 3 = Cancelado in
            ' EnStatusAvisoPrevio) and is not checked against the enum.
            With ConsultarAvisoPrevioPorCodigo(numCapacitacaoRh, numAvisoPrevio)
                infoAvisoPrevio = .GetInfoData
                infoAvisoPrevio.DataAlt_AvPr = Date.Now
                infoAvisoPrevio.UsrAlt_AvPr = usuarioLogado
                infoAvisoPrevio.Status_AvPr = status
                .Alter(infoAvisoPrevio)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Este método tem a finalidade de limpar os campos de cancelamento do aviso prévio
    ''' </summary>
    ''' <param name="numCapacitacaoRh">Número de capacitação do funcionário</param>
    ''' <param name="numAvisoPrevio">Número sequencial do aviso prévio</param>
    ''' <remarks>Utilizado na rotina de documentos digitais.</remarks>
    Public Sub LimparCamposCancelamentoAvisoPrevio(numCapacitacaoRh As Integer, numAvisoPrevio As Integer)
        Dim repAvisoPrevio As New Repositorio.AvisoPrevio
        Dim infoAvisoPrevio As New AvisoPrevioInfo
        Try
            With ConsultarAvisoPrevioPorCodigo(numCapacitacaoRh, numAvisoPrevio)
                infoAvisoPrevio = .GetInfoData
                ' Only the three cancellation fields are set to NULL. The change user comes from
                ' the security context, not from a parameter.
                infoAvisoPrevio.SetColumnNull(infoAvisoPrevio.ColumnNames.DataCanc_AvPr)
                infoAvisoPrevio.SetColumnNull(infoAvisoPrevio.ColumnNames.MotivCanc_AvPr)
                infoAvisoPrevio.SetColumnNull(infoAvisoPrevio.ColumnNames.ObservCanc_AvPr)
                infoAvisoPrevio.DataAlt_AvPr = Date.Now
                infoAvisoPrevio.UsrAlt_AvPr = UAUInfra.ContextoSeguranca.UsuarioUAU
                .Alter(infoAvisoPrevio)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Esta função tem a finalidade de quando for executado no programa avisos prévios de rescisões, gerar o próximo número sequencial para inclusão do mesmo
    ''' </summary>
    ''' <param name="codigoCapacitacaoRh">Código sequencial da capacitação RH</param>
    ''' <returns>Retorna o número referente ao próximo aviso prévio de determinado funcionário </returns>
    Public Function GerarProximoNumeroAvisoPrevio(ByVal codigoCapacitacaoRh As Integer) As Integer
        Try
            Dim repAvisoPrevio As New Repositorio.AvisoPrevio
            Dim proximoNumero As Integer = 0
            With repAvisoPrevio
                ' Takes the highest sequence among this employee's notices. For example, existing
                ' sequences 1, 2 and 5 give 6.
                .Aggregate.NumSeq_AvPr.Function = DAL.AggregateParameter.Func.Max
                .Aggregate.NumSeq_AvPr.Alias = "UltimoNumero"
                .Where.NumCapRH_AvPr.Value = codigoCapacitacaoRh
                .Query.Load("AND")
                proximoNumero = 1
                ' An employee with no notices yields DBNull from MAX, so numbering starts at 1.
                If Not TypeOf .GetColumn("UltimoNumero") Is DBNull Then
                    proximoNumero = Integer.Parse(CStr(.GetColumn("UltimoNumero"))) + 1
                End If
            End With
            Return proximoNumero
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Este método tem a finalidade de consultar a tabela AvisoPrevio
    ''' </summary>
    ''' <param name="empresaObra">Informações de empresa/obra do funcionário</param>
    ''' <param name="codigoFuncionario">Código do funcionário pesquisado</param>
    ''' <returns>Retorna o repositório de aviso prévio</returns>
    ''' <remarks>Utilizado no programa Avisos prévios de rescisões</remarks>
    Public Function ConsultarAvisoPrevio(empresaObra As String, Optional ByVal codigoFuncionario As String = "") As Repositorio.AvisoPrevio
        Dim repAvisoPrevio As New Repositorio.AvisoPrevio
        Try
            MontarConsultaAvisoPrevio(repAvisoPrevio)
            With repAvisoPrevio
                If Not String.IsNullOrEmpty(empresaObra) Then
                    ' The list goes to fn_ListEmpObr with a comma as separator. Single quotes are
                    ' doubled so the value stays inside the SQL literal. The inner join keeps only
                    ' employees whose company and site pair appears in that list.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & empresaObra.Replace("'", "''") & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("EmpObras").AddJoinCondition(.Joins("CapacitacaoRH"), Repositorio.CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Empresa"
                    .Joins("EmpObras").AddJoinCondition(.Joins("CapacitacaoRH"), Repositorio.CapacitacaoRH.Parameters.Obra_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Obra"
                    If Not String.IsNullOrEmpty(codigoFuncionario) Then
                        ' The employee code filter uses LIKE on NumCapRH_AvPr rather than
                        ' equality.
                        .Where.NumCapRH_AvPr.Operator = WhereParameter.Operand.Like_
                        .Where.NumCapRH_AvPr.Value = codigoFuncionario
                    End If
                Else
                    ' Without a company/site list no rows are returned. Saving rejects an employee
                    ' code of zero or less, so no stored notice has -1.
                    .Where.NumCapRH_AvPr.Value = -1
                End If
                .Query.Load("AND")
            End With
            Return repAvisoPrevio
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Este método tem a finalidade de consultar a tabela AvisoPrevio por código de capacitação e sequencial do aviso prévio
    ''' </summary>
    ''' <param name="numCapacitacaoRh">Número de capacitação do funcionário</param>
    ''' <param name="numAvisoPrevio">Número sequencial do aviso prévio</param>
    ''' <returns>Retorna o repositório de aviso prévio</returns>
    ''' <remarks>Utilizado na rotina de Avisos Prévios</remarks>
    Public Function ConsultarAvisoPrevioPorCodigo(numCapacitacaoRh As Integer, numAvisoPrevio As Integer) As AvisoPrevio
        Dim repAvisoPrevio As New AvisoPrevio
        Try
            MontarConsultaAvisoPrevio(repAvisoPrevio)
            With repAvisoPrevio
                .Where.NumCapRH_AvPr.Value = numCapacitacaoRh
                ' The sequence is matched with an explicit Equal so the query returns a single
                ' notice of the employee.
                .Where.NumSeq_AvPr.Operator = WhereParameter.Operand.Equal
                .Where.NumSeq_AvPr.Value = numAvisoPrevio
                .Query.Load("AND")
            End With
            Return repAvisoPrevio
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "MetodosPrivados"

    ''' <summary>
    ''' Quando dentro da UAU no programa avisos prévios de rescisões, a função tem a finalidade de montar a consulta que iremos trabalhar
    ''' </summary>
    ''' <param name="repAvisoPrevio">Repositório do aviso prévio com a query montada</param>
    ''' <remarks>Utilizado no programa avisos prévios de rescisões para utilização das funções GravarAvisoPrévio e ExcluirAvisoPrevio</remarks>
    Private Sub MontarConsultaAvisoPrevio(ByRef repAvisoPrevio As AvisoPrevio)
        ' Rows of type 10 feed the notice-type join and rows of type 11 feed the
        ' cancellation-reason join. CodESocial_tces is cast to INT so it can be matched against
        ' the notice's code columns.
        Dim sqlTipoAviso As String = "Select Num_tces, CAST(CodESocial_tces AS INT)AS CodESocial_tces, Descricao_tces From TabCodigoESocial Where Tipo_tces = 10"
        Dim sqlMotivoCancelamento As String = "Select Num_tces, CAST(CodESocial_tces AS INT)AS CodESocial_tces, Descricao_tces From TabCodigoESocial Where Tipo_tces = 11"
        Try
            With repAvisoPrevio
                .Query.AddResultExpression(.QuerySource & ".*")
                ' The same Num_CapRH column is returned under two aliases, so both names are
                ' available in the result.
                .Query.AddResultColumn("Num_CapRH", "NumCapRH")
                .Query.AddResultColumn("Num_CapRH", "NumCapRH_Res")
                ' These are inner joins. A notice whose employee, person, company or site row is
                ' missing is left out of every query built here.
                .Joins.Add("CapacitacaoRH", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("CapacitacaoRH").NumCapRH_AvPr.JoinColumn = "Num_CapRH"
                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRH"), Repositorio.CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").AddJoinCondition(.Joins("CapacitacaoRH"), Repositorio.CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"
                .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' The site join uses both company and site code, because a site code alone is
                ' matched together with its company.
                .Joins("Obras").AddJoinCondition(.Joins("CapacitacaoRH"), Repositorio.CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"
                .Joins("Obras").AddJoinCondition(.Joins("CapacitacaoRH"), Repositorio.CapacitacaoRH.Parameters.Obra_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"
                ' These are left joins, so notices without a dismissal reason, termination type,
                ' notice type or cancellation reason still appear. Their description columns come
                ' back NULL.
                .Joins.Add("MotivoDesligamento", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("MotivoDesligamento").MotDesligamento_AvPr.JoinColumn = "Codigo_MotDes"
                .Joins.Add("TipoRescisao", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("TipoRescisao").TipoRescisao_AvPr.JoinColumn = "Codigo_Tres"
                .Joins.Add(sqlTipoAviso, "TipoAvisoPrevio", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("TipoAvisoPrevio").TipoAviso_AvPr.JoinColumn = "CodESocial_tces"
                .Joins.Add(sqlMotivoCancelamento, "MotivoCancelamento", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("MotivoCancelamento").MotivCanc_AvPr.JoinColumn = "CodESocial_tces"

                .Joins("CapacitacaoRH").AddResultColumn("DtAdimissao_CapRH")
                .Joins("CapacitacaoRH").AddResultColumn("DtDemissao_CapRH")
                .Joins("CapacitacaoRH").AddResultColumn("CodSitF_CapRH")
                .Joins("CapacitacaoRH").AddResultColumn("Estagiario_CapRH")
                .Joins("CapacitacaoRH").AddResultColumn("TipoSal_CapRh")
                .Joins("CapacitacaoRH").AddResultColumn("UfCt_CapRh")
                .Joins("CapacitacaoRH").AddResultColumn("CartTrab_CapRh")
                .Joins("CapacitacaoRH").AddResultColumn("SerieCT_CapRh")

                .Joins("Pessoas").AddResultColumn("Cod_pes")
                .Joins("Pessoas").AddResultColumn("Nome_pes")

                .Joins("Empresas").AddResultColumn("Codigo_emp")
                .Joins("Empresas").AddResultColumn("Desc_emp")
                .Joins("Empresas").AddResultColumn("Cidade_emp")
                .Joins("Empresas").AddResultColumn("CGC_emp")

                .Joins("Obras").AddResultColumn("Cod_obr")
                .Joins("Obras").AddResultColumn("Descr_obr")

                .Joins("TipoRescisao").AddResultColumn("Codigo_Tres")
                .Joins("TipoRescisao").AddResultColumn("Descricao_Tres")
                .Joins("TipoRescisao").AddResultColumn("CodSefip_Tres")

                .Joins("MotivoDesligamento").AddResultColumn("Codigo_MotDes")
                .Joins("MotivoDesligamento").AddResultColumn("DescMotivo_MotDes")
                .Joins("MotivoDesligamento").AddResultColumn("Descricao_MotDes")

                .Query.AddResultExpression("TipoAvisoPrevio.Num_tces", "NumTipoAviso")
                .Query.AddResultExpression("TipoAvisoPrevio.CodESocial_tces", "CodTipoAviso")
                .Query.AddResultExpression("TipoAvisoPrevio.Descricao_tces", "DescTipoAviso")
                .Query.AddResultExpression("MotivoCancelamento.Num_tces", "NumCancelamento")
                .Query.AddResultExpression("MotivoCancelamento.CodESocial_tces", "CodCancelamento")
                .Query.AddResultExpression("MotivoCancelamento.Descricao_tces", "DescCancelamento")

                .Query.AddResultExpression("Codigo_Tres +' - '+ Descricao_Tres", "TipoResc")
                .Query.AddResultExpression("CAST(NumCapRH_AvPr AS VARCHAR(20)) +' - '+ CAST(NumSeq_AvPr AS VARCHAR(20))", "ChaveAviso")
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Este método tem a finalidade de consultar se existe aviso prévio gerado em documentos digitais para determinado funcionário
    ''' </summary>
    ''' <param name="numCapRH">Número de capacitação do funcionário</param>
    ''' <returns>Retorna True quando existir aviso prévio gerado em documentos digitais, False para quando não existir</returns>
    Private Function ConsultarAvisoPrevioProcessadoPorNumCapRH(numCapRH As Integer, numSeq As Integer) As Boolean
        Dim repAvisoPrevio As New Repositorio.AvisoPrevio
        Try
            With repAvisoPrevio
                .Where.NumCapRH_AvPr.Value = numCapRH
                ' Any other notice of the same employee in Processado status blocks the save. The
                ' notice's own sequence is excluded, so re-saving a processed notice is not
                ' blocked by its own status.
                .Where.Status_AvPr.Value = EnStatusAvisoPrevio.Processado
                .Where.NumSeq_AvPr.Operator = DAL.WhereParameter.Operand.NotEqual
                .Where.NumSeq_AvPr.Value = numSeq
                .Query.Load("AND")
            End With
            Return repAvisoPrevio.RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>    
    ''' Este método tem a finalidade de verificar a existencia de evento confirmado para o funcionário e aviso prévio 
    ''' </summary>
    ''' <param name="numCapRH">Codigo de capacitação do funcionario</param>
    ''' <returns>Retorna true quando exite e false quando não existe</returns>
    ''' <remarks>Utilizado na validação antes da gravação do aviso prévio</remarks>
    Private Function VerificarExistenciaEventoConfirmado(numCapRH As Integer, numSeq As Integer) As Boolean
        Dim compEventos As New GerESocialEventos
        Try
            Return compEventos.ConsultarEventoConfirmadoAtivoPorTipoEID(Repositorio.TipoEvento.EnumeradorEventosEsocial.S2250.Codigo, RetornarChaveEventoS2250(numCapRH, numSeq), 0).RowCount > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Esta função tem a finalidade de validar a existencia de um evento enviado para o eSocial sem consultar o retorno
    ''' </summary>
    ''' <param name="numCapRH">Informa o numCapRH de capacitação do funcionário</param>
    ''' <returns>Retorna True para quando um evento estiver pendente, retona False quando não houver pendencia</returns>
    ''' <remarks>Utilizado na validação antes da gravação do aviso prévio</remarks>
    Private Function ConsultarEventoPendenteEnviado(numCapRH As Integer, numSeq As Integer) As Boolean
        Dim compEventos As New GerESocialEventos
        Dim compCapacitacao As New GerCapacitacao
        Try
            ' ValidarSeExisteEventoEnviado reports Sucesso = False when a sent event has no
            ' queried return, so the result is negated to mean "pending". The employee's
            ' capacitação must exist, because its company is read from it.
            Return Not compEventos.ValidarSeExisteEventoEnviado(compCapacitacao.ConsultarCapacitacaoRH(numCapRH).Empresa_CapRH, Repositorio.TipoEvento.EnumeradorEventosEsocial.S2250.Codigo, RetornarChaveEventoS2250(numCapRH, numSeq), Nothing).Sucesso
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Este método possui a finalidade de validar os dados do Aviso Prévio antes de ser gravado no banco de dados
    ''' </summary>
    ''' <param name="infoAvisoPrevio">Info contendo os dados do aviso prévio a serem gravados no banco de dados</param>
    ''' <returns>Um resultado de execução com o resultado da validação</returns>
    Private Function ValidarDadosDoAvisoPrevio(infoAvisoPrevio As AvisoPrevioInfo, acao As EnumPermissaoUAU) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True
            With infoAvisoPrevio
                ' Special characters are replaced before the emptiness checks below, so those
                ' checks see the cleaned text.
                .Observacao_AvPr = MetodosGerais.TrocarCaracteresEspeciais(.Observacao_AvPr)
                .ObservCanc_AvPr = MetodosGerais.TrocarCaracteresEspeciais(.ObservCanc_AvPr)
                ' The eSocial S-2250 checks run only on alteration. On inclusion the final
                ' sequence is not assigned yet, so the event key built from it would not identify
                ' this notice.
                If acao = EnumPermissaoUAU.Alteracao Then

                    If VerificarExistenciaEventoConfirmado(.NumCapRH_AvPr, .NumSeq_AvPr) Then
                        resultado.AddMensagem("- Existe evento confirmado ativo. ")
                        resultado.Sucesso = False
                    End If

                    If ConsultarEventoPendenteEnviado(.NumCapRH_AvPr, .NumSeq_AvPr) Then
                        resultado.AddMensagem("- Existe evento enviado para o eSocial sem consultar o retorno. ")
                        resultado.Sucesso = False
                    End If

                End If
                ' The checks do not stop at the first failure. Every message accumulates, so the
                ' caller gets all problems in one result.
                If .NumCapRH_AvPr <= 0 Then
                    resultado.AddMensagem("- O preenchimento do código do funcionário é obrigatório. ")
                    resultado.Sucesso = False
                End If
                ' A date that converts to Nothing counts as not filled.
                If MetodosGerais.ConverterDataNulaVb6ParaNet(.DataAviso_AvPr) = Nothing Then
                    resultado.AddMensagem(" - O preenchimento da data de início do aviso-prévio é obrigatório. ")
                    resultado.Sucesso = False
                End If
                If MetodosGerais.ConverterDataNulaVb6ParaNet(.DataPrevDeslig_AvPr) = Nothing Then
                    resultado.AddMensagem(" - O preenchimento da data de desligamento do trabalhador é obrigatório. ")
                    resultado.Sucesso = False
                End If
                If String.IsNullOrEmpty(.MotDesligamento_AvPr) Then
                    resultado.AddMensagem(" - O preenchimento do motivo do desligamento é obrigatório. ")
                    resultado.Sucesso = False
                End If
                If String.IsNullOrEmpty(.TipoRescisao_AvPr) Then
                    resultado.AddMensagem(" - O preenchimento do tipo rescisão é obrigatório. ")
                    resultado.Sucesso = False
                End If
                If .TipoAviso_AvPr <= 0 Then
                    resultado.AddMensagem(" - O preenchimento do tipo do aviso-prévio é obrigatório. ")
                    resultado.Sucesso = False
                End If
                If .Status_AvPr <= 0 Then
                    resultado.AddMensagem(" - O preenchimento do status do aviso-prévio é obrigatório. ")
                    resultado.Sucesso = False
                End If

                If MetodosGerais.ConverterDataNulaVb6ParaNet(.DataComu_AvPr) = Nothing Then
                    resultado.AddMensagem(" - O preenchimento da data do comunicado do aviso-prévio é obrigatório. ")
                    resultado.Sucesso = False
                End If
                ' The order check runs only when both dates are filled, so a missing date yields
                ' just its own message. The dismissal date must be strictly later, and the same
                ' day is rejected.
                If MetodosGerais.ConverterDataNulaVb6ParaNet(.DataPrevDeslig_AvPr) <> Nothing And MetodosGerais.ConverterDataNulaVb6ParaNet(.DataAviso_AvPr) <> Nothing Then
                    If .DataPrevDeslig_AvPr <= .DataAviso_AvPr Then
                        resultado.AddMensagem(" - A data do afastamento deve ser maior que a data de início do aviso prévio. ")
                        resultado.Sucesso = False
                    End If
                End If

                If ConsultarAvisoPrevioProcessadoPorNumCapRH(.NumCapRH_AvPr, .NumSeq_AvPr) Then
                    resultado.AddMensagem(" - Existe aviso prévio processado para o funcionário. ")
                    resultado.Sucesso = False
                End If


                ' This normalization runs whether or not validation passed. Empty or
                ' null-equivalent values are stored as NULL instead of empty text or a null date.
                If .IsColumnNull("DataCanc_AvPr") OrElse MetodosGerais.ConverterDataNulaVb6ParaNet(.DataCanc_AvPr) = Nothing Then
                    .SetColumnNull(.ColumnNames.DataCanc_AvPr)
                End If
                If String.IsNullOrEmpty(.Observacao_AvPr) Then
                    .SetColumnNull(.ColumnNames.Observacao_AvPr)
                End If
                If String.IsNullOrEmpty(.ObservCanc_AvPr) Then
                    .SetColumnNull(.ColumnNames.ObservCanc_AvPr)
                End If
                If .IsColumnNull("MotivCanc_AvPr") Then
                    .SetColumnNull(.ColumnNames.MotivCanc_AvPr)
                End If
            End With
            ' On success any leftover messages are cleared, so a successful result carries no
            ' messages.
            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Função responsável por validar se o aviso prévio pode ser excluido pelo funciconário
    ''' </summary>
    Private Function ValidarExclusaoDoAvisoPrevio(infoAvisoPrevio As AvisoPrevioInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True
            ' All three checks run and any one of them blocks deletion. The messages from every
            ' failing check are returned together.
            If ConsultarEventoPendenteEnviado(infoAvisoPrevio.NumCapRH_AvPr, infoAvisoPrevio.NumSeq_AvPr) Then
                resultado.AddMensagem("Existe evento enviado para o eSocial sem consultar o retorno. Verifique!")
                resultado.Sucesso = False
            End If
            If VerificarExistenciaEventoConfirmado(infoAvisoPrevio.NumCapRH_AvPr, infoAvisoPrevio.NumSeq_AvPr) Then
                resultado.AddMensagem("O aviso prévio possui evento confirmado ativo e não pode ser excluído. Verifique!")
                resultado.Sucesso = False
            End If
            ' A termination that references this notice through NumCapRH_Res and NumSeqAvPr_Res
            ' prevents deletion.
            If AvisoPrevioPossuiVinculoComRescisao(infoAvisoPrevio) Then
                resultado.AddMensagem("O aviso prévio está vinculado a uma rescisão e não pode ser excluído. Verifique!")
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Esta função tem a finalidade de validar se o aviso prévio está vinculado a uma rescisão
    ''' </summary>
    ''' <param name="infoAvisoPrevio">Info com os dados do aviso prévio</param>
    ''' <returns>Retorna True para quando estiver vinculado a uma rescisão</returns>
    Private Function AvisoPrevioPossuiVinculoComRescisao(infoAvisoPrevio As AvisoPrevioInfo) As Boolean
        Dim repRescisao As New Repositorio.Rescisao
        Try
            With repRescisao
                .Where.NumCapRH_Res.Value = infoAvisoPrevio.NumCapRH_AvPr
                .Where.NumSeqAvPr_Res.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumSeqAvPr_Res.Value = infoAvisoPrevio.NumSeq_AvPr
                .Query.Load("AND")
                If .RowCount > 0 Then
                    Return True
                End If
            End With
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Esta função tem a finalidade de retornar a chave do evento S2250
    ''' </summary>
    ''' <param name="numCapRH">Número de capacitação do funcionário</param>
    ''' <returns>Retorna a chave do evento S2250</returns>
    Private Function RetornarChaveEventoS2250(numCapRH As Integer, numSeqAviso As Integer) As String
        ' This builds the event key for employee and sequence. For example, 123 and 2 give
        ' "123|2". Both event checks depend on this exact format.
        Return String.Format("{0}|{1}", numCapRH, numSeqAviso)
    End Function

    Public Function ExcluirAvisoPrevio(infoAvisoPrevio As AvisoPrevioInfo) As ResultadoExecucao
        Dim usuario As New ValidadePermissao()
        Dim repPermissoes As New GerPermissoes
        Try
            Dim resultado As ResultadoExecucao = ValidarExclusaoDoAvisoPrevio(infoAvisoPrevio)

            ' The row is deleted only when validation passes. The result is returned either way,
            ' with messages explaining a refusal.
            If resultado.Sucesso Then
                ' Using disposes the repository right after the delete.
                Using repAviso As New Repositorio.AvisoPrevio
                    repAviso.Delete(infoAvisoPrevio.NumCapRH_AvPr, infoAvisoPrevio.NumSeq_AvPr)
                End Using
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' The class holds no resources of its own, so disposal only suppresses finalization.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
