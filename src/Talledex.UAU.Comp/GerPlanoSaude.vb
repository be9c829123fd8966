' Manages health-plan (PlanoSaude) records for payroll data: validating, saving, closing and
' deleting plans, and building SQL for consistency reports and for the S-1210 eSocial planSaude
' group. A save goes through model detection, validation, closing of links through the companion
' Ger* classes, an audit comment, and then the repository update. A deletion first checks for
' dependent rows, then removes the row and its attachments. The class keeps no fields, so each
' call works on its own repository objects. The S-1210 query is built by nesting string builders:
' a base movement query feeds titular and dependent groupings, which feed three branches joined
' with UNION ALL.
Option Explicit On
Option Strict Off

Imports System.ComponentModel
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members to COM callers. No state is shared between calls, because
''' each method creates its own repositories and manager objects.
''' </summary>
<ComClass()>
Public Class GerPlanoSaude
    Implements IDisposable

    ' Finalidade: Retornar valor do nome do enum informado -> Aplicavel somente quando o combo é populado usando RecordSet.GetListEscolha() -> 
    ' IMPORTANTE: Este método deve ser utilizado somente para cadampos da tabela "Plano de Saúde", os demais métodos = comp.GerGeral.RetornarNomeEnumColuna
    Public Function RetornarNomeEnumColuna(ByVal nomeColuna As String) As Object

        Dim NomeEnum As String = nomeColuna

        ' Only the column Tipo_PlsPd has an enum here, and the name returned matches
        ' EnTipoLancamentoPlanoSaude declared at the end of this class. Any other column name
        ' yields String.Empty.
        Select Case NomeEnum

            Case "Tipo_PlsPd"
                RetornarNomeEnumColuna = "EnTipoLancamentoPlanoSaude"

            Case Else
                RetornarNomeEnumColuna = String.Empty
        End Select

    End Function

    ''' <summary>
    ''' The caller receives the validation result itself, with every blocking link listed in its
    ''' messages. Deletion happens only when that result is successful. Exceptions from validation
    ''' or deletion are rethrown unchanged, unlike GravarPlanoSaude, which turns them into messages.
    ''' </summary>
    Public Function ExcluirPlanoSaude(ByVal infoPlanoSaude As Repositorio.PlanoSaudeInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False

        Try
            Dim resultadoValidacao As ResultadoExecucao
            'verifica se está vinculado em alguma tabela
            resultadoValidacao = Me.ValidarExclusaoPlanoSaude(infoPlanoSaude)

            If resultadoValidacao.Sucesso Then
                ' Only the code is passed on, and it keys both the plan row and its attachments.
                Me.DeletePlanoSaude(infoPlanoSaude.Cod_pls)
            End If

            Return resultadoValidacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sucesso starts as True so that old-model plans, which skip ValidarGravacaoPlanoSaude, can
    ''' still go on. New-model plans must pass validation first, and so must plans linked in neither
    ''' table. Any exception in the whole flow is caught and returned as a failed result carrying
    ''' the exception message instead of propagating.
    ''' </summary>
    Public Function GravarPlanoSaude(ByVal infoPlanoSaude As Talledex.UAU.Repositorio.PlanoSaudeInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim GerPlanoSaudeEmpresa As New GerPlanoSaudeEmpresa
        Dim GerPlanoSaudeTabela As New GerPlanoSaudeTabela
        Dim PlanoSaudeBeneficiario As New GerPlanoSaudeBeneficiarios
        resultado.Sucesso = False
        Try
            resultado.Sucesso = True
            ' Detection runs before a code is assigned. A new plan arriving with Cod_pls 0 is
            ' therefore looked up under 0, is normally found in neither table, and goes through
            ' full validation.
            Dim modeloAntigo = Me.VerificarSePlanoSaudeModeloAntigo(infoPlanoSaude.Cod_pls)

            If Not modeloAntigo Then 'Se plano estiver no modelo novo
                resultado = Me.ValidarGravacaoPlanoSaude(infoPlanoSaude)
            End If

            If resultado.Sucesso Then

                ' Cod_pls 0 marks a new plan. It takes the current maximum code plus one and is
                ' inserted, and no audit comment is written on this path.
                If infoPlanoSaude.Cod_pls = 0 Then
                    'pega o próximo código de plano de saúde
                    infoPlanoSaude.Cod_pls = Me.getMaxCodigoPlanoSaude(True)
                    Me.InsertPlanoSaude(infoPlanoSaude)
                Else
                    'verifica se o plano de saude foi encerrado
                    If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataTermino_pls) Then


                        ' A filled DataTermino_pls means this save closes the plan, and the links
                        ' are closed according to the model detected above.
                        If modeloAntigo Then
                            'Não deve ser permitido apagar os vínculos com empresas e tabelas de plano do antigo modelo

                            'se for antigo, grava descontos de planossaudeBeneficiarios
                            resultado = Me.EncerrarPlanoSaudeModeloAntigo(infoPlanoSaude)
                            If Not resultado.Sucesso Then
                                Return resultado

                            End If
                        Else 'se for novo modelo grava nas planossaudeTabelasEmpresa e Beneficiarios
                            ' The three closings run in the order beneficiaries, companies, value
                            ' tables, each with the plan's end date. The first failure returns at
                            ' once, so the later closings, the audit comment and the plan update
                            ' are not performed in that save.
                            resultado = PlanoSaudeBeneficiario.GravarEncerramento(infoPlanoSaude.Cod_pls, _
                                                                            infoPlanoSaude.DataTermino_pls, _
                                                                            0)

                            If Not resultado.Sucesso Then
                                Return resultado
                            End If

                            resultado = GerPlanoSaudeEmpresa.GravarEncerramento(infoPlanoSaude.Cod_pls, _
                                                                          infoPlanoSaude.DataTermino_pls)

                            If Not resultado.Sucesso Then
                                Return resultado
                            End If

                            resultado = GerPlanoSaudeTabela.GravarEncerramento(infoPlanoSaude.Cod_pls, _
                                                                infoPlanoSaude.DataTermino_pls)

                            If Not resultado.Sucesso Then
                                Return resultado
                            End If

                        End If

                    Else
                        'if tarefa nova #2070
                        If modeloAntigo Then
                            ' With no end date, an old-model plan is refused, so for those plans
                            ' only the closing path reaches the update.
                            resultado.Sucesso = False
                            resultado.AddMensagem("Planos de saúde do modelo antigo não podem ser alterados." & vbCrLf &
                                              "É permitido apenas o encerramento.")
                            Return resultado
                        End If
                    End If

                    ' The audit comment is written before UpdatePlanoSaude because it compares the
                    ' incoming values with the row still stored. After the update both would be
                    ' equal and no change would be recorded. Closing an old-model plan also
                    ' reaches this point, so its new end date appears in the comment.
                    GravarAnexoPlanoSaude(infoPlanoSaude, "")

                    Me.UpdatePlanoSaude(infoPlanoSaude)
                End If
            End If

        Catch ex As Exception
            ' Turning the exception into a message lets the screen show validation failures and
            ' unexpected errors through the same result object.
            resultado.Sucesso = False
            resultado.AddMensagem(ex.Message)
        End Try

        Return resultado
    End Function

    ''' <summary>
    ''' Reads MAX(Cod_pls) over codes of zero or more. With blnProximo True it returns the next
    ''' code, otherwise the current maximum. For example, a largest code of 7 gives 8 or 7. An empty
    ''' table, where MAX yields NULL, gives 1 or 0.
    ''' </summary>
    Public Function getMaxCodigoPlanoSaude(ByVal blnProximo As Boolean) As Integer
        Dim PlanoSaudeRepositorio As New Repositorio.PlanoSaude
        Try
            Dim UltimoCodigoPlanoSaude As Integer

            With PlanoSaudeRepositorio
                .Aggregate.Cod_pls.Function = DAL.AggregateParameter.Func.Max
                .Aggregate.Cod_pls.Alias = "UltimoCodigo"
                .Where.Cod_pls.Operator = DAL.WhereParameter.Operand.MaiorOuIgual
                .Where.Cod_pls.Value = 0
                .Query.Load("AND")
                ' MAX over no rows comes back as DBNull. That case is handled before parsing,
                ' because parsing DBNull would throw.
                If TypeOf .GetColumn("UltimoCodigo") Is DBNull Then
                    UltimoCodigoPlanoSaude = 1
                    If Not blnProximo Then
                        UltimoCodigoPlanoSaude = 0
                    End If
                Else
                    ' GetColumn returns an Object. Option Strict Off lets it reach Integer.Parse
                    ' through its string form.
                    UltimoCodigoPlanoSaude = Integer.Parse(.GetColumn("UltimoCodigo")) + 1
                    If Not blnProximo Then
                        UltimoCodigoPlanoSaude = UltimoCodigoPlanoSaude - 1
                    End If
                End If
            End With

            Return UltimoCodigoPlanoSaude

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Thin wrapper over the repository insert: any failure is rethrown unchanged to
    ''' GravarPlanoSaude, which converts it into a message.
    ''' </summary>
    Private Sub InsertPlanoSaude(ByVal infoPlanoSaude As Repositorio.PlanoSaudeInfo)

        Dim PlanoSaudeRepositorio As New Repositorio.PlanoSaude
        Try
            PlanoSaudeRepositorio.Insert(infoPlanoSaude)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alter writes the incoming info over the stored row, so GravarAnexoPlanoSaude has to read the
    ''' old values before this runs.
    ''' </summary>
    Private Sub UpdatePlanoSaude(ByVal infoPlanoSaude As Repositorio.PlanoSaudeInfo)
        Dim PlanoSaudeRepositorio As New Repositorio.PlanoSaude
        Try
            PlanoSaudeRepositorio.Alter(infoPlanoSaude)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row first and then the attachments. The key "PLANOSAUDE &lt;code&gt;" must keep
    ''' the same format that GravarAnexoPlanoSaude writes, or its audit comments would stay attached
    ''' to a code that no longer exists.
    ''' </summary>
    Private Sub DeletePlanoSaude(ByVal codigoPlano As Integer)
        'Excluir anexos
        Dim GerAnexo As New GerAnexo
        Dim dadosVinculado As String
        Dim Planosaude As New Repositorio.PlanoSaude

        Try

            ' If the row delete throws, the attachment removal is skipped and the exception
            ' reaches ExcluirPlanoSaude.
            Planosaude.Delete(codigoPlano)

            'Excluir anexos
            dadosVinculado = String.Format("PLANOSAUDE {0}", codigoPlano)
            GerAnexo.ExcluirAnexos(dadosVinculado, 0, True, Nothing)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    'Regra: Se o plano de saúde estiver vinculado a empresa ou rubrica e a vigencia do plano de saúde não abranger 
    'todo o período do empregado que usa o plano de saúde e o plano estiver na base de cálculo do FGTS, IRRF e INSS o encerramento/alteração da vigencia do 
    'plano não poderá ser realizado. Isto é válido também para o Plano de saúde através de tabela de valores.
    Private Function ValidarVigenciaPlanoSaude(ByVal infoPlanoSaude As Repositorio.PlanoSaudeInfo, ByVal encerramento As Boolean) As ResultadoExecucao

        ' Every check runs even after one fails, so the caller gets all reasons at once. The
        ' result always begins with a header message, and on success that header stays in the
        ' result. ValidarGravacaoPlanoSaude copies messages only when Sucesso is False, so a
        ' passing check shows nothing.
        Dim resultadoValidacao As New ResultadoExecucao
        Dim resultadoAux As New ResultadoExecucao
        Dim GerPlanoSaudeEmpresa As New GerPlanoSaudeEmpresa
        Dim GerPlanoSaudeTabela As New GerPlanoSaudeTabela
        Dim PlanoSaudeBeneficiario As New GerPlanoSaudeBeneficiarios
        Dim PlanoSaudeProvDesc As GerPlanoSaudeProvDesc = New GerPlanoSaudeProvDesc
        resultadoValidacao.Sucesso = True
        resultadoAux.Sucesso = True
        Try
            'a mensagem fica em branco e se vier com alguma coisa, o primeiro é o que iremos colocar
            resultadoValidacao.AddMensagem("O plano de saúde não foi alterado pois: ")

            'valida os beneficiarios
            resultadoAux = PlanoSaudeBeneficiario.ValidaPlanoSaudeBeneficiariosPorVigencia(infoPlanoSaude, encerramento)
            ' Each failing sub-result appends its Mensagem after the header, in the order
            ' beneficiaries, companies, value tables, then calculation entries.
            If Not resultadoAux.Sucesso Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.AddMensagem(resultadoAux.Mensagem)
            End If

            'Valida as empresas
            resultadoAux = GerPlanoSaudeEmpresa.ValidaPlanoSaudeEmpresaPorVigencia(infoPlanoSaude, encerramento)
            If Not resultadoAux.Sucesso Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.AddMensagem(resultadoAux.Mensagem)
            End If
            'valida as tabelas
            resultadoAux = GerPlanoSaudeTabela.ValidaPlanoSaudeTabelasPorVigencia(infoPlanoSaude, encerramento)
            If Not resultadoAux.Sucesso Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.AddMensagem(resultadoAux.Mensagem)
            End If

            'releases.Tarefa #MEH-4028
            'Ao encerrar um plano de saúde deve-se verificar se não há lançamentos de alteração na tabela PlanoSaudeProvDesc
            'com o código do plano de saúde encerrado cuja data seja maior que a data de vigência encerrada, nesse caso deve-se
            'impedir o usuário de realizar o encerramento.
            If encerramento Then
                ' encerramento is True only when ValidarGravacaoPlanoSaude found a non-null
                ' DataTermino_pls, so this check never runs while a plan stays open.
                resultadoAux = PlanoSaudeProvDesc.VerificarExistenciaNoCalculoDataSuperiorPorPlano(infoPlanoSaude.Cod_pls, _
                                                                                                   infoPlanoSaude.DataTermino_pls)
                If Not resultadoAux.Sucesso Then
                    resultadoValidacao.Sucesso = False
                    resultadoValidacao.AddMensagem(resultadoAux.Mensagem)
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

        Return resultadoValidacao
    End Function


    ''' <summary>
    ''' Validation has two phases. Description, operator and start date are checked first, and the
    ''' first missing one returns at once with its field named in CampoValidado. The later checks
    ''' (validity and vacation rubrics) add messages without stopping. On overall success the
    ''' messages are cleared, which also drops the header added by ValidarVigenciaPlanoSaude.
    ''' </summary>
    Private Function ValidarGravacaoPlanoSaude(ByVal infoPlanoSaude As Repositorio.PlanoSaudeInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim resultadoAux As New ResultadoExecucao
        Dim PlanoSaudeProvDesc As GerPlanoSaudeProvDesc = New GerPlanoSaudeProvDesc
        Dim PlanoSaudeEmpresa As GerPlanoSaudeEmpresa = New GerPlanoSaudeEmpresa
        Try
            resultado.Sucesso = True
            resultadoAux.Sucesso = True
            resultado.CampoValidado = ""

            'Valida descrição
            If infoPlanoSaude.IsColumnNull("Descricao_pls") OrElse Trim(infoPlanoSaude.Descricao_pls.ToString) = "" Then
                ' A description made only of spaces counts as missing, because it is trimmed
                ' before the comparison.
                resultado.Sucesso = False
                resultado.CampoValidado = "Descrição"
                resultado.AddMensagem("A descrição do plano de saúde deve ser informada!")
                ValidarGravacaoPlanoSaude = resultado
                Exit Function
            End If

            'Valida operadora
            If infoPlanoSaude.IsColumnNull("CodPes_pls") OrElse infoPlanoSaude.CodPes_pls = 0 Then
                ' An operator code of 0 is treated the same as a null one.
                resultado.Sucesso = False
                resultado.CampoValidado = "Operadora"
                resultado.AddMensagem("A operadora deve ser informada!")
                ValidarGravacaoPlanoSaude = resultado
                Exit Function
            End If

            'se o inicio não foi informado
            If infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataInicio_pls) OrElse infoPlanoSaude.DataInicio_pls = New Date Then
                ' New Date is the default Date value, so a start date that is not null but was
                ' never set is also rejected.
                resultado.Sucesso = False
                resultado.CampoValidado = "Início"
                resultado.AddMensagem("A data de início da vigência deve ser informada!")
                ValidarGravacaoPlanoSaude = resultado
                Exit Function
            End If

            ' Validity is checked in closing mode when an end date is present and in change mode
            ' otherwise. Either way, the outcome only affects Sucesso and the messages, and it
            ' does not stop the checks that follow.
            If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataTermino_pls) Then
                ' quando encerramento o boolano tem de ser true
                resultadoAux = ValidarVigenciaPlanoSaude(infoPlanoSaude, True)
            Else
                resultadoAux = ValidarVigenciaPlanoSaude(infoPlanoSaude, False)
            End If

            If Not resultadoAux.Sucesso Then
                resultado.Sucesso = False
                resultado.AddMensagem(resultadoAux.Mensagem)
            End If

            'Ao incluir o plano de saúde, deve-se verificar se o mesmo possui desconto de férias e o campo CalcFerias_pls do plano
            'de saúde não foi selecionado, caso tenha-se alguma rubrica com debuição de Inclui plano de saúde ? férias apontando
            'para as rubricas da tabela PlanoSaudeProvDesc associadas àquele plano de saúde que está sendo incluído
            'não permitir salvar o novo plano, exibindo uma mensagem: “Existe débito de Inclui plano de saúde ? férias apontado
            'para uma rubrica de férias vinculada ao plano de saúde (digitar código e/ou descrição da rubrica de férias que tiver débito
            'de Inclui plano de saúde ? férias). Remova a rubrica(s) da tabela PlanoSaudeProvDesc ou selecione o campo


            If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.CalcFerias_pls) Then
                ' The two values of the flag run opposite lookups. With 0, the lookup for rubrics
                ' with vacation discount runs. With any other value, the lookup for rubrics
                ' without it runs. A null flag skips both.
                If infoPlanoSaude.CalcFerias_pls = 0 Then
                    resultadoAux = PlanoSaudeProvDesc.ConsultaPlanoSaudeProvDescComDescontoFerias(infoPlanoSaude.Cod_pls)
                    If Not resultadoAux.Sucesso Then
                        resultado.Sucesso = False
                        resultado.AddMensagem(resultadoAux.Mensagem)
                    End If
                Else
                    resultadoAux = PlanoSaudeProvDesc.ConsultaPlanoSaudeProvDescSemDescontoFerias(infoPlanoSaude.Cod_pls)
                    If Not resultadoAux.Sucesso Then
                        resultado.Sucesso = False
                        resultado.AddMensagem(resultadoAux.Mensagem)
                    End If

                End If
            End If

            ' Clearing on success hands GravarPlanoSaude an empty message list when it goes on to
            ' save.
            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ' verificar se é modelo novo ou antigo
    Public Function VerificarSePlanoSaudeModeloAntigo(ByVal Cod_pls As Integer) As Boolean

        ' Company links are checked first and take precedence: a plan with rows in
        ' PlanoSaudeEmpresa is new model even if it also has beneficiaries. Only a plan with
        ' beneficiaries and no company link is old model. A plan with neither returns False and is
        ' handled as new.
        Dim RepositorioPlanoSaudeDescontos As New Repositorio.PlanoSaudeBeneficiarios
        Dim RepositorioPlanoSaudeEmpresa As New Repositorio.PlanoSaudeEmpresa

        Try

            ' verificar se o código do plano de saúde está na tabela de empresa
            With RepositorioPlanoSaudeEmpresa
                .Where.Codpls_PlsEmp.Value = Cod_pls
                .Query.Load("AND")
            End With

            If RepositorioPlanoSaudeEmpresa.RowCount > 0 Then
                Return False
            End If

            With RepositorioPlanoSaudeDescontos
                .Where.CodPlano_psb.Value = Cod_pls
                .Query.Load("AND")
            End With

            'verifica no usuário lançado na inclusão do desconto
            If RepositorioPlanoSaudeDescontos.RowCount > 0 Then
                Return True
            End If

            'não possui em nenhuma tabela não é nem modelo antigo nem novo
            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificarSePlanoSaudeEncerrado(ByVal Cod_pls As Integer) As Boolean

        ' Returns True only when the plan exists and its stored DataTermino_pls is not null. A
        ' missing code returns False.
        Dim repoPlanoSaude As New Repositorio.PlanoSaude
        Dim InfoRepositorio As New Repositorio.PlanoSaudeInfo
        Try
            Dim datasSaoIguais As Boolean = False
            'carrega na informação do Repositorio
            With repoPlanoSaude
                .LoadByPrimaryKey(Cod_pls)
            End With

            If repoPlanoSaude.RowCount > 0 Then
                InfoRepositorio = repoPlanoSaude.GetInfoData()
                If Not InfoRepositorio.IsColumnNull(InfoRepositorio.ColumnNames.DataTermino_pls) Then
                    datasSaoIguais = True
                End If
            End If
            Return datasSaoIguais

        Catch ex As Exception
            Throw
        End Try
    End Function

    ' TarefaNº : 2687
    Private Function EncerrarPlanoSaudeModeloAntigo(ByVal infoPlanoSaude As Repositorio.PlanoSaudeInfo) As ResultadoExecucao

        ' Closes an old-model plan. It refuses when PlanoSaudeDescontos holds entries for the plan
        ' with MesReferencia_psd after the plan end date. Otherwise, each beneficiary whose end
        ' date is null or later than the plan's end is cut back to the plan's end. Beneficiaries
        ' already ending on or before that date keep their own end date.
        Dim repositorioDescontos As New Repositorio.PlanoSaudeDescontos
        Dim repoPlanoSaudeBenef As New Repositorio.PlanoSaudeBeneficiarios
        Dim sql As New Text.StringBuilder
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True
            ' será permitido adicionar rubricas que estão lançadas para beneficiários com os quais foram encerradas as vigências
            'COM DATA SUPERIOR AO ENCERRAMENTO DA VIGÊNCIA A de Desconto
            ' Demais dados da seção poderão ser alterados sem impedimentos
            ' se o plano já foi cadastrado em um usuário ou possui desconto excluir a informação
            With repositorioDescontos
                .Where.CodPlano_psd.Value = infoPlanoSaude.Cod_pls
                .Where.MesReferencia_psd.Operator = DAL.WhereParameter.Operand.Maior
                .Where.MesReferencia_psd.Value = infoPlanoSaude.DataTermino_pls

                .Query.Load("AND")
            End With

            ' A single later entry blocks the whole closing, and in that case no beneficiary is
            ' changed.
            If repositorioDescontos.RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Existem lançamentos para o plano de saúde com data superior ao encerramento!")

            Else

                ' The plan code is an Integer and the date goes through FormatarDataBD, so the SQL
                ' text is built only from those two values.
                sql.AppendLine(String.Format("SELECT * FROM PlanoSaudeBeneficiarios WHERE CodPlano_psb = {0}", infoPlanoSaude.Cod_pls))
                sql.AppendLine(String.Format("AND (DataTermino_psb IS NULL OR DataTermino_psb > {0})", MetodosGerais.FormatarDataBD(infoPlanoSaude.DataTermino_pls, False)))
                'carrega os dados
                repoPlanoSaudeBenef.loadDefaultView(sql.ToString)

                ' Walks the loaded view row by row. GetInfoData reads the current row, its end
                ' date is overwritten and saved through Alter, and only then does MoveNext
                ' advance.
                While Not repoPlanoSaudeBenef.DefaultView.EOF
                    Dim infoPlanoSaudeBeneficiarios As New Repositorio.PlanoSaudeBeneficiariosInfo
                    infoPlanoSaudeBeneficiarios = repoPlanoSaudeBenef.GetInfoData()
                    infoPlanoSaudeBeneficiarios.DataTermino_psb = infoPlanoSaude.DataTermino_pls
                    repoPlanoSaudeBenef.Alter(infoPlanoSaudeBeneficiarios)
                    repoPlanoSaudeBenef.MoveNext()
                End While
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only CodigoPlanoSaude takes part in the query. The result is True when a plan with that code
    ''' exists and False otherwise.
    ''' </summary>
    Public Function VerificarExisteProventoDescontoPlanoSaude(ByVal CodigoProventoDesconto As Integer, ByVal CodigoPlanoSaude As Integer) As Boolean

        Dim PlanoSaude As New Repositorio.PlanoSaude

        Try

            With PlanoSaude
                .Where.Cod_pls.Operator = DAL.WhereParameter.Operand.Igual
                .Where.Cod_pls.Value = CodigoPlanoSaude
                .Query.Load("AND")

                If PlanoSaude.RowCount > 0 Then
                    VerificarExisteProventoDescontoPlanoSaude = True
                    Exit Function
                End If

            End With


            VerificarExisteProventoDescontoPlanoSaude = False
        Catch ex As Exception
            Throw
        End Try
    End Function

    'tarefa #MEH-4029
    Private Function ValidarExclusaoPlanoSaude(ByVal infoPlanoSaude As Repositorio.PlanoSaudeInfo) As ResultadoExecucao
        ' All six lookups run regardless of earlier failures, so the messages list every reason at
        ' once. Deletion is blocked by a code that no longer exists, or by any beneficiary, value
        ' table, rubric, company link or posted discount for the plan.
        Dim resultado As New ResultadoExecucao
        Dim RepoPlanoSaudeBeneficiarios As New Repositorio.PlanoSaudeBeneficiarios
        Dim RepoPlanoSaudeProvDesc As New Repositorio.PlanoSaudeProvDesc
        Dim RepoPlanoSaudeTabela As New Repositorio.PlanoSaudeTabelas
        Dim RepoPlanoSaudeEmpresa As New Repositorio.PlanoSaudeEmpresa
        Dim RepoPlanoSaudeDiscontos As New Repositorio.PlanoSaudeDescontos
        Dim repoPlanoSaude As New Repositorio.PlanoSaude

        resultado.Sucesso = True
        Try
            With repoPlanoSaude
                'Descrição do plano de saúde não existe!
                .LoadByPrimaryKey(infoPlanoSaude.Cod_pls)
                ' A missing plan still lets the following checks run, and they will find no rows
                ' for that code.
                If .RowCount = 0 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Plano de saúde não existe!")
                End If
            End With

            'Plano de saúde possui beneficiários!
            With RepoPlanoSaudeBeneficiarios
                .Where.CodPlano_psb.Value = infoPlanoSaude.Cod_pls
                .Query.Load("AND")
                If RepoPlanoSaudeBeneficiarios.RowCount > 0 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Plano de saúde possui beneficiários!")
                End If
            End With

            'Plano de saúde possui tabelas de valores!

            With RepoPlanoSaudeTabela
                .Where.CodPlano_pst.Value = infoPlanoSaude.Cod_pls
                .Query.Load("AND")
                If RepoPlanoSaudeTabela.RowCount > 0 Then
                    resultado.AddMensagem("Plano de saúde possui tabelas de valores!")
                    resultado.Sucesso = False
                End If
            End With

            'Plano de saúde possui rubricas!
            With RepoPlanoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = infoPlanoSaude.Cod_pls
                .Query.Load("AND")
                If RepoPlanoSaudeProvDesc.RowCount > 0 Then
                    resultado.AddMensagem("Plano de saúde possui rubricas!")
                    resultado.Sucesso = False
                End If
            End With

            'Plano de saúde possui empresas vinculadas!
            With RepoPlanoSaudeEmpresa
                .Where.Codpls_PlsEmp.Value = infoPlanoSaude.Cod_pls
                .Query.Load("AND")
                If RepoPlanoSaudeEmpresa.RowCount > 0 Then
                    resultado.AddMensagem("Plano de saúde possui empresas vinculadas!")
                    resultado.Sucesso = False
                End If
            End With

            'Plano de saúde possui lançamentos!
            With RepoPlanoSaudeDiscontos
                .Where.CodPlano_psd.Value = infoPlanoSaude.Cod_pls
                .Query.Load("AND")
                If RepoPlanoSaudeDiscontos.RowCount > 0 Then
                    resultado.AddMensagem("Plano de saúde possui lançamentos!")
                    resultado.Sucesso = False
                End If
            End With


            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    'na parametrização o campo DataTermino_pls estiver como "Vazio"
    Public Function ConsultarPlanoSaudeSemDataTermino() As Repositorio.PlanoSaude

        ' Returns the loaded repository of plans with a null DataTermino_pls, ordered by code, for
        ' the caller to iterate.
        Dim RepoPlanoSaude As New Repositorio.PlanoSaude

        Try
            With RepoPlanoSaude
                .Where.DataTermino_pls.Operator = DAL.WhereParameter.Operand.IsNull
                .Query.AddOrderBy("Cod_pls", DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With

            Return RepoPlanoSaude

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' The INNER JOIN on Pessoas drops plans whose operator code has no matching person, and
    ''' Pessoas.* adds the operator's columns to each row. A CodigoPlano of 0 leaves out the code
    ''' filter, so every plan with an operator is returned.
    ''' </summary>
    Public Function ConsultarPlanoSaude(ByVal CodigoPlano As Integer) As Repositorio.PlanoSaude

        Dim RepoPlanoSaude As New Repositorio.PlanoSaude

        Try

            With RepoPlanoSaude
                .Query.AddResultExpression("Pessoas.*")
                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Pessoas").CodPes_pls.JoinColumn = "Cod_pes"
                If CodigoPlano <> 0 Then
                    .Where.Cod_pls.Value = CodigoPlano
                End If
                .Query.Load("AND")
            End With

            Return RepoPlanoSaude

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Totals discounts flagged Dirf_psd = 1 per operator CPF, name and ANS registry, counting only
    ''' those whose payroll was paid in Ano. The derived table Tab merges Calculo, CalculoMes and
    ''' rescissions. When a payment date is missing, the planned one is used instead. A discount
    ''' counts when its employee, rubric and payroll month match a row of Tab.
    ''' </summary>
    Public Function BuscarOperadorasPlanoSaudeDIRF(ByVal Ano As Integer, ByVal ListaEmpresas As String) As Recordset

        Dim sql As New Text.StringBuilder
        Dim RepoPlanoSaudeDescontos As New Repositorio.PlanoSaude

        Try

            sql.Append(" SELECT Pessoas.cpf_pes, " & vbNewLine)
            sql.Append("        Pessoas.nome_pes," & vbNewLine)
            sql.Append("        ISNULL(pej.ANS_pj, '')  AS ANS," & vbNewLine)
            sql.Append("        SUM(psd.Valor_psd) AS ValorTotal" & vbNewLine)
            sql.Append(" FROM PlanoSaudeDescontos AS psd " & vbNewLine)
            sql.Append("        INNER JOIN PlanoSaudeBeneficiarios AS psb " & vbNewLine)
            sql.Append("                ON  psd.CodBen_psd = psb.Cod_psb AND psd.CodPlano_psd = psb.CodPlano_psb " & vbNewLine)
            sql.Append("        INNER JOIN ( " & vbNewLine)
            ' UNION removes identical rows across the three sources, so a rubric present
            ' identically in two of them matches a discount only once.
            sql.Append("           SELECT NumCapRH_Cal, ISNULL(DataPgto_Cal, DataPrevistaPgto_Cal) AS DataPgto_Cal, DataFolha_Cal, CodProvDesc_PDC, Empresa_Cal FROM Calculo" & vbNewLine)
            sql.Append("           INNER JOIN ProvDescCalc ON Calculo.NumCapRH_Cal = ProvDescCalc.NumCapRH_PDC AND Calculo.DataFolha_Cal = ProvDescCalc.DataFolha_PDC" & vbNewLine)
            sql.Append("           UNION" & vbNewLine)
            sql.Append("           SELECT NumCapRH_CalM, ISNULL(DataPgto_CalM, DataPrevistaPgto_CalM), DataFolha_CalM, CodProvDesc_PDCM, Empresa_CalM FROM CalculoMes " & vbNewLine)
            sql.Append("           INNER JOIN ProvDescCalcMes ON CalculoMes.NumCapRH_CalM = ProvDescCalcMes.NumCapRH_PDCM AND CalculoMes.DataFolha_CalM = ProvDescCalcMes.DataFolha_PDCM" & vbNewLine)
            sql.Append("           UNION " & vbNewLine)
            ' For rescissions the payroll-month column comes from RetornaSQLparaPrimeiroDiaMes
            ' applied to DataRescisao_Res, and the company comes from CapacitacaoRH.
            sql.Append(String.Format("          SELECT NumCapRH_Res, ISNULL(DataPgto_Res, DataPrevistaPgto_Res), {0}, CodProvDesc_PdRes, Empresa_CapRH FROM Rescisao", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataRescisao_Res")) & vbNewLine)
            sql.Append("           INNER JOIN ProvDescRescisao ON ProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND ProvDescRescisao.NumRes_PdRes = Rescisao.Num_Res")
            sql.Append("           INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res" & vbNewLine)
            sql.Append("        ) AS Tab  " & vbNewLine)
            sql.Append("        ON Tab.NumCapRH_Cal = psb.NumCapRh_psb  " & vbNewLine)
            sql.Append("        AND Tab.CodProvDesc_PDC = psd.CodProvDesc_psd " & vbNewLine)
            sql.Append("        AND Tab.DataFolha_Cal = psd.MesFolha_psd " & vbNewLine)
            sql.Append("        INNER JOIN PlanoSaude ON PlanoSaude.Cod_pls = psb.CodPlano_psb " & vbNewLine)
            sql.Append("        INNER JOIN Pessoas ON cod_pes = PlanoSaude.CodPes_pls " & vbNewLine)
            ' The LEFT JOIN keeps operators without a PesJur row, and ISNULL turns their ANS into
            ' an empty string. The same expression is repeated in GROUP BY so that these operators
            ' group together.
            sql.Append("        LEFT JOIN PesJur AS pej ON pej.cod_pj = Pessoas.cod_pes " & vbNewLine)
            sql.Append("        WHERE  (psd.Dirf_psd = 1) " & vbNewLine)
            sql.Append(String.Format("               AND YEAR(Tab.DataPgto_Cal) = {0} ", Ano) & vbNewLine)
            ' The company list goes through MontarListaCodigosEmpresa, so only integers reach the
            ' IN clause. A non-numeric item raises an exception before any query runs.
            sql.Append(String.Format("                AND Tab.Empresa_Cal IN ({0}) " & vbNewLine, MontarListaCodigosEmpresa(ListaEmpresas)))
            sql.Append("                GROUP BY " & vbNewLine)
            sql.Append("                      Pessoas.cpf_pes, " & vbNewLine)
            sql.Append("                      Pessoas.nome_pes, " & vbNewLine)
            sql.Append("                      ISNULL(pej.ANS_pj, '') " & vbNewLine)
            sql.Append(" ORDER BY Pessoas.cpf_pes ASC ")

            Return RepoPlanoSaudeDescontos.LoadSqlRecordset(sql.ToString())

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when at least one plan names this person as its operator.
    ''' </summary>
    Public Function VerificarSePessoaOperadora(ByVal CodigoPessoa As Integer) As Boolean

        Dim RepoPlano As New Repositorio.PlanoSaude

        Try

            Dim exist As Boolean = False

            With RepoPlano
                .Where.CodPes_pls.Value = CodigoPessoa
                .Query.Load("AND")
            End With

            If RepoPlano.RowCount > 0 Then
                exist = True
            End If

            Return exist

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one plan row carries this name in UsrAlt_pls.
    ''' </summary>
    Public Function VerificarPlanoSaudeUsuario(ByVal Usuario As String) As Boolean

        Dim RepoPlano As New Repositorio.PlanoSaude

        Try

            Dim exist As Boolean = False

            With RepoPlano
                .Where.UsrAlt_pls.Value = Usuario
                .Query.Load("AND")
            End With

            If RepoPlano.RowCount > 0 Then
                exist = True
            End If

            Return exist

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Insere um comentário de alteração, para armazenar o histórico de alterações de um plano
    ''' </summary>
    Public Sub GravarAnexoPlanoSaude(ByVal infoPlanoSaude As Repositorio.PlanoSaudeInfo, ByVal mensagemAux As String)

        ' Compares the stored row with the incoming info for start date, end date, description and
        ' operator, adding an "anterior"/"novo" pair for each difference. A null on either side is
        ' written as VAZIO, so a change from null to null is no change. mensagemAux is appended
        ' after the pairs. If the result is blank, nothing is written. Otherwise an internal
        ' comment is stored under "PLANOSAUDE <code>", with the current time and UsrAlt_pls as
        ' author.
        Dim GerAnexo As New GerAnexo
        Dim dadoVinculado As String
        Dim comentario As String

        Dim Planosaude As New Repositorio.PlanoSaude
        Dim Proveento As New Repositorio.ProvDesc
        Dim ProvDesc As New GerProventoDesconto
        Dim valorAtual As String = ""
        Dim valorNovo As String = ""
        comentario = ""

        Try

            'Inserir comentário na administração de anexos
            dadoVinculado = "PLANOSAUDE " & infoPlanoSaude.Cod_pls

            With Planosaude
                .Where.Cod_pls.Value = infoPlanoSaude.Cod_pls
                ' If no stored row is found, no fields are compared and only mensagemAux can
                ' produce a comment.
                .Query.Load("AND")

                'Compara os campos salvos com os campos alterados para gerar o comentário
                If .RowCount > 0 Then

                    'Data inicio
                    If (Convert.ToDateTime(.GetColumn("DataInicio_pls")) <> infoPlanoSaude.DataInicio_pls) Then
                        ' The start dates are compared as Date values. Convert.ToDateTime would
                        ' throw if the stored start date were DBNull.
                        comentario += "Data início anterior: " & Convert.ToDateTime(.GetColumn("DataInicio_pls")) & vbCrLf
                        comentario += "Data início novo: " & infoPlanoSaude.DataInicio_pls & vbCrLf
                    End If

                    'Data termino
                    valorAtual = "VAZIO"
                    valorNovo = "VAZIO"

                    If Not TypeOf (.GetColumn("DataTermino_pls")) Is DBNull Then
                        ' valorAtual and valorNovo are Strings, so Option Strict Off turns each
                        ' date into text and the comparison below is text against text. Equal
                        ' dates give equal text.
                        valorAtual = Convert.ToDateTime(.GetColumn("DataTermino_pls"))
                    End If

                    If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.DataTermino_pls) Then
                        valorNovo = Convert.ToDateTime(infoPlanoSaude.DataTermino_pls)
                    End If

                    If (valorAtual <> valorNovo) Then
                        comentario += "Data término anterior: " & valorAtual & vbCrLf
                        comentario += "Data término novo: " & valorNovo & vbCrLf
                    End If

                    'Descrição
                    valorAtual = "VAZIO"
                    valorNovo = "VAZIO"
                    If Not TypeOf (.GetColumn("Descricao_pls")) Is DBNull Then
                        valorAtual = .GetColumn("Descricao_pls")
                    End If

                    If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.Descricao_pls) Then
                        valorNovo = infoPlanoSaude.Descricao_pls
                    End If

                    If (valorAtual <> valorNovo) Then
                        comentario += "Descrição anterior: " & valorAtual & vbCrLf
                        comentario += "Descrição término novo: " & valorNovo & vbCrLf
                    End If

                    'Operadora
                    valorAtual = "VAZIO"
                    valorNovo = "VAZIO"
                    If Not TypeOf (.GetColumn("CodPes_pls")) Is DBNull Then
                        ' Operator codes are compared as text as well. For example, a stored 15
                        ' against an incoming 15 is no change, while 15 against 16 adds a pair.
                        valorAtual = .GetColumn("CodPes_pls")
                    End If

                    If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.CodPes_pls) Then
                        valorNovo = infoPlanoSaude.CodPes_pls
                    End If

                    If (valorAtual <> valorNovo) Then
                        comentario += "Operadora anterior: " & valorAtual & vbCrLf
                        comentario += "Operadora novo: " & valorNovo & vbCrLf
                    End If
                End If

                'Verifica se existe Mensagem da rubrica para acrescentar no comentario
                If mensagemAux.Trim <> "" Then
                    comentario = comentario & mensagemAux
                End If

                ' Trim makes a comment of only spaces count as empty, so no attachment is created
                ' for it.
                If Trim(comentario) = "" Then
                    Exit Sub
                End If

                comentario = "Alteração refente ao Plano de Saúde." & vbCrLf & comentario
                ' InserirComentario stores the comment, and AtualizarVinculos then refreshes the
                ' attachment links for the same key. That key must match the one DeletePlanoSaude
                ' uses so the comments are removed together with the plan.
                GerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, dadoVinculado, comentario, Now(), infoPlanoSaude.UsrAlt_pls, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, dadoVinculado, 0, True)


            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' True when PlanoSaudeEmpresa has any row for this company code. empresa is an Integer, so the
    ''' SQL text carries only a number.
    ''' </summary>
    Public Function VerifiqueSeEmpresaTemVinculoPlanoSaude(ByVal empresa As Integer) As Boolean

        Dim repositoryPlanoSaudeEmpresa As New Repositorio.PlanoSaudeEmpresa

        Try
            Dim sql As String = String.Format("SELECT * FROM PlanoSaudeEmpresa WHERE CodEmp_PlsEmp = {0}", empresa)
            Dim rs As Recordset = repositoryPlanoSaudeEmpresa.LoadSqlRecordset(sql)

            If rs.RecordCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    '''  #Alteração no plano de saúde do modelo antigo não pode ser realizada pois existem registros nas tabelas PlanoSaudeDescontos, 
    ''' PlanoSaudeEmpresa, PlanoSaudeTabelasEmpresa, PlanoSaudeBeneficiarios ou PlanoSaudeTabelas para o código de usuário igual ao
    ''' plano de saúde alterado. Contate o suporte técnico para a retirada da restrição.
    ''' </summary>
    Public Function VerifiqueSeUsuarioTemVinculoPlanoSaude(ByVal usuario As String) As Boolean

        ' Gathers the change-user columns of five plan tables into one UNION and filters by the
        ' given name. UNION takes its column names from the first SELECT, which is why the outer
        ' filter uses Usuarios.UsrAlt_pls for every table. Single quotes in the name are doubled
        ' before it is placed inside the SQL literal.
        Dim repositoryPlano As New Repositorio.PlanoSaude
        Dim sql As New Text.StringBuilder
        Try
            With sql
                .AppendLine("SELECT  * FROM (")
                .AppendLine("SELECT  UsrAlt_pls    FROM PlanoSaude")
                .AppendLine(" UNION" & vbCrLf &
                            "                             SELECT  UsrALt_PlsEmp FROM PlanoSaudeEmpresa ")
                .AppendLine(" UNION" & vbCrLf &
                            "                             SELECT  UsrAlt_psb    FROM PlanoSaudeBeneficiarios")
                .AppendLine(" UNION" & vbCrLf &
                            "                             SELECT  UsrAlt_psf    FROM PlanoSaudeFaixas")
                .AppendLine(" UNION" & vbCrLf &
                            "                             SELECT  UsrAlt_psd    FROM PlanoSaudeDescontos")
                .AppendLine(String.Format(") AS  Usuarios      WHERE Usuarios.UsrAlt_pls = '{0}'", Replace(usuario, "'", "''")))
            End With

            'True = deixa apagar     False = não deixa apagar
            repositoryPlano.LoadSqlRecordset(sql.ToString)

            ' The answer is read from repositoryPlano.RowCount after the load.
            If repositoryPlano.RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


    ' Dar permissão de abrir a janela  de Rubricas para Vincular ao Plano de Saude com suas devidas naturezas
    ' 9219 Desconto de assistência médica ou odontológica
    ' Selecionar rubricas/Naturezas de acordo com clausula Tarefa #10705
    Public Function RetornaFiltroRubricasPlanoSaude(Optional ByVal Excluir As Boolean = True, _
                                          Optional ByVal ColunaCodProvDesc As String = "CodProvDesc_PD", _
                                          Optional ByVal TemAnd As Boolean = True) As String
        ' Builds an EXISTS fragment to append to a rubric query, matching a rubric column against
        ' either rubric column of PlanoSaudeProvDesc. With the defaults it yields "AND NOT EXISTS
        ' (...)", which leaves out rubrics referenced by any plan. Excluir False with TemAnd False
        ' yields a bare "EXISTS (...)". ColunaCodProvDesc is inserted as written, so it must name
        ' a column visible to the outer query.
        Dim sql As New Text.StringBuilder
        Dim strSql As String = ""
        Dim strAux As String = ""

        If TemAnd Then
            strAux = "AND "
        End If

        If Excluir Then
            strAux = strAux & "NOT"
        End If
        Try
            With sql
                .AppendLine(String.Format(" {0} EXISTS ", strAux))
                .AppendLine(" (SELECT 1  ")
                .AppendLine("    FROM PlanoSaudeProvDesc")
                .AppendLine(String.Format("  WHERE CodProvDescFer_PlsPd = {0} ", ColunaCodProvDesc))
                .AppendLine(String.Format("     OR CodProvDescPD_PlsPd  = {0})", ColunaCodProvDesc))
                Return sql.ToString
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta uma consulta para trazer os valores da tabela de plano de saúde e da movimentação
    ''' </summary>
    Public Function MontaConsultaPlanoSaude(strEmpresa As String, dtmData As Date, Optional naturezaRubrica As Integer = 9219) As String

        ' Pairs the total of rubrics with the given nature (from VwRubricasTotal) with the total
        ' of plan discounts for the same employee and month. Only companies that send eSocial are
        ' included, and only when their DtInicioF3_empes is set and not later than the SEFIP
        ' month. The LEFT JOIN keeps employees with no discount, whose Valor becomes 0 through
        ' COALESCE. The outer filter keeps the requested month and companies and only pairs that
        ' differ by at least 0.06.
        Dim sql As New Text.StringBuilder
        sql.AppendLine(" SELECT * FROM ( ")
        sql.AppendLine("   SELECT CapacitacaoRH.Num_CapRH")
        sql.AppendLine("         , pessoas.cod_pes [CodigoTitular]")
        sql.AppendLine("         , pessoas.nome_pes [Titular]")
        sql.AppendLine("         , TabRubrica.DataSefip")
        sql.AppendLine("         , COALESCE(TabRubrica.Valor,0) [Valor_Rubrica]")
        sql.AppendLine("         , TabRubrica.Empresa, Desc_emp ")
        sql.AppendLine("         , TabRubrica.Obra")
        sql.AppendLine("         , TabPlanoSaude.MesFolha_psd")
        sql.AppendLine("         , COALESCE(TabPlanoSaude.Valor,0) AS Valor  ")
        sql.AppendLine("   FROM   CapacitacaoRH  ")
        sql.AppendLine("   INNER JOIN Pessoas ")
        sql.AppendLine("         ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes")
        sql.AppendLine("   INNER JOIN ( SELECT Empresa, Obra, NumCapRH, DataSefip, NuturezaRubrica, SUM(Valor) AS Valor ")
        sql.AppendLine("               FROM VwRubricasTotal")
        sql.AppendLine("               GROUP BY Empresa, Obra, NumCapRH, DataSefip, NuturezaRubrica")
        sql.AppendLine("            ) AS TabRubrica")
        sql.AppendLine("         ON TabRubrica.NumCapRh = CapacitacaoRH.Num_CapRH ")
        sql.AppendLine("   INNER JOIN EmpRH ")
        sql.AppendLine("         ON EmpRh.Empresa_erh = TabRubrica.Empresa ")
        sql.AppendLine("         AND EmpRh.EnviarESocial_erh = 1 ")
        sql.AppendLine("   INNER JOIN EmpresaESocial ")
        sql.AppendLine("         ON EmpresaESocial.Empresa_empes = EmpRh.Empresa_erh ")
        sql.AppendLine("         AND EmpresaESocial.DtInicioF3_empes IS NOT NULL  ")
        sql.AppendLine("         AND EmpresaESocial.DtInicioF3_empes <= TabRubrica.DataSefip ")
        sql.AppendLine("   INNER JOIN Empresas ")
        sql.AppendLine("         ON Empresas.codigo_emp = TabRubrica.Empresa  ")

        ' For nature 9219 the discount side leaves out rows with Tipo_psd 3. For any other nature
        ' it sums every discount type.
        If naturezaRubrica = 9219 Then
            sql.AppendLine("   LEFT JOIN (SELECT NumCapRH_psb, MesFolha_psd, SUM(COALESCE(Valor_psd,0)) AS Valor ")
            sql.AppendLine("               FROM PlanoSaudeDescontos ")
            sql.AppendLine("               INNER JOIN PlanoSaudeBeneficiarios ")
            sql.AppendLine("                     ON PlanoSaudeDescontos.CodBen_psd = PlanoSaudeBeneficiarios.Cod_psb ")
            sql.AppendLine("                     AND PlanoSaudeDescontos.CodPlano_psd = PlanoSaudeBeneficiarios.CodPlano_psb ")
            sql.AppendLine("                     AND PlanoSaudeDescontos.Tipo_psd <> 3 ")
            sql.AppendLine("               GROUP BY NumCapRH_psb, MesFolha_psd ")
            sql.AppendLine("            ) AS TabPlanoSaude ")
        Else
            sql.AppendLine("   LEFT JOIN (SELECT NumCapRH_psb, MesFolha_psd, SUM(COALESCE(Valor_psd,0)) AS Valor ")
            sql.AppendLine("               FROM PlanoSaudeDescontos ")
            sql.AppendLine("               INNER JOIN PlanoSaudeBeneficiarios ")
            sql.AppendLine("                     ON PlanoSaudeDescontos.CodBen_psd = PlanoSaudeBeneficiarios.Cod_psb ")
            sql.AppendLine("                     AND PlanoSaudeDescontos.CodPlano_psd = PlanoSaudeBeneficiarios.CodPlano_psb ")
            sql.AppendLine("               GROUP BY NumCapRH_psb, MesFolha_psd ")
            sql.AppendLine("            ) AS TabPlanoSaude ")
        End If

        sql.AppendLine("         ON  CapacitacaoRH.Num_CapRH = TabPlanoSaude.NumCapRh_psb ")
        ' Month and year are compared separately, so the day parts of DataSefip and MesFolha_psd
        ' do not affect the match.
        sql.AppendLine("         AND MONTH(TabRubrica.DataSefip) = MONTH(TabPlanoSaude.MesFolha_psd) ")
        sql.AppendLine("         AND YEAR(TabRubrica.DataSefip) = YEAR(TabPlanoSaude.MesFolha_psd) ")
        sql.AppendLine(String.Format("   WHERE TabRubrica.NuturezaRubrica = {0} ", naturezaRubrica))
        sql.AppendLine(" ) AS TabCalculo")
        sql.AppendLine(String.Format(" WHERE TabCalculo.DataSefip = {0}", MetodosGerais.FormatarDataBD(dtmData, False)))
        sql.AppendLine(String.Format("   AND TabCalculo.Empresa IN ({0})", MontarListaCodigosEmpresa(strEmpresa)))
        ' 0.06 is the tolerance. Rubric 100.00 against plan 99.95 differs by 0.05 and is not
        ' listed, while against 99.90 it differs by 0.10 and is listed. An employee with no plan
        ' discount (Valor 0) is listed whenever the rubric total is at least 0.06.
        sql.AppendLine("   AND ABS(TabCalculo.Valor_Rubrica - TabCalculo.Valor) >= 0.06 ")

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Rebuilds a comma-separated company list from parsed integers, so "'1', '12'" becomes "1,12".
    ''' Each item is trimmed of spaces and single quotes and then parsed with the invariant culture.
    ''' An empty item or non-numeric text throws FormatException, so an empty list also throws.
    ''' </summary>
    Private Function MontarListaCodigosEmpresa(ByVal listaEmpresas As String) As String
        Dim codigos As New System.Collections.Generic.List(Of String)
        For Each item As String In listaEmpresas.Split(","c)
            Dim codigo As Integer = Integer.Parse(item.Trim().Trim("'"c), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture)
            codigos.Add(codigo.ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' Returns the report for nature 9219, plus the report for nature 9911 when the year of dtmData
    ''' meets the condition below. An empty string means no inconsistency was found.
    ''' </summary>
    Public Function ValidarConsistenciaPlanoSaude(strEmpresa As String, dtmData As Date) As String

        Dim sql As New Text.StringBuilder
        Try
            ' Trabalhador com rubricas na natureza '9219' no eSocial estar com o plano de saúde ' não pode sair.
            Dim mensagemNatureza9219 As String = ValidarConsistenciaPlanoSaudePorNatureza(strEmpresa, dtmData, 9219, "Desconto de assistência médica ou odontológica")
            Dim mensagemNatureza9911 As String = ""

            ' Trabalhador com rubricas na natureza '9911' no eSocial estar com o plano de saúde ' não pode sair. Validação igual ao que existe de '9219'
            If dtmData.Year >= 2025 Then
                mensagemNatureza9911 = ValidarConsistenciaPlanoSaudePorNatureza(strEmpresa, dtmData, 9911, "Assistência Médica (Informativa)")
            End If

            If Not String.IsNullOrEmpty(mensagemNatureza9219) Then sql.Append(mensagemNatureza9219)
            If Not String.IsNullOrEmpty(mensagemNatureza9911) Then
                ' The blank-line separator is added only when the 9219 report is non-empty, so a
                ' lone 9911 report starts at the top.
                If sql.Length > 0 Then
                    sql.AppendLine()
                    sql.AppendLine()
                End If
                sql.Append(mensagemNatureza9911)
            End If

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs MontaConsultaPlanoSaude for one nature and writes each returned employee as a
    ''' pipe-separated line. The lines are then laid out in fixed-width columns below a header and a
    ''' text naming the nature. A zero value is shown as text stating that the movement or the plan
    ''' is missing, instead of a formatted number. When no rows come back, String.Empty is returned.
    ''' </summary>
    Private Function ValidarConsistenciaPlanoSaudePorNatureza(strEmpresa As String, dtmData As Date, naturezaRubrica As Integer, tipoRubrica As String) As String

        Dim sql As New Text.StringBuilder
        Dim rs As Recordset
        Dim sqlAux As New Text.StringBuilder
        Try
            Dim sqlTemp As String = MontaConsultaPlanoSaude(strEmpresa, dtmData, naturezaRubrica)

            rs = New Repositorio.CapacitacaoRH().LoadSqlRecordset(sqlTemp)

            If Not rs.EOF Then

                While Not rs.EOF

                    ' Both columns pass through COALESCE in the query, so they are never null
                    ' here. They assign to Double through Option Strict Off.
                    Dim valorRubrica As Double = rs.Fields("Valor_Rubrica").Value
                    Dim valorPlano As Double = rs.Fields("Valor").Value

                    ' The six fields are written in the same order as the six header names and the
                    ' six widths used below.
                    sqlAux.AppendLine(rs.Fields("CodigoTitular").Value & "|" &
                                      rs.Fields("Titular").Value & "|" &
                                      rs.Fields("Empresa").Value & "|" &
                                      rs.Fields("Obra").Value & "|" &
                                      IIf(valorRubrica = 0, "Não existe movimentação", MetodosGerais.FormatarCampoValor(valorRubrica)) & "|" &
                                      IIf(valorPlano = 0, "Não existe plano de saúde", MetodosGerais.FormatarCampoValor(valorPlano)))

                    rs.MoveNext()

                End While

                If sqlAux.Length > 0 Then
                    sql.AppendLine("Cód.func.|Nome funcionário|Empresa|Obra|Valor movimentação|Valor plano de saúde")
                    sql.Append(sqlAux.ToString)

                    ' The width list has six entries, one per field of the header and of each
                    ' line. DevolveMensagensEmColunas pads or cuts each field to that width.
                    Dim dados As String = DevolveMensagensEmColunas(sql.ToString, "15;50;15;15;20;20")
                    Dim sqlTela As New Text.StringBuilder
                    sqlTela.AppendLine($"Existe(m) funcionário(s) que possuem rubrica(s) com natureza {naturezaRubrica} ({tipoRubrica}),")
                    sqlTela.AppendLine("mas não tem a informação no plano de saúde ou o valor da movimentação não condiz com o valor informado no plano de saúde.")
                    sqlTela.AppendLine("Verifique! São eles:")
                    sqlTela.Append(dados)

                    Return sqlTela.ToString

                End If
            End If

            Return String.Empty

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns pipe-separated lines into fixed-width text, with one width per column taken from a
    ''' semicolon-separated list. Each field is trimmed, cut to width minus 3 characters plus "..."
    ''' when it is longer than its width, and padded with spaces to the width. Columns are joined by
    ''' one space. For example, with width 15 a 20-character field becomes its first 12 characters
    ''' followed by "...".
    ''' </summary>
    Public Function DevolveMensagensEmColunas(ByVal mensagem As String, larguras As String) As String

        Dim listLarguras() As String = larguras.Split(";"c)
        Dim qtdColunas(listLarguras.Length - 1) As Integer
        Dim aux As New Text.StringBuilder
        ' vbCrLf.ToCharArray splits on CR and on LF separately. RemoveEmptyEntries discards the
        ' empty piece between them, so each CRLF-terminated line becomes one entry and blank lines
        ' disappear.
        Dim listaMensagens() As String = mensagem.Split(vbCrLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
        Dim sql As New System.Text.StringBuilder()

        For j As Integer = 0 To listLarguras.Length - 1
            ' Integer.Parse throws if any width is not a number.
            qtdColunas(j) = Integer.Parse(listLarguras(j))
        Next

        For Each mensagemLinha As String In listaMensagens

            Dim partes() As String = mensagemLinha.Split("|"c)

            Dim linha As New System.Text.StringBuilder

            ' Math.Min bounds the loop by both counts. Fields beyond the number of widths are
            ' dropped, and a line with fewer fields prints only those.
            For i As Integer = 0 To Math.Min(partes.Length - 1, qtdColunas.Length - 1)

                If i > 0 Then
                    linha.Append(" ")
                End If

                Dim valor As String = If(partes(i) Is Nothing, "", partes(i).Trim())

                ' Length is measured after Trim, so surrounding spaces never trigger the cut.
                If valor.Length > qtdColunas(i) Then
                    valor = valor.Substring(0, qtdColunas(i) - 3) & "..."
                End If

                linha.Append(valor.PadRight(qtdColunas(i)))
            Next

            sql.AppendLine(linha.ToString())

        Next

        Return sql.ToString

    End Function

#Region "Códigos ESOCIAL"

    ''' <summary>
    ''' Runs the composite S-1210 planSaude query for one pending event (numSeq) or one batch
    ''' (numLote) and returns the recordset.
    ''' </summary>
    Public Function ConsultarTabInfoIRComplem_planSaude(numSeq As Integer, numLote As Integer) As Recordset
        Dim rs As Recordset
        Dim sql As String

        Dim RepositorioPlanoSaudeDescontos As New Repositorio.PlanoSaude
        Try
            sql = MontaQueryTabInfoIRComplem_planSaude(numSeq, numLote)
            rs = RepositorioPlanoSaudeDescontos.LoadSqlRecordset(sql)
            Return rs
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Monta a consulta integral para S-1210-planosaude
    ''' </summary>
    Public Function MontaQueryTabInfoIRComplem_planSaude(numSeq As Integer, numLote As Integer) As String
        ' Joins the three branches with UNION ALL. Each branch emits the same nine columns in the
        ' same order, so the rows line up; the typed NULL for cpfDep keeps its type consistent. A
        ' titular key appears in at most one of the first two branches, because they filter on
        ' opposite TemDependente values.
        Dim sqlUnico As New System.Text.StringBuilder

        sqlUnico.AppendLine("-- ================================================================================")
        sqlUnico.AppendLine("-- S-1210 - Grupo planSaude => Titular + Dependentes, por CNPJ Operadora + regANS  ")
        sqlUnico.AppendLine("-- ================================================================================")
        sqlUnico.AppendLine("")
        sqlUnico.AppendLine($"{GetQueryTitularComDependente(numSeq, numLote)} ")
        sqlUnico.AppendLine(" UNION ALL")
        sqlUnico.AppendLine($"{GetQueryTitularSemDependente(numSeq, numLote)} ")
        sqlUnico.AppendLine(" UNION ALL")
        sqlUnico.AppendLine($"{GetQueryDependentes(numSeq, numLote)} ")
        sqlUnico.AppendLine("")
        Return sqlUnico.ToString()
    End Function

    ''' <summary>
    ''' Base de movimentação de Plano de Saúde
    ''' </summary>
    Public Function GetQueryMovimentacaoBasePlanoSaude(numSeq As Integer, numLote As Integer) As String
        ' Lists each fee or coparticipation discount with its operator CNPJ (the operator person's
        ' cpf_pes), regANS, dependent code and CPF, and payment month. A discount counts only when
        ' a payroll (LocalCalculo 0) or rescission (2) of the employee matches both its payroll
        ' month and its local. EventoPendente must also hold a matching entry. The INNER JOIN on
        ' PesJur drops operators without a PesJur row.
        Dim sql As New System.Text.StringBuilder

        sql.AppendLine("-- Movimentos plano saúde (Local: 0 - Folha e 2 - rescisão) --> (Tipo: 1 - Mensalidade + 2 - Coparticipação)")
        sql.AppendLine("           SELECT")
        sql.AppendLine("                       PlanoSaude.Cod_pls AS CodPlano,")
        sql.AppendLine("                       PlanoSaudeBeneficiarios.NumCapRh_psb AS NumCapRH,")
        sql.AppendLine("                       PesPlanSaude.cpf_pes AS cnpjOper,")
        sql.AppendLine("                       PesJur.ANS_pj AS regANS,")
        sql.AppendLine("                       PlanoSaudeBeneficiarios.CodDep_psb AS CodDep_psb, -- NULL => item do titular")
        sql.AppendLine("                       PesDep.cpf_pes AS cpfDep,")
        sql.AppendLine("                       PlanoSaudeDescontos.LocalCalculo_psd AS LocalCalculo,")
        sql.AppendLine($"                      {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPgto_Cal", True)} AS DataPgto_Cal ,")
        sql.AppendLine("                       PlanoSaudeDescontos.Valor_psd")
        sql.AppendLine("           FROM PlanoSaudeDescontos")
        sql.AppendLine("                   INNER JOIN PlanoSaudeBeneficiarios")
        sql.AppendLine("                       ON PlanoSaudeDescontos.CodBen_psd   = PlanoSaudeBeneficiarios.Cod_psb")
        sql.AppendLine("                       AND PlanoSaudeDescontos.CodPlano_psd = PlanoSaudeBeneficiarios.CodPlano_psb")
        sql.AppendLine("           INNER JOIN PlanoSaude")
        sql.AppendLine("               ON PlanoSaudeBeneficiarios.CodPlano_psb = PlanoSaude.Cod_pls")
        sql.AppendLine("           INNER JOIN Pessoas AS PesPlanSaude")
        sql.AppendLine("               ON PesPlanSaude.cod_pes = PlanoSaude.CodPes_pls")
        sql.AppendLine("           INNER JOIN PesJur")
        sql.AppendLine("               ON PesJur.cod_pj = PesPlanSaude.cod_pes")
        sql.AppendLine("           INNER JOIN CapacitacaoRH")
        sql.AppendLine("               ON CapacitacaoRH.Num_CapRH = PlanoSaudeBeneficiarios.NumCapRh_psb")
        sql.AppendLine("           LEFT JOIN Dependente")
        sql.AppendLine("               ON PlanoSaudeBeneficiarios.CodFunc_psb = Dependente.CodFunc_Dep")
        sql.AppendLine("               AND PlanoSaudeBeneficiarios.CodDep_psb  = Dependente.CodDepCad_Dep")
        sql.AppendLine("           LEFT JOIN Pessoas AS PesDep")
        sql.AppendLine("               ON PesDep.cod_pes = Dependente.CodDepCad_Dep")
        sql.AppendLine("           INNER JOIN (")
        sql.AppendLine("               SELECT 0 AS LocalCalculo, NumCapRH_Cal AS NumCapRH,")
        sql.AppendLine("                   DataFolha_Cal, DataPgto_Cal")
        sql.AppendLine("               FROM Calculo")
        sql.AppendLine("               UNION")
        sql.AppendLine("               SELECT 2 AS LocalCalculo, NumCapRH_Res AS NumCapRH,")
        ' Moves DataSefip_Res back to the first day of its month so that rescissions match
        ' MesFolha_psd the same way payrolls do. For example, day 17 minus 16 days gives day 1.
        sql.AppendLine("                   CAST(DATEADD(DAY, -(DAY(DataSefip_Res)-1), CAST(DataSefip_Res AS DATE)) AS DATETIME) AS DataFolha_Cal,")
        sql.AppendLine("                   DataPgto_Res AS DataPgto_Cal")
        sql.AppendLine("               FROM Rescisao")
        sql.AppendLine("           ) TabCalculos")
        sql.AppendLine("               ON TabCalculos.NumCapRH      = CapacitacaoRH.Num_CapRH")
        sql.AppendLine("               AND TabCalculos.DataFolha_Cal = PlanoSaudeDescontos.MesFolha_psd")
        sql.AppendLine("               AND TabCalculos.LocalCalculo  = PlanoSaudeDescontos.LocalCalculo_psd")
        sql.AppendLine("           INNER JOIN EventoPendente")
        sql.AppendLine("               ON NumCapRH_evtp = Num_CapRH")
        ' A positive numSeq selects a single pending event. Zero or a negative numSeq switches the
        ' filter to the whole numLote batch.
        sql.AppendLine($"              AND {IIf(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote)}")
        ' The payment date is converted by RetornaSQLparaPrimeiroDiaMes before it is compared with
        ' EventoPendente.DataFolha_evtp.
        sql.AppendLine($"              AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("TabCalculos.DataPgto_Cal", False)} = EventoPendente.DataFolha_evtp    ")
        sql.AppendLine("")
        sql.AppendLine("           WHERE PlanoSaudeDescontos.Tipo_psd IN (1,2)")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Agrupamento por chave da base de desconto de plano de saúde, dissolvido por beneficiários e grupão por titular e valor
    ''' </summary>
    Public Function GetQueryGrupoTitular(numSeq As Integer, numLote As Integer) As String
        ' Groups the base rows by employee, operator, regANS and payment month. vlrSaudeTit sums
        ' only rows with a null CodDep_psb, and TemDependente is 1 when the dependent rows add up
        ' to more than zero. For example, a titular row of 200 and a dependent row of 150 give
        ' vlrSaudeTit 200 and TemDependente 1. Dependent rows totalling 0 give TemDependente 0.
        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("       --Agregado por chave do plano no S-1.3 = NumCapRH, cnpjOper, regANS, DataPgto_Cal")
        sql.AppendLine("       SELECT")
        sql.AppendLine("           base.NumCapRH,")
        sql.AppendLine("           base.cnpjOper,")
        sql.AppendLine("           base.regANS,")
        sql.AppendLine("           base.DataPgto_Cal,")
        sql.AppendLine("           SUM(CASE WHEN base.CodDep_psb IS NULL THEN base.Valor_psd ELSE 0 END) AS vlrSaudeTit,")
        sql.AppendLine("           CASE WHEN SUM(CASE WHEN base.CodDep_psb IS NOT NULL THEN base.Valor_psd ELSE 0 END) > 0 THEN 1 ELSE 0 END AS TemDependente")
        sql.AppendLine("       FROM (")
        sql.AppendLine($"      {GetQueryMovimentacaoBasePlanoSaude(numSeq, numLote)}")
        sql.AppendLine("       ) base")
        sql.AppendLine("       GROUP BY base.NumCapRH, base.cnpjOper, base.regANS, base.DataPgto_Cal ")
        sql.AppendLine("")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Agrupamento por chave da base de desconto de plano de saúde, dissolvido por beneficiários e grupão por dependentes e valor
    ''' </summary>
    Public Function GetQueryGrupoDependente(numSeq As Integer, numLote As Integer) As String
        ' Groups only dependent rows, one per key and dependent code. MAX(cpfDep) picks a single
        ' CPF per group and returns NULL when none was joined. The base query is embedded again
        ' here, so the database evaluates it separately from the titular grouping.
        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("       -- Dependentes agregados por chave + dependente")
        sql.AppendLine("       SELECT")
        sql.AppendLine("           base.NumCapRH,")
        sql.AppendLine("           base.cnpjOper,")
        sql.AppendLine("           base.regANS,")
        sql.AppendLine("           base.DataPgto_Cal,")
        sql.AppendLine("           base.CodDep_psb,")
        sql.AppendLine("           MAX(base.cpfDep) AS cpfDep,")
        sql.AppendLine("           SUM(base.Valor_psd) AS vlrSaudeDep")
        sql.AppendLine("       FROM (")
        sql.AppendLine($"          {GetQueryMovimentacaoBasePlanoSaude(numSeq, numLote)}")
        sql.AppendLine("       ) base")
        sql.AppendLine("       WHERE CodDep_psb IS NOT NULL")
        sql.AppendLine("       GROUP BY base.NumCapRH, base.cnpjOper, base.regANS, base.DataPgto_Cal, base.CodDep_psb ")
        sql.AppendLine("")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Monta query para recordset de veríficação de titular com depententes 
    ''' </summary>
    Public Function GetQueryTitularComDependente(numSeq As Integer, numLote As Integer) As String
        ' Emits the titular line for keys that have dependents, even when the titular's own total
        ' is zero or negative, which the CASE turns into 0. This way each key with dependent lines
        ' also has a titular line, and the dependent fields are fixed to 0 and a typed NULL.
        Dim sql As New Text.StringBuilder
        'Na mesma chave do titular, utiliza o grupo = 1:N dependentes.
        'Devendo retornar o mesmo valor para as duas partes
        sql.AppendLine(" -- 1) TITULAR COM DEPENDENTE")
        sql.AppendLine("---------------------------------------------")
        sql.AppendLine("   SELECT ")
        sql.AppendLine("       grupo.NumCapRH,")
        sql.AppendLine("       grupo.cnpjOper,")
        sql.AppendLine("       grupo.regANS,")
        sql.AppendLine("       grupo.DataPgto_Cal,")
        sql.AppendLine("       CASE WHEN grupo.vlrSaudeTit > 0 THEN grupo.vlrSaudeTit ELSE 0 END AS vlrSaudeTit,")
        sql.AppendLine("       0 AS CodDep_psb,")
        sql.AppendLine("       CAST(NULL AS VARCHAR(11)) AS cpfDep,")
        sql.AppendLine("       0 AS vlrSaudeDep,")
        sql.AppendLine("       'TITULAR'            AS TipoPessoa")
        sql.AppendLine("   FROM(")
        sql.AppendLine($"      {GetQueryGrupoTitular(numSeq, numLote)} ")
        sql.AppendLine("   ) grupo")
        sql.AppendLine("   WHERE grupo.TemDependente = 1")
        sql.AppendLine("")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Monta query para recordset de veríficação de titular sem depententes 
    ''' </summary>
    Public Function GetQueryTitularSemDependente(numSeq As Integer, numLote As Integer) As String
        ' A key without dependents produces a titular line only when its total is above zero, so a
        ' zero or negative total yields no line at all.
        Dim sql As New Text.StringBuilder

        ' Para o recordset do TITULAR SEM dependente, o valor já está agrupado no grupo do titular.
        ' O dependente fica com valor zerado dentrando apenas para agrupamento e evitar dependente com mais de um titular.
        sql.AppendLine(" -- 2)TITULAR SEM DEPENDENTE (somente se valor > 0)")
        sql.AppendLine("---------------------------------------------")
        sql.AppendLine("   SELECT ")
        sql.AppendLine("       grupo.NumCapRH,")
        sql.AppendLine("       grupo.cnpjOper,")
        sql.AppendLine("       grupo.regANS,")
        sql.AppendLine("       grupo.DataPgto_Cal,")
        sql.AppendLine("       grupo.vlrSaudeTit AS vlrSaudeTit,")
        sql.AppendLine("       0 AS CodDep_psb,")
        sql.AppendLine("       CAST(NULL AS VARCHAR(11))  AS cpfDep,")
        sql.AppendLine("       0 AS vlrSaudeDep,")
        sql.AppendLine("       'TITULAR'            AS TipoPessoa")
        sql.AppendLine("   FROM(")
        sql.AppendLine($"      {GetQueryGrupoTitular(numSeq, numLote)} ")
        sql.AppendLine("   ) grupo")
        sql.AppendLine("   WHERE grupo.TemDependente = 0 ")
        sql.AppendLine("       AND grupo.vlrSaudeTit > 0")
        sql.AppendLine("")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Monta query para recordset de veríficação de Dependentes
    ''' </summary>
    Public Function GetQueryDependentes(numSeq As Integer, numLote As Integer) As String
        ' One line per dependent with a positive total, with the titular value fixed to 0 and
        ' TipoPessoa set to DEPENDENTE.
        Dim sql As New Text.StringBuilder
        sql.AppendLine(" -- DEPENDENTES (somente valores > 0)")
        sql.AppendLine("---------------------------------------------")
        sql.AppendLine("   SELECT ")
        sql.AppendLine("       grupo.NumCapRH,")
        sql.AppendLine("       grupo.cnpjOper,")
        sql.AppendLine("       grupo.regANS,")
        sql.AppendLine("       grupo.DataPgto_Cal,")
        sql.AppendLine("       0 AS vlrSaudeTit,")
        sql.AppendLine("       grupo.CodDep_psb,")
        sql.AppendLine("       grupo.cpfDep,")
        sql.AppendLine("       grupo.vlrSaudeDep,")
        sql.AppendLine("       'DEPENDENTE'            AS TipoPessoa")
        sql.AppendLine("   FROM(")
        sql.AppendLine($"      {GetQueryGrupoDependente(numSeq, numLote)} ")
        sql.AppendLine("   ) grupo")
        sql.AppendLine("   WHERE grupo.vlrSaudeDep > 0")
        sql.AppendLine("")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' The class holds no fields, so Dispose only suppresses finalization and releases nothing
    ''' else.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Entry types named by RetornarNomeEnumColuna for the column Tipo_PlsPd. Each value carries a
    ''' Description attribute with its display text.
    ''' </summary>
    Public Enum EnTipoLancamentoPlanoSaude As Integer
        <Description("Mensalidade do titular")>
        MensalidadeTitular = 1
        <Description("Mensalidade do dependente")>
        MensalidadeDependente = 2
        <Description("Coparticipação do titular")>
        CoparticipcaoTitular = 3
        <Description("Coparticipação do dependente")>
        CoparticipacaoDependente = 4
        <Description("Total do benefício concedido")>
        BeneficioConcedido = 5
    End Enum
End Class
