Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
''' <summary>
''' Exposed to COM clients, so the class keeps the implicit public parameterless constructor that
''' COM creation needs. It holds no fields, and every call builds its own repositories.
''' </summary>
<ComClass()>
Public Class GerAmbienteTrabalho
    Implements IDisposable

#Region "AMBIENTE DE TRABALHO"

    ''' <summary>
    ''' Returns the environments loaded, newest start date first. When EmpresaObra is null or empty,
    ''' no company/site filter is applied and every environment is returned.
    ''' </summary>
    Public Function ConsultarTodosAmbienteDeTrabalho(ByVal EmpresaObra As String) As UAU.Repositorio.AmbienteTrabalho
        Try
            Dim msupRepAmbiente As New UAU.Repositorio.AmbienteTrabalho

            ' Monta A Query de Consulta do Ambiente de Trabalho 
            MontarConsultaAmbienteTrabalho(msupRepAmbiente)

            With msupRepAmbiente
                If (Not String.IsNullOrEmpty(EmpresaObra)) Then
                    ' Doubling single quotes keeps EmpresaObra inside the SQL string literal
                    ' passed to fn_ListEmpObr.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & EmpresaObra.Replace("'", "''") & "',',')", "EmpObras")
                    ' The join works as a filter: an environment is returned only when its company
                    ' and site match the Empresa and Obra columns of a row produced by
                    ' fn_ListEmpObr.
                    .Joins("EmpObras").AddJoinCondition(.Joins("AmbienteTrabalho"), UAU.Repositorio.AmbienteTrabalho.Parameters.EmpObr_AmbTr).JoinColumn = "Empresa"
                    .Joins("EmpObras").AddJoinCondition(.Joins("AmbienteTrabalho"), UAU.Repositorio.AmbienteTrabalho.Parameters.CodObr_AmbTr).JoinColumn = "Obra"
                End If

                'Ordena data do inicio da vigência
                .Query.AddOrderBy("InicioValidade_AmbTr", WhereParameter.Dir.DESC)

                ' Executa a consulta de Ambientes de Trabalho que estão vinculadas a empresa da obra
                .Query.Load()
            End With

            'Retorna o resultado da consulta de  Ambiente de Trabalho
            Return msupRepAmbiente
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. The Catch blocks in this class only
            ' rethrow.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The key is company, site and environment code. The returned repository has RowCount 0 when
    ''' no environment matches.
    ''' </summary>
    Public Function ConsultarAmbientePorChave(ByVal CodigoEmpresa As Integer, ByVal CodigoObra As String, ByVal CodigoAmbiente As String) As UAU.Repositorio.AmbienteTrabalho
        Try
            Dim msupRepAmbiente As New UAU.Repositorio.AmbienteTrabalho

            ' Monta A Query de Consulta do Ambiente de Trabalho 
            MontarConsultaAmbienteTrabalho(msupRepAmbiente)

            'Seta todos parametro de filtro da consulta
            With msupRepAmbiente
                .Where.Codigo_AmbTr.Value = CodigoAmbiente
                .Where.CodObr_AmbTr.Operator = WhereParameter.Operand.Equal
                .Where.CodObr_AmbTr.Value = CodigoObra
                .Where.EmpObr_AmbTr.Operator = WhereParameter.Operand.Equal
                .Where.EmpObr_AmbTr.Value = CodigoEmpresa
                .Query.Load()
            End With

            Return msupRepAmbiente
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>   
    ''' Monta Padrão da Consulta de Ambiente de Trabalho
    ''' </summary>
    ''' <param name="repAmbiente">Repositório de Ambiente</param>
    ''' <remarks></remarks>
    Private Sub MontarConsultaAmbienteTrabalho(ByRef repAmbiente As UAU.Repositorio.AmbienteTrabalho)
        ' Builds the joins shared by both environment queries, so both return the same extra
        ' columns (company, site and general environment descriptions).
        Try
            With repAmbiente
                'Adiciona tabela de relacionamento entre ambiente de trabalho e ambiente de trabalho geral para trazer a descrição do ambiente geral
                .Joins.Add("AmbTrabalhoGeral")
                ' The environment code also serves as the general environment code.
                ' AdicionarRiscoGeral relies on the same link to find the risks to copy.
                .Joins("AmbTrabalhoGeral").Codigo_AmbTr.JoinColumn = "CodAmbTr_ambTraGer"

                ' Adiciona tabela de relacionamento entre o ambiente e obra na consulta  
                .Joins.Add("Obras")
                .Joins("Obras").EmpObr_AmbTr.JoinColumn = "Empresa_obr"
                .Joins("Obras").CodObr_AmbTr.JoinColumn = "Cod_obr"

                ' Adiciona tabela de relacionamento entre empresa da obra  na consulta 
                .Joins.Add("Empresas")
                ' The Empresas join points at the Obras join through Empresa_obr = Codigo_emp, so
                ' Obras must already be added when this line runs.
                With .Joins("Empresas").AddJoinCondition(.Joins("Obras"), UAU.Repositorio.Obras.Parameters.Empresa_obr)
                    .JoinColumn = "Codigo_emp"
                End With
                .Joins("Empresas").AddResultColumn("Desc_emp")

                ' Adiciona a coluna de descrição da obra
                .Joins("Obras").AddResultColumn("Descr_obr")

                ' Adiciona a coluna de descrição do ambiente geral
                .Joins("AmbTrabalhoGeral").AddResultColumn("Nome_ambTraGer")

            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava As Informações do Ambiente de Trabalho.
    ''' </summary>
    ''' <param name="infoAmbiente">Informações do Ambiente de Trabalho.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Public Function GravarAmbienteTrabalho(ByVal infoAmbiente As AmbienteTrabalhoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        ' Saves an environment by inserting or altering it, based on whether the key already
        ' exists. Each path needs its own permission on FLAMBTRABALHO.
        Dim resultado As ResultadoExecucao
        Dim msupRepAmbiente As New UAU.Repositorio.AmbienteTrabalho
        'Classe de permissão de usuário para o desktop
        Dim msupGerPermissoes As New GerPermissoes
        Dim msupValidacao = New Seguranca.ValidadePermissao

        ' The transaction spans the existence check, the write and, on insert, the copy of general
        ' risks and EPIs. An exception in any of them rolls back everything done after
        ' BeginTransaction.
        Dim transMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            'Atualiza Data e Hora e quem fez alteração
            With infoAmbiente
                ' The audit user and date are set before validation, so an empty usuarioLogado
                ' makes the UsrAlt_AmbTr check fail.
                .UsrAlt_AmbTr = usuarioLogado
                .DataAlt_AmbTr = Date.Now
            End With
            ' Valida as informações do Ambiente de Trabalho.
            resultado = ValidarDadosDoAmbiente(infoAmbiente)

            'Inicia o controle de transação
            transMgr.BeginTransaction()

            With msupRepAmbiente

                'Só tenta gravar se não possuir erros de validação
                If resultado.Sucesso Then

                    ' The key order here (environment, site, company) is the same order Delete
                    ' uses in ExcluirAmbienteTrabalho.
                    .LoadByPrimaryKey(infoAmbiente.Codigo_AmbTr,
                                      infoAmbiente.CodObr_AmbTr,
                                      infoAmbiente.EmpObr_AmbTr)
                    If .RowCount = 0 Then
                        'Insere o registro
                        msupValidacao = msupGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                        If msupValidacao.TemPermissao Then
                            .Insert(infoAmbiente)
                            ' General risks and their EPIs are copied only when a new environment
                            ' is inserted. Altering an existing environment never copies them
                            ' again.
                            AdicionarRiscoGeral(infoAmbiente)
                        Else
                            ' A permission denial marks the result as failed, so the transaction
                            ' is rolled back even though nothing was written.
                            resultado.AddMensagem(msupValidacao.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    Else
                        'Altera o registro 
                        msupValidacao = msupGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                        If msupValidacao.TemPermissao Then
                            .Alter(infoAmbiente)
                        Else
                            resultado.AddMensagem(msupValidacao.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    End If

                End If

            End With

            'Realiza o commit da transação se finalizou a gravação de forma correta
            If resultado.Sucesso Then
                ' Commit runs only when validation and the permission check both passed. Any
                ' critique leads to a rollback.
                transMgr.CommitTransaction()
            Else
                'Caso ocorrer alguma critica dispara o rollback
                transMgr.RollbackTransaction()
            End If

            Return resultado
        Catch ex As Exception
            'Ocorrendo alguma erro não contabilizado desfará as alterações realizadas
            transMgr.RollbackTransaction()
            ' The rollback runs before the rethrow, so the caller never receives an exception with
            ' the transaction still open.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta As Mensagens De Sucesso E Criticas De Acordo As Verificações Necessárias E Obrigatórias.
    ''' </summary>
    ''' <param name="infoAmbiente">Informações Do Ambiente de Trabalho.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Private Function ValidarDadosDoAmbiente(ByVal infoAmbiente As AmbienteTrabalhoInfo) As ResultadoExecucao
        ' The result starts with a header line, followed by one line for each failed check. The
        ' header is removed only when every check passes, so a caller gets an empty message list
        ' on success.
        Try
            Dim resultado = New ResultadoExecucao()
            resultado.Sucesso = True

            ' Adiciona uma mensagem de crítica
            resultado.AddMensagem("Verifique o preencimento do(s) campo(s):")
            With infoAmbiente
                'Remove quebras de linha e espaços no início e fim da string
                .Descricao_AmbTr = MetodosGerais.TrocarCaracteresEspeciais(.Descricao_AmbTr)
                If String.IsNullOrEmpty(.Codigo_AmbTr) Then
                    resultado.AddMensagem(" - O código do ambiente de trabalho e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If
                If String.IsNullOrEmpty(.CodObr_AmbTr) Then
                    resultado.AddMensagem(" - O código da obra e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If
                If String.IsNullOrEmpty(.Descricao_AmbTr) Then
                    resultado.AddMensagem(" - A descrição do ambiente de trabalho e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If
                If String.IsNullOrEmpty(.UsrAlt_AmbTr) Then
                    resultado.AddMensagem(" - O Usuário  que esta realizando o cadastro ou alteração do registro precisa ser informado. ")
                    resultado.Sucesso = False
                End If
                If .InicioValidade_AmbTr = "#12:00:00 AM#" Then
                    resultado.AddMensagem(" - A data de início e de preenchimento obrigatório. ")
                    resultado.Sucesso = False
                End If

                ' The company code must be positive. Zero counts as missing.
                If .EmpObr_AmbTr <= 0 Then
                    resultado.AddMensagem(" - O código da empresa e de preenchimento obrigatório. ")
                    resultado.Sucesso = False
                End If

                If .TipoLocal_AmbTr < 0 Then
                    resultado.AddMensagem($" - Informe um código entre {"1, 2"} para tipo do local do ambiente de trabalho. ")
                    resultado.Sucesso = False
                End If

                ' An end date stored as Date.MinValue is treated like a missing end date and
                ' written as NULL.
                If .IsColumnNull(.ColumnNames.TerminoValidade_AmbTr) OrElse .GetValueColumn(.ColumnNames.TerminoValidade_AmbTr) = Date.MinValue Then
                    .SetColumnNull(.ColumnNames.TerminoValidade_AmbTr)
                End If
            End With

            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If

            'Retorna a composição de crítica ou sucesso
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se existem dados vinculados.
    ''' </summary>
    ''' <param name="infoAmbiente">Informações Do Ambiente de Trabalho.</param>
    ''' <returns>Retorna Se Existe Alguma Informações Vinculada.</returns>
    ''' <remarks></remarks>
    Private Function ValidarExclusaoAmbiente(ByVal infoAmbiente As AmbienteTrabalhoInfo) As ResultadoExecucao
        ' Both link checks always run, so the result can carry both messages at once. Deletion is
        ' blocked while any risk or employee link remains.
        Try
            'Cria a instancia para buscar as informações para validação.
            Dim resultado = New ResultadoExecucao()
            Dim msupColecaoRiscoAmbiente As UAU.Repositorio.RiscoAmbienteTrabalho
            Dim msupGeral As New GerAmbienteTrabalhoFunc
            Dim msupColecaoAmbiente As New UAU.Repositorio.AmbienteTrabFunc

            'Seta Se Tem Alguma Informação Vinculada.
            With resultado

                'Verifica se existe risco vinculado.
                msupColecaoRiscoAmbiente = ConsultarRiscoDoAmbienteTrabalho(infoAmbiente)
                .Sucesso = True
                ' Only risks with table type 7 are counted, because
                ' ConsultarRiscoDoAmbienteTrabalho filters on that type.
                If msupColecaoRiscoAmbiente.RowCount > 0 Then
                    .AddMensagem("Não foi possível excluir o registro do ambiente de trabalho, pois existe risco(s) vinculado. ")
                    .Sucesso = False
                End If

                ' The argument order is environment, company, site, which differs from the order
                ' used by Delete and LoadByPrimaryKey in this class.
                msupColecaoAmbiente = msupGeral.ConsultarAmbienteTrabFuncPorCodAmbiente(infoAmbiente.Codigo_AmbTr, infoAmbiente.EmpObr_AmbTr, infoAmbiente.CodObr_AmbTr)
                If msupColecaoAmbiente.RowCount > 0 Then
                    .AddMensagem("Não foi possível excluir o registro do ambiente de trabalho, pois existe ambiente de trabalho vinculado a funcionário(s). ")
                    .Sucesso = False
                End If

            End With

            'Retorna Se Tem Alguma Informação Vinculada.
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui o Registro.
    ''' </summary>
    ''' <param name="infoAmbiente">Informações Do Ambiente de Trabalho.</param>
    ''' <remarks></remarks>
    Public Function ExcluirAmbienteTrabalho(ByVal infoAmbiente As AmbienteTrabalhoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        ' Links are checked before permission. A user without the Exclusao permission still sees
        ' the link messages when links exist, and sees the permission message only when none
        ' exist.
        Try
            'Classe de permissão de usuário para o desktop
            Dim msupGerPermissoes As New GerPermissoes
            Dim msupValidacao = New Seguranca.ValidadePermissao

            'Valida as informações do ambiente.
            Dim resultado As ResultadoExecucao = ValidarExclusaoAmbiente(infoAmbiente)

            'Se as informações não estão vinculadas exclui o ambiente de trabalho.
            If resultado.Sucesso Then

                'Exclui o registro.
                msupValidacao = msupGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)
                If msupValidacao.TemPermissao Then
                    Using msupRepAmbiente As New UAU.Repositorio.AmbienteTrabalho
                        With infoAmbiente
                            ' No transaction is opened here. The delete is a single call keyed by
                            ' environment, site and company.
                            msupRepAmbiente.Delete(.Codigo_AmbTr, .CodObr_AmbTr, .EmpObr_AmbTr)
                        End With
                    End Using
                Else
                    resultado.AddMensagem(msupValidacao.MensValidacao)
                    resultado.Sucesso = False
                End If
            End If

            'Retorna a composição de crítica ou sucesso
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


#Region "RISCO AMBIENTE DE TRABALHO"

    ''' <summary>
    '''Verifica se existe algum risco vinculado ao ambiente de trabalho.
    ''' </summary>
    ''' <param name="infoAmbiente">Informações Do Ambiente de Trabalho.</param>
    ''' <returns>Retorna Se Existe Informações Vinculada.</returns>
    ''' <remarks></remarks>
    Public Function ConsultarRiscoDoAmbienteTrabalho(ByVal infoAmbiente As AmbienteTrabalhoInfo) As UAU.Repositorio.RiscoAmbienteTrabalho
        ' Lists the risks of one environment with their eSocial table description. This is also
        ' the query that blocks an environment from being deleted.
        Try
            Dim msupRiscoAmbienteTrabalho As New UAU.Repositorio.RiscoAmbienteTrabalho

            With msupRiscoAmbienteTrabalho
                ' The join uses both the code and the table type, because an eSocial code is
                ' identified by the pair.
                .Joins.Add("TabelasESocial")
                .Joins("TabelasESocial").CodTes_rat.JoinColumn = "Codigo_tes"
                .Joins("TabelasESocial").TipoTabTes_rat.JoinColumn = "TipoTabela_tes"
                .Joins("TabelasESocial").AddResultColumn("Descricao_tes")

                .Where.CodAmbTr_rat.Value = infoAmbiente.Codigo_AmbTr
                .Where.EmpObr_rat.Operator = WhereParameter.Operand.Equal
                .Where.EmpObr_rat.Value = infoAmbiente.EmpObr_AmbTr
                .Where.CodObr_rat.Operator = WhereParameter.Operand.Equal
                .Where.CodObr_rat.Value = infoAmbiente.CodObr_AmbTr
                .Where.TipoTabTes_rat.Operator = WhereParameter.Operand.Equal
                ' ValidarDadosDoRisco only saves risks of type 7, so this filter matches every
                ' risk written through this class.
                .Where.TipoTabTes_rat.Value = 7 'Filtra apens informações da composição de ambiente de trabalho.

                .Query.Load()
            End With

            'Retorna se existe alguma informações vinculada.
            Return msupRiscoAmbienteTrabalho
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same query as ConsultarRiscoDoAmbienteTrabalho, narrowed to a single risk code.
    ''' </summary>
    Public Function ConsultarRiscoDoAmbienteTrabalhoPorChave(ByVal infoRisco As RiscoAmbienteTrabalhoInfo) As UAU.Repositorio.RiscoAmbienteTrabalho
        Try
            Dim msupRiscoAmbienteTrabalho As New UAU.Repositorio.RiscoAmbienteTrabalho

            With msupRiscoAmbienteTrabalho
                .Joins.Add("TabelasESocial")
                .Joins("TabelasESocial").CodTes_rat.JoinColumn = "Codigo_tes"
                .Joins("TabelasESocial").TipoTabTes_rat.JoinColumn = "TipoTabela_tes"
                .Joins("TabelasESocial").AddResultColumn("Descricao_tes")

                .Where.CodAmbTr_rat.Value = infoRisco.CodAmbTr_rat
                .Where.EmpObr_rat.Operator = WhereParameter.Operand.Equal
                .Where.EmpObr_rat.Value = infoRisco.EmpObr_rat
                .Where.CodObr_rat.Operator = WhereParameter.Operand.Equal
                .Where.CodObr_rat.Value = infoRisco.CodObr_rat
                .Where.CodTes_rat.Operator = WhereParameter.Operand.Equal
                .Where.CodTes_rat.Value = infoRisco.CodTes_rat
                .Where.TipoTabTes_rat.Operator = WhereParameter.Operand.Equal
                .Where.TipoTabTes_rat.Value = 7 'Filtra apens informações da composição de ambiente de trabalho.

                .Query.Load()
            End With

            'Retorna se existe alguma informações vinculada.
            Return msupRiscoAmbienteTrabalho
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''Grava as informações do Risco do ambiente de trabalho selecionado.
    ''' </summary>
    ''' <param name="infoRisco">Informações do Risco do ambiente de trabalho.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Public Function GravarRiscoDoAmbiente(ByVal infoRisco As RiscoAmbienteTrabalhoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        ' Saves a risk by inserting or altering it. This method opens no transaction, so when
        ' AdicionarRiscoGeral calls it, it runs inside the transaction opened by
        ' GravarAmbienteTrabalho.
        Try
            Dim resultado = New ResultadoExecucao
            'Classe de permissão de usuário para o desktop
            Dim msupGerPermissoes As New GerPermissoes
            Dim msupValidacao = New Seguranca.ValidadePermissao

            With infoRisco
                ' The audit user and date are always overwritten here, so any values the caller
                ' set beforehand are replaced.
                .UsrAlt_rat = usuarioLogado
                .DataAlt_rat = Date.Now
            End With

            resultado = ValidarDadosDoRisco(infoRisco)


            'Inclui ou altera o registro do Risco de ambiente.
            Using msupRepRisco As New UAU.Repositorio.RiscoAmbienteTrabalho
                With msupRepRisco
                    If resultado.Sucesso Then
                        ' The key is environment, site, risk code and company. The table type is
                        ' not part of it, and Delete in ExcluirRiscoDoAmbiente uses the same four
                        ' fields in the same order.
                        .LoadByPrimaryKey(infoRisco.CodAmbTr_rat, infoRisco.CodObr_rat, infoRisco.CodTes_rat, infoRisco.EmpObr_rat)
                        If .RowCount = 0 Then
                            'Insere o registro
                            msupValidacao = msupGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                            If msupValidacao.TemPermissao Then
                                .Insert(infoRisco)
                            Else
                                resultado.AddMensagem(msupValidacao.MensValidacao)
                                resultado.Sucesso = False
                            End If
                        Else
                            'Altera o registro 
                            msupValidacao = msupGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                            If msupValidacao.TemPermissao Then
                                .Alter(infoRisco)
                            Else
                                resultado.AddMensagem(msupValidacao.MensValidacao)
                                resultado.Sucesso = False
                            End If
                        End If
                    End If
                End With
            End Using

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''Exclui o Registro do Risco criado do ambiente e valida as informações obrigatórias.
    ''' </summary>
    ''' <param name="infoRisco">Informações Do Risco Do Ambiente Selecionado.</param>
    ''' <remarks></remarks>
    Public Function ExcluirRiscoDoAmbiente(ByVal infoRisco As RiscoAmbienteTrabalhoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        ' A risk can only be deleted after its EPIs are removed. Likewise, an environment can only
        ' be deleted after its risks are removed, so deletion has to proceed EPI, then risk, then
        ' environment.
        Try
            Dim resultado = New ResultadoExecucao
            'Classe de permissão de usuário para o desktop
            Dim msupGerPermissoes As New GerPermissoes
            Dim msupValidacao = New Seguranca.ValidadePermissao

            'Valida as informações do risco do ambiente.
            resultado = ValidarExclusaoDoRisco(infoRisco)

            'Se as informações não estão vinculadas exclui o Risco do ambiente de trabalho.
            If resultado.Sucesso Then

                'Exclui o registro.
                msupValidacao = msupGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)
                ' The link check runs before the permission check, in the same order as
                ' ExcluirAmbienteTrabalho.
                If msupValidacao.TemPermissao Then
                    Using msupRepRisco As New UAU.Repositorio.RiscoAmbienteTrabalho
                        With infoRisco
                            msupRepRisco.Delete(.CodAmbTr_rat, .CodObr_rat, .CodTes_rat, .EmpObr_rat)
                        End With
                    End Using
                Else
                    resultado.AddMensagem(msupValidacao.MensValidacao)
                    resultado.Sucesso = False
                End If
            End If

            'Retorna a composição de crítica ou sucesso
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta as mensagens de sucesso e criticas de acordo as verificações necessárias e obrigatórias do Risco do ambiente de trabalho.
    ''' </summary>
    ''' <param name="infoRisco">Informações Do Risco Do Ambiente Selecionado.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Private Function ValidarDadosDoRisco(ByVal infoRisco As RiscoAmbienteTrabalhoInfo) As ResultadoExecucao
        ' Uses the same header-then-lines message scheme as ValidarDadosDoAmbiente. The header is
        ' cleared only on success.
        Try
            Dim resultado = New ResultadoExecucao()
            resultado.Sucesso = True

            ' Adiciona uma mensagem de crítica
            resultado.AddMensagem("Verifique o preencimento do(s) campo(s):")

            With infoRisco
                If String.IsNullOrEmpty(.CodAmbTr_rat) Then
                    resultado.AddMensagem(" - O preenchimento do campo referente ao código do ambiente de trabalho e obrigatório.")
                    resultado.Sucesso = False
                End If
                If String.IsNullOrEmpty(.CodTes_rat) Then
                    resultado.AddMensagem(" - O preenchimento do campo referente ao código do risco e obrigatório.")
                    resultado.Sucesso = False
                End If

                If String.IsNullOrEmpty(.CodObr_rat) Then
                    resultado.AddMensagem(" - O preenchimento do campo referente ao código da obra e obrigatório.")
                    resultado.Sucesso = False
                End If

                ' The company code must be positive. Zero counts as missing.
                If .EmpObr_rat <= 0 Then
                    resultado.AddMensagem(" - O preenchimento do campo referente ao código da empresa e obrigatório.")
                    resultado.Sucesso = False
                End If

                ' Only type 7 is accepted, which is the same value the risk queries filter on.
                If .TipoTabTes_rat <> 7 Then
                    resultado.AddMensagem(" - O tipo do registro não pertence a tabela de risco.")
                    resultado.Sucesso = False
                End If

            End With

            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If

            'Retorna a composição de crítica ou sucesso.
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Valida dados.
    ''' </summary>
    ''' <param name="infoRisco">Informações do equipamento.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Private Function ValidarExclusaoDoRisco(ByVal infoRisco As RiscoAmbienteTrabalhoInfo) As ResultadoExecucao
        ' Deletion is blocked while ConsultarEPIDoRisco returns any row for this risk.
        Try
            Dim resultado As ResultadoExecucao = New ResultadoExecucao
            Dim msupValidacao As New UAU.Repositorio.EquipProtecaoAmbTrab

            resultado.Sucesso = True
            'Seta todos parametro de filtro da consulta
            With infoRisco
                'Busca Se Tem Equipamento Vinculado o Risco.
                msupValidacao = ConsultarEPIDoRisco(infoRisco)
                If msupValidacao.RowCount > 0 Then
                    resultado.AddMensagem("O registro de risco, possui equipamentos vinculados. Verifique.")
                    resultado.Sucesso = False
                End If
            End With

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''Consultar vinculo equipamento de proteção com o risco do ambiente de trabalho.
    ''' </summary>
    ''' <param name="infoRisco">Informações Do Risco do Ambiente de Trabalho.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Public Function ConsultarEPIDoRisco(ByVal infoRisco As RiscoAmbienteTrabalhoInfo) As UAU.Repositorio.EquipProtecaoAmbTrab
        ' Lists the EPIs linked to one risk, with the input description taken from InsumosGeral.
        Try
            Dim cepiAmbTrabal = New UAU.Repositorio.EquipProtecaoAmbTrab

            With cepiAmbTrabal
                'Busca a descrição do risco do ambiente na tabela de cargos
                .Joins.Add("RiscoAmbienteTrabalho")
                ' The join uses all four risk key columns, so each EPI row is tied to one risk of
                ' one environment at one site.
                .Joins("RiscoAmbienteTrabalho").CodTes_epa.JoinColumn = "CodTes_rat"
                .Joins("RiscoAmbienteTrabalho").CodObr_epa.JoinColumn = "CodObr_rat"
                .Joins("RiscoAmbienteTrabalho").EmpObr_epa.JoinColumn = "EmpObr_rat"
                .Joins("RiscoAmbienteTrabalho").CodAmbTr_epa.JoinColumn = "CodAmbTr_rat"
                .Joins.Add("EquipamentoProtecao")
                .Joins("EquipamentoProtecao").CodEqiProtec_epa.JoinColumn = "CodEqiProtec_ep"

                .Joins.Add("InsumosGeral")
                ' InsumosGeral is joined through EquipamentoProtecao (CodEqiProtec_ep = Cod_ins),
                ' so the EquipamentoProtecao join must be added first.
                With .Joins("InsumosGeral").AddJoinCondition(.Joins("EquipamentoProtecao"), UAU.Repositorio.EquipamentoProtecao.Parameters.CodEqiProtec_ep)
                    .JoinColumn = "Cod_ins"
                End With
                .Joins("InsumosGeral").AddResultColumn("Descr_ins")

                'Seta todos parametro de filtro da consulta
                .Where.CodAmbTr_epa.Value = infoRisco.CodAmbTr_rat 'Pega o código do ambiente Informado  
                .Where.CodObr_epa.Operator = WhereParameter.Operand.Equal
                .Where.CodObr_epa.Value = infoRisco.CodObr_rat
                .Where.EmpObr_epa.Operator = WhereParameter.Operand.Equal
                .Where.EmpObr_epa.Value = infoRisco.EmpObr_rat
                ' The table type is not filtered here. Only the four risk key fields restrict the
                ' rows.
                .Where.CodTes_epa.Operator = WhereParameter.Operand.Equal
                .Where.CodTes_epa.Value = infoRisco.CodTes_rat

                .Query.Load()
            End With

            'Retorna as informações do ambiente informado.
            Return cepiAmbTrabal

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''Consulta as informações do equipamento de proteção pela chave do deste.
    ''' </summary>
    ''' <param name="infoEPI">Informações Do EPI do Ambiente de Trabalho.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Public Function ConsultarEquipProtecaoAmbTrabPorChave(ByVal infoEPI As EquipProtecaoAmbTrabInfo) As UAU.Repositorio.EquipProtecaoAmbTrab
        ' Filters on all six key fields, matching the key used by LoadByPrimaryKey and Delete for
        ' EPIs.
        Try
            Dim cepiAmbTrabal = New UAU.Repositorio.EquipProtecaoAmbTrab

            'Seta todos parametro de filtro da consulta
            With cepiAmbTrabal
                .Where.EmpObr_epa.Value = infoEPI.EmpObr_epa
                .Where.CodObr_epa.Value = infoEPI.CodObr_epa
                .Where.CodAmbTr_epa.Value = infoEPI.CodAmbTr_epa
                .Where.CodEqiProtec_epa.Value = infoEPI.CodEqiProtec_epa
                .Where.CodTes_epa.Value = infoEPI.CodTes_epa
                .Where.TipoTabTes_epa.Value = infoEPI.TipoTabTes_epa
                .Query.Load()
            End With

            'Retorna as informações do ambiente informado.
            Return cepiAmbTrabal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''Consulta as informações do equipamento de proteção.
    ''' </summary>
    ''' <param name="empresa">Codigo Empresa da obra.</param>
    ''' <param name="obra">Codigo da obra.</param>
    ''' <param name="equipamento">Codigo do equipamento.</param>
    ''' <param name="ambiente">Codigo do ambiente.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Public Function ConsultarEquipProtecaoAmbTrab(ByVal empresa As Long, ByVal obra As String, ByVal equipamento As String, ByVal ambiente As String) As UAU.Repositorio.EquipProtecaoAmbTrab
        ' Finds one piece of equipment in one environment, across every risk of that environment,
        ' because no risk code is filtered.
        Try
            Dim cepiAmbTrabal = New UAU.Repositorio.EquipProtecaoAmbTrab

            'Seta todos parametro de filtro da consulta
            With cepiAmbTrabal

                'Adiciona o ambiente.
                .Joins.Add("RiscoAmbienteTrabalho")
                ' The EPI is joined to its risk on environment, risk code, site and company.
                .Joins("RiscoAmbienteTrabalho").CodAmbTr_epa.JoinColumn = "CodAmbTr_rat" 'Código do ambiente.
                .Joins("RiscoAmbienteTrabalho").CodTes_epa.JoinColumn = "CodTes_rat" 'Código do risco geral.
                .Joins("RiscoAmbienteTrabalho").CodObr_epa.JoinColumn = "CodObr_rat" 'Código da obra.


                .Joins("RiscoAmbienteTrabalho").EmpObr_epa.JoinColumn = "EmpObr_rat" 'Código da empresa.

                .Joins.Add("AmbienteTrabalho")
                ' The environment join points at the risk join, so RiscoAmbienteTrabalho must
                ' already be added. Its three conditions repeat the environment key.
                With .Joins("AmbienteTrabalho").AddJoinCondition(.Joins("RiscoAmbienteTrabalho"), UAU.Repositorio.RiscoAmbienteTrabalho.Parameters.CodAmbTr_rat)
                    .JoinColumn = "Codigo_AmbTr"
                End With
                With .Joins("AmbienteTrabalho").AddJoinCondition(.Joins("RiscoAmbienteTrabalho"), UAU.Repositorio.RiscoAmbienteTrabalho.Parameters.CodObr_rat)
                    .JoinColumn = "CodObr_AmbTr"
                End With
                With .Joins("AmbienteTrabalho").AddJoinCondition(.Joins("RiscoAmbienteTrabalho"), UAU.Repositorio.RiscoAmbienteTrabalho.Parameters.EmpObr_rat)
                    .JoinColumn = "EmpObr_AmbTr"
                End With

                'Verifica se Tem o código da Empresa.
                .Where.EmpObr_epa.Value = empresa

                'Verifica se Existe o deste Equipamento.
                .Where.CodObr_epa.Value = obra

                'Verifica se tem o equipamento.
                .Where.CodEqiProtec_epa.Value = equipamento

                .Where.CodAmbTr_epa.Value = ambiente

                .Query.Load()
            End With

            'Retorna as informações do ambiente informado.
            Return cepiAmbTrabal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''Grava o vinculo do equipamento de proteção individual com o risco do ambiente de trabalho.
    ''' </summary>
    ''' <param name="infoEPI">Informações Do EPI do Ambiente de Trabalho.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Public Function GravarEPIDoRisco(ByVal infoEPI As EquipProtecaoAmbTrabInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        ' Saves an EPI link by inserting or altering it. It opens no transaction of its own, and
        ' when AdicionarEPIRiscoGeral calls it, it runs inside the caller's transaction.
        Try
            Dim resultado = New ResultadoExecucao
            'Classe de permissão de usuário para o desktop
            Dim msupGerPermissoes As New GerPermissoes
            Dim msupValidacao = New Seguranca.ValidadePermissao

            With infoEPI
                ' DataAlt_epa and UsrAlt_epa are always overwritten, so any values set by
                ' AdicionarEPIRiscoGeral are replaced.
                .DataAlt_epa = Date.Now
                .UsrAlt_epa = usuarioLogado
            End With

            'ata a validação das informações do EPI.
            resultado = ValidarDadosDoEPI(infoEPI)


            'Inclui ou altera o registro do EPI.
            Using msupRepEPI As New UAU.Repositorio.EquipProtecaoAmbTrab
                With msupRepEPI

                    If resultado.Sucesso Then

                        ' The six-part key order here (environment, equipment, site, risk,
                        ' company, table type) is the order Delete uses in ExcluirEPIDoRisco.
                        .LoadByPrimaryKey(infoEPI.CodAmbTr_epa,
                                          infoEPI.CodEqiProtec_epa,
                                          infoEPI.CodObr_epa,
                                          infoEPI.CodTes_epa,
                                          infoEPI.EmpObr_epa,
                                          infoEPI.TipoTabTes_epa)

                        If .RowCount = 0 Then
                            'Insere o registro
                            msupValidacao = msupGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                            If msupValidacao.TemPermissao Then
                                .Insert(infoEPI)
                            Else
                                resultado.AddMensagem(msupValidacao.MensValidacao)
                                resultado.Sucesso = False
                            End If
                        Else
                            'Altera o registro 
                            msupValidacao = msupGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                            If msupValidacao.TemPermissao Then
                                .Alter(infoEPI)
                            Else
                                resultado.AddMensagem(msupValidacao.MensValidacao)
                                resultado.Sucesso = False
                            End If
                        End If

                    End If

                End With
            End Using

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''Exclui o Registro do EPI do Ambiente.
    ''' </summary>
    ''' <param name="infoEPI">Informações Do EPI do Ambiente de Trabalho.</param>
    ''' <remarks></remarks>
    Public Function ExcluirEPIDoRisco(ByVal infoEPI As EquipProtecaoAmbTrabInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        ' EPIs are the last level of the chain, so deletion needs only the Exclusao permission and
        ' no link check.
        Try
            'Cria o resultado
            Dim resultado = New ResultadoExecucao
            'Classe de permissão de usuário para o desktop
            Dim msupGerPermissoes As New GerPermissoes
            Dim msupValidacao = New Seguranca.ValidadePermissao

            resultado.Sucesso = True
            'Exclui o registro.
            msupValidacao = msupGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)
            If msupValidacao.TemPermissao Then
                Using msupRepEPI As New UAU.Repositorio.EquipProtecaoAmbTrab
                    With infoEPI
                        msupRepEPI.Delete(.CodAmbTr_epa,
                                          .CodEqiProtec_epa,
                                          .CodObr_epa,
                                          .CodTes_epa,
                                          .EmpObr_epa,
                                          .TipoTabTes_epa)
                    End With
                End Using
            Else
                resultado.AddMensagem(msupValidacao.MensValidacao)
                resultado.Sucesso = False
            End If


            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Monta as mensagens de sucesso e criticas de acordo as verificações necessárias e obrigatórias do EPI do ambiente de  trabalho.
    ''' </summary>
    ''' <param name="infoEPI">Informações do EPI do ambiente de trabalho.</param>
    ''' <returns>Retorna As Mensagens de Sucesso E Criticas.</returns>
    ''' <remarks></remarks>
    Private Function ValidarDadosDoEPI(ByVal infoEPI As EquipProtecaoAmbTrabInfo) As ResultadoExecucao
        ' Unlike the other validators, this one adds no header line. A failed result lists only
        ' the field lines, and a successful one has no messages.
        Try
            Dim resultado = New ResultadoExecucao()
            resultado.Sucesso = True

            With infoEPI


                If String.IsNullOrEmpty(.CodAmbTr_epa) Then
                    resultado.AddMensagem(" - O código do ambiente e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If

                If String.IsNullOrEmpty(.CodTes_epa) Then
                    resultado.AddMensagem(" - O código referente ao risco do ambiente e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If
                If String.IsNullOrEmpty(.CodObr_epa) Then
                    resultado.AddMensagem(" - O código da obra e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If
                If String.IsNullOrEmpty(.CodEqiProtec_epa) Then
                    resultado.AddMensagem(" - O código do equipamento de proteção e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If

                If String.IsNullOrEmpty(.UsrAlt_epa) Then
                    resultado.AddMensagem(" - O Usuário de alteração do registro e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If

                ' Only negative company codes are rejected here, so zero passes this check.
                If .EmpObr_epa < 0 Then
                    resultado.AddMensagem(" - Informe um código de empresa válido.")
                    resultado.Sucesso = False
                End If

            End With

            'Retorna a composição de crítica ou sucesso.
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "AUXILIARES"

    ''' <summary>
    ''' Adiciona EPIs do risco ambiente geral
    ''' </summary>
    ''' <param name="infoAmbiente"></param>
    ''' <remarks></remarks>
    Private Sub AdicionarRiscoGeral(ByVal infoAmbiente As AmbienteTrabalhoInfo)
        ' Copies each risk of the general environment that shares this environment's code onto the
        ' new environment, together with that risk's EPIs. If the general environment has no
        ' risks, nothing is added.
        Try
            Dim riscosGeral As UAU.Repositorio.RiscoAmbTrab
            Dim gambTrGeral = New GerAmbTrabGeral
            riscosGeral = gambTrGeral.ConsultarRiscoDoAmbTrabalho(infoAmbiente.Codigo_AmbTr)

            Dim infoRisco As RiscoAmbienteTrabalhoInfo

            'Adiciona os riscos existentes do ambiente geral
            With riscosGeral
                Do While Not .DefaultView.EOF
                    infoRisco = New RiscoAmbienteTrabalhoInfo()
                    infoRisco.CodAmbTr_rat = infoAmbiente.Codigo_AmbTr
                    infoRisco.CodObr_rat = infoAmbiente.CodObr_AmbTr
                    infoRisco.EmpObr_rat = infoAmbiente.EmpObr_AmbTr
                    ' Risk code, table type and EPC flag come from the general risk row. Site and
                    ' company come from the environment being inserted.
                    infoRisco.CodTes_rat = .GetInfoData.CodTes_riscAmbTr
                    infoRisco.TipoTabTes_rat = .GetInfoData.TipoTabTes_riscAmbTr
                    infoRisco.UtilizEPC_rat = .GetInfoData.UtilizEPC_riscAmbTr
                    infoRisco.DataAlt_rat = infoAmbiente.DataAlt_AmbTr
                    infoRisco.UsrAlt_rat = infoAmbiente.UsrAlt_AmbTr
                    ' GravarRiscoDoAmbiente resets DataAlt_rat to Date.Now, so the date copied
                    ' just above is replaced.
                    GravarRiscoDoAmbiente(infoRisco, infoAmbiente.UsrAlt_AmbTr)

                    'INSERE  EPI
                    AdicionarEPIRiscoGeral(infoRisco)

                    ' The loop relies on this MoveNext to advance. Without it, the loop never
                    ' reaches EOF.
                    .MoveNext()
                Loop
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the EPIs the general environment defines for one risk onto the environment's copy of
    ''' that risk.
    ''' </summary>
    Private Sub AdicionarEPIRiscoGeral(ByVal infoRisco As RiscoAmbienteTrabalhoInfo)
        Try
            'Trazendo os EPI´s cadastrados no ambiente geral
            Dim EPIsRiscoGeral As New UAU.Repositorio.EPIAmbTrabalho
            Dim gambtrGeral = New GerAmbTrabGeral
            Dim infoEPI As EquipProtecaoAmbTrabInfo

            With EPIsRiscoGeral
                ' The general EPI table is filtered by environment code, risk code and table type
                ' only. Site and company are taken from infoRisco further down.
                .Where.CodAmbTr_epiAmbTrab.Value = infoRisco.CodAmbTr_rat
                .Where.CodTes_epiAmbTrab.Operator = WhereParameter.Operand.Equal
                .Where.CodTes_epiAmbTrab.Value = infoRisco.CodTes_rat
                .Where.TipoTabTes_epiAmbTrab.Operator = WhereParameter.Operand.Equal
                .Where.TipoTabTes_epiAmbTrab.Value = infoRisco.TipoTabTes_rat
                .Query.Load()
            End With

            Do While Not EPIsRiscoGeral.DefaultView.EOF()
                infoEPI = New EquipProtecaoAmbTrabInfo
                With infoEPI
                    .CodAmbTr_epa = infoRisco.CodAmbTr_rat
                    .CodObr_epa = infoRisco.CodObr_rat
                    .CodEqiProtec_epa = EPIsRiscoGeral.GetInfoData.CodEqiProtec_epiAmbTrab
                    .CodTes_epa = infoRisco.CodTes_rat
                    .DataAlt_epa = infoRisco.DataAlt_rat
                    .EficaciaEpi_epa = EPIsRiscoGeral.GetInfoData.EficaciaEpi_epiAmbTrab
                    .EmpObr_epa = infoRisco.EmpObr_rat
                    .MedProtecao_epa = EPIsRiscoGeral.GetInfoData.MedProtecao_epiAmbTrab
                    .PeriodicTroca_epa = EPIsRiscoGeral.GetInfoData.PeriodicTroca_epiAmbTrab
                    .PrzValid_epa = EPIsRiscoGeral.GetInfoData.PrzValid_epiAmbTrab
                    ' The table type comes from the general EPI row. The filter above makes it
                    ' equal to infoRisco.TipoTabTes_rat.
                    .TipoTabTes_epa = EPIsRiscoGeral.GetInfoData.TipoTabTes_epiAmbTrab
                    .CondFuncto_epa = EPIsRiscoGeral.GetInfoData.CondFuncto_epiAmbTrab
                End With

                ' Each EPI is saved under the audit user of the copied risk, which is the user who
                ' inserted the environment.
                GravarEPIDoRisco(infoEPI, infoRisco.UsrAlt_rat)
                ' Advancing the view is what ends this loop.
                EPIsRiscoGeral.DefaultView.MoveNext()
            Loop

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "IDisposable Support"

    ''' <summary>
    ''' The class holds no fields, so there is nothing to release. Using blocks around instances
    ''' only call this empty method.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose

    End Sub
#End Region

End Class
