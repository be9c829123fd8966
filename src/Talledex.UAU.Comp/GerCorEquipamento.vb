Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Seguranca

''' <summary>
''' Classe negocial de CorEquipamento
''' </summary>
<ComClass()>
Public Class GerCorEquipamento

    'SE ESTE CODIGO FOR ALTERADO O MESMO DEVE SER ALTERADO NA CLASSE COLECAO DE CORES DE EQUIPAMENTO
    ''' <summary>
    ''' Retorna um objeto CorEquipamento
    ''' </summary>
    ''' <param name="Codigo">Código da chave primária do CorEquipamento</param>
    ''' <returns>Objeto de retorno da busca</returns>
    Public Function ConsultarDadosPorChave(ByVal Codigo As String) As CorEquipamento
        ' Always returns the entity, whether or not a row was found. An unknown code leaves
        ' RowCount at zero, and GravarDados reads that as a new record.
        Dim corEquipamentoDados As CorEquipamento

        Dim corEquipamento As New CorEquipamento
        Try

            With corEquipamento
                'Preenchimento dos parâmetros utilizados
                .Where.Codigo_CorEqu.Value = Codigo

                'Chamada do Método de carga do Business
                .Query.Load()
                corEquipamentoDados = corEquipamento
            End With
        Catch ex As Exception
            Throw
        End Try
        Return corEquipamentoDados
    End Function

    ''' <summary>
    ''' Retorna todas as Cores de Equipamento da tabela
    ''' </summary>
    Public Function ConsultarTodosDados() As CorEquipamento
        ' Lists every colour in ascending code order. An empty table gives RowCount zero, not
        ' Nothing.
        Dim corEquipamentoDados As CorEquipamento

        Dim corEquipamento As New CorEquipamento
        Try

            With corEquipamento
                'Ordenação dos dados
                .Query.AddOrderBy(CorEquipamento.ColumnNames.Codigo_CorEqu, WhereParameter.Dir.ASC)
                .Query.Load()

                corEquipamentoDados = corEquipamento
            End With
        Catch ex As Exception
            Throw
        End Try
        Return corEquipamentoDados
    End Function


    ''' <summary>
    ''' Retorna um objeto CorEquipamento
    ''' </summary>
    ''' <param name="Descricao">Descrição utilizada na busca</param>
    ''' <returns>Objeto de retorno da busca</returns>
    Public Function ConsultarDadosPorDescricao(ByVal Descricao As String) As CorEquipamento
        Dim corEquipamentoDados As CorEquipamento

        Dim corEquipamento As New CorEquipamento
        Try

            With corEquipamento
                'Preenchimento dos parâmetros utilizados
                .Where.DescCor_CorEqu.Operator = WhereParameter.Operand.Like
                ' Wraps the text in % so Like matches it anywhere in the description, e.g. "Az"
                ' becomes "%Az%". An empty or Nothing Descricao becomes "%%", which matches every
                ' non-null description.
                .Where.DescCor_CorEqu.Value = "%" & Descricao & "%"

                'Ordenação dos dados
                .Query.AddOrderBy(CorEquipamento.ColumnNames.Codigo_CorEqu, WhereParameter.Dir.ASC)

                'Chamada do Método de carga do Business
                .Query.Load()
                corEquipamentoDados = corEquipamento
            End With
        Catch ex As Exception
            Throw
        End Try
        Return corEquipamentoDados
    End Function


    ''' <summary>
    ''' Retorna um objeto com os dados de um Equipamento que utiliza outra CorEquipamento (Validação da Exclusão)
    ''' </summary>
    ''' <param name="Codigo">Código da cor de equipamento que não pode ser utilizada por nenhum equipamento</param>
    ''' <returns>Objeto Equipamento</returns>
    Public Function ConsultarEquipamentoPorCorEquipamento(ByVal Codigo As String) As Equipamento
        ' Loads every equipment whose colour is Codigo. ValidarExclusaoDados reads only RowCount,
        ' and zero means the colour can be deleted.
        Dim equipamentoDados As Equipamento

        Dim equipamento As New Equipamento
        Try
            With equipamento
                'Preenchimento dos parâmetros utilizados
                .Where.CodCorEqu_Equ.Value = Codigo

                'Chamada do Método de carga do Business
                .Query.Load()
                equipamentoDados = equipamento
            End With
        Catch ex As Exception
            Throw
        End Try
        Return equipamentoDados
    End Function


    ''' <summary>
    ''' Insere uma nova cor de equipamento no banco de dados
    ''' </summary>
    ''' <param name="infoDados">Objeto CorEquipamentoInfo contendo os dados a serem inseridos</param>
    Private Sub InserirDados(ByVal infoDados As CorEquipamentoInfo)
        Try
            Using uni As New CorEquipamento
                uni.Insert(infoDados)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Atualiza os dados da cor de equipamento no banco de dados
    ''' </summary>
    ''' <param name="infoDados">Objeto CorEquipamentoInfo contendo os dados a serem atualizados</param>
    Private Sub AlterarDados(ByVal infoDados As CorEquipamentoInfo)
        Try
            Using uni As New CorEquipamento
                uni.Alter(infoDados)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Efetua a validação dos dados da cor de equipamento
    ''' </summary>
    ''' <param name="infoDados">Objeto CorEquipamentoInfo contendo os dados a serem inseridos</param>
    ''' <param name="usuarioLogado">Login do usuário conectado </param>
    ''' <param name="inclusao">Valor boleando para distinguir inclusão ou alteração</param>
    ''' <returns>Objeto ResultadoExecucao</returns>
    Private Function ValidarGravacaoDados(ByVal infoDados As CorEquipamentoInfo, ByVal usuarioLogado As String, ByVal inclusao As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validadePermissao As New ValidadePermissao
        Dim compPermissoes As New GerPermissoes

        ' Starts as a failure, so every early Return below reports Sucesso False.
        resultado.Sucesso = False

        Try
            'Valida se o usuário possui permissão de acesso
            validadePermissao = compPermissoes.UsuarioPossuiPermissao(usuarioLogado, "PTCOREQUIPAMENTO", IIf(inclusao, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))
            If validadePermissao.TemPermissao Then
                'Descrição não pode ficar em branco
                If String.IsNullOrEmpty(infoDados.DescCor_CorEqu) Then
                    resultado.AddMensagem("A descrição não pode ficar em branco!")
                    Return resultado
                End If

            Else
                resultado.AddMensagem(validadePermissao.MensValidacao)
                resultado.Sucesso = False
                Return resultado
            End If
            resultado.Sucesso = True
        Catch ex As Exception
            Throw
        End Try
        Return resultado
    End Function


    ''' <summary>
    ''' Efetua a validação e gravação dos dados da cor de equipamento
    ''' </summary>
    ''' <param name="infoDados">Objeto CorEquipamentoInfo contendo os dados a serem inseridos</param>
    ''' <param name="usuarioLogado">Login do usuário conectado</param>
    ''' <returns>Objeto ResultadoExecucao</returns>
    Public Function GravarDados(ByVal infoDados As CorEquipamentoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim inclusao As Boolean

        Try
            ' A code with no stored row counts as new. The same call therefore inserts or updates,
            ' and the right it needs changes with it.
            inclusao = ConsultarDadosPorChave(infoDados.Codigo_CorEqu).RowCount = 0

            'Chama rotina para validar os dados
            resultado = ValidarGravacaoDados(infoDados, usuarioLogado, inclusao)
            If resultado.Sucesso Then
                'Preenchimento das informações de controle
                infoDados.DataAlt_CorEqu = DateTime.Now
                infoDados.UsrAlt_CorEqu = usuarioLogado

                If inclusao Then
                    ' A new record never keeps the code the caller sent. It takes the next
                    ' sequential code, which is also written back into infoDados.
                    infoDados.Codigo_CorEqu = GerarProximoCodigo()
                    'Executa Insert
                    InserirDados(infoDados)
                Else
                    'Executa Update
                    AlterarDados(infoDados)
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Efetua Validação para exclusão de cor de equipamento
    ''' </summary>
    ''' <param name="Codigo">Código da cor de equipamento a ser excluído</param>
    ''' <param name="usuarioLogado">Login do usuário conectado</param>
    ''' <returns>Objeto ResultadoExecucao</returns>
    Public Function ValidarExclusaoDados(ByVal Codigo As String, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validadePermissao As New ValidadePermissao
        Dim compPermissoes As New GerPermissoes

        'Assume a não permissão para processar
        resultado.Sucesso = False

        Try
            'Valida se o usuário possui permissão de acesso
            validadePermissao = compPermissoes.UsuarioPossuiPermissao(usuarioLogado, "PTCOREQUIPAMENTO", EnumPermissaoUAU.Exclusao)
            If validadePermissao.TemPermissao Then

                'Equipamento
                With ConsultarEquipamentoPorCorEquipamento(Codigo)
                    ' Any equipment that uses the colour blocks deletion.
                    resultado.Sucesso = .RowCount = 0
                    If Not resultado.Sucesso Then
                        ' The wording follows the count: 1 gives "Existe um equipamento" and 3
                        ' gives "Existem equipamentos".
                        resultado.AddMensagem("Não é possível excluir este registro. " & IIf(.RowCount > 1, "Existem equipamentos", "Existe um equipamento") & " utilizando esta informação.")
                    End If
                End With

            Else
                resultado.AddMensagem(validadePermissao.MensValidacao)
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Efetua a exlusão de uma  cor de equipamento
    ''' </summary>
    ''' <param name="infoDados">Objeto CorEquipamentoInfo contendo os dados a serem excluídos</param>
    ''' <returns>Objeto ResultadoExecucao</returns>
    Public Function ExcluirDados(ByVal infoDados As CorEquipamentoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False

        Try
            'Verifica permissões e outras regras de negócio
            resultado = ValidarExclusaoDados(infoDados.Codigo_CorEqu, usuarioLogado)

            ' The row is deleted by Codigo_CorEqu alone, and only after permission and usage
            ' checks pass. The other fields of infoDados are ignored.
            If resultado.Sucesso Then
                Using uni As New CorEquipamento
                    uni.Delete(infoDados.Codigo_CorEqu)
                End Using
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obtém o próximo código sequencial da cor de equipamento
    ''' </summary>
    ''' <returns>Código sequencial da cor de equipamento</returns>
    Public Function GerarProximoCodigo() As Long
        ' The next code is the highest stored code plus one, e.g. a maximum of 7 gives 8. Gaps
        ' left by deletions are not reused, but after the highest code is deleted that code is
        ' issued again.
        Dim uni As New CorEquipamento
        Dim proximoNumero As Integer = 0

        Try
            With uni

                .Aggregate.Codigo_CorEqu.Function = AggregateParameter.Func.Max
                .Aggregate.Codigo_CorEqu.Alias = "ProximoCodigo"

                'Chamada do Método de carga do Business
                .Query.Load()

                ' Max over an empty table returns DBNull, so numbering starts at 1.
                If TypeOf .GetColumn("ProximoCodigo") Is System.DBNull Then
                    proximoNumero = 1
                Else
                    ' The value is parsed as Integer even though the function returns Long, so the
                    ' stored maximum must fit in Integer or the parse throws.
                    proximoNumero = Integer.Parse(CStr(.GetColumn("ProximoCodigo"))) + 1
                End If

            End With

            Return proximoNumero
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
