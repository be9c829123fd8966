' Reads, validates, saves and deletes fuel-type records through the TipoCombustivel and
' CombEquipamento repository classes. The query functions set filters on a new repository object,
' load it with AND-joined conditions and return it still loaded, leaving disposal to the caller.
' GravarDadosTipoCombustivel decides between insert and update by looking up the key, runs the
' permission and field checks, stamps the change date and user, then calls the private insert or
' alter method. ExcluirTipoCombustivel deletes only after ValidarExclusaoTipoCombustivel confirms
' the permission and that no equipment row uses the fuel code. Every catch rethrows unchanged, so
' database errors reach the caller.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerTipoCombustivel

#Region "Gerar Query"
    ''' <summary>
    ''' Returns the equipment rows whose CodTComb_Cequ equals the given code; the deletion check
    ''' counts these rows to see whether the fuel type is still in use.
    ''' </summary>
    Public Function ConsultarCombEquipamentoPorTipoComb(CodigoTipoComb As String) As Repositorio.CombEquipamento
        Dim dadosCombEqui As New Repositorio.CombEquipamento
        Try

            With dadosCombEqui
                .Where.CodTComb_Cequ.Value = CodigoTipoComb
                .Query.Load("AND")
            End With
            Return dadosCombEqui
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarTipoCombustivelPorChave(CodigoTipoComb As String) As Repositorio.TipoCombustivel
        Dim dadosTipoComb As New Repositorio.TipoCombustivel
        Try
            With dadosTipoComb

                .Where.Codigo_TComb.Value = CodigoTipoComb
                .Query.Load("AND")
            End With
            Return dadosTipoComb
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarTodosTiposCombustiveis() As Repositorio.TipoCombustivel
        Dim dadosTipoComb As New Repositorio.TipoCombustivel
        Try
            With dadosTipoComb
                ' No Where value is set, so Load returns every fuel type, sorted by code in
                ' ascending order.
                .Query.AddOrderBy("Codigo_TComb", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return dadosTipoComb
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarTiposCombustiveisPorDescricao(Descricao As String) As Repositorio.TipoCombustivel
        Dim dadosTipoComb As New Repositorio.TipoCombustivel
        Try
            With dadosTipoComb
                .Where.Descricao_TComb.Operator = WhereParameter.Operand.Like
                ' Wrapping the text in % makes LIKE match it anywhere in the description, so "die"
                ' matches "Diesel S10". An empty Descricao becomes "%%" and matches every non-null
                ' description.
                .Where.Descricao_TComb.Value = "%" & Descricao & "%"
                .Query.AddOrderBy("Codigo_TComb", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return dadosTipoComb
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Implementação de métodos para gravar e excluir as informações"

    Private Sub InserirTipoCombustivel(infoTipoCombustivel As Repositorio.TipoCombustivelInfo)
        Try
            Using dadosTipoCombustivel As New Repositorio.TipoCombustivel()
                With dadosTipoCombustivel
                    .Insert(infoTipoCombustivel)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarTipoCombustivel(infoTipoCombustivel As Repositorio.TipoCombustivelInfo)

        Try
            Using dadosTipoCombustivel As New Repositorio.TipoCombustivel()
                With dadosTipoCombustivel
                    .Alter(infoTipoCombustivel)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GravarDadosTipoCombustivel(infoTipoComb As Repositorio.TipoCombustivelInfo, usuarioLogado As String) As ResultadoExecucao

        Dim result As New ResultadoExecucao
        Dim inclusao As Boolean

        Try
            ' A blank code (after Trim) counts as an insertion without querying; otherwise it is
            ' an insertion only when no row exists for that code. Validation then rejects a blank
            ' code, so Insert never receives one.
            inclusao = If(String.IsNullOrEmpty(Trim(infoTipoComb.Codigo_TComb)), True, ConsultarTipoCombustivelPorChave(infoTipoComb.Codigo_TComb).RowCount = 0)
            ' The inclusao flag also picks which permission is checked, Inclusao or Alteracao.
            result = ValidarGravacaoTipoCombustivel(infoTipoComb, usuarioLogado, inclusao)
            If result.Sucesso Then
                ' The audit fields are written onto the caller's info object, and only after
                ' validation succeeds.
                infoTipoComb.DataAlt_TComb = Date.Now
                infoTipoComb.UsrAlt_TComb = usuarioLogado

                If inclusao Then
                    Me.InserirTipoCombustivel(infoTipoComb)
                Else
                    Me.AlterarTipoCombustivel(infoTipoComb)
                End If

            End If
            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function ValidarGravacaoTipoCombustivel(infoTipoComb As Repositorio.TipoCombustivelInfo, usuarioLogado As String, inclusao As Boolean) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim validadePermissao As New Seguranca.ValidadePermissao
        Dim gerPermissoes As New GerPermissoes
        result.Sucesso = False
        Try
            ' Permission is checked before the fields, so a user without permission gets only the
            ' permission message, even when the fields are blank.
            validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "PTTIPOCOMBUSTIVEL", If(inclusao, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))

            If validadePermissao.TemPermissao Then

                ' Each failed check returns early with Sucesso still False from the assignment
                ' above, so only the first problem found is reported.
                If String.IsNullOrEmpty(Trim(infoTipoComb.Codigo_TComb)) Then
                    result.AddMensagem("O código do tipo de combustível não pode ficar em branco!")
                    Return result
                End If

                If String.IsNullOrEmpty(Trim(infoTipoComb.Descricao_TComb)) Then
                    result.AddMensagem("A descrição do tipo de combustível não pode ficar em branco!")
                    Return result
                End If

            Else
                result.AddMensagem(validadePermissao.MensValidacao)
                result.Sucesso = False
                Return result
            End If

            ' Reached only when the permission is granted and both code and description are
            ' non-blank.
            result.Sucesso = True
        Catch ex As Exception
            Throw
        End Try
        Return result
    End Function

    Public Function ValidarExclusaoTipoCombustivel(CodigoTipoComb As String, usuarioLogado As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim validadePermissao As New Seguranca.ValidadePermissao
        Dim gerPermissoes As New GerPermissoes, dadosCombEqui As Repositorio.CombEquipamento
        result.Sucesso = False
        Try
            validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "PTTIPOCOMBUSTIVEL", EnumPermissaoUAU.Exclusao)

            If validadePermissao.TemPermissao Then
                dadosCombEqui = ConsultarCombEquipamentoPorTipoComb(CodigoTipoComb)
                ' Deletion is allowed only when no equipment row references the code.
                result.Sucesso = dadosCombEqui.RowCount = 0

                If Not result.Sucesso Then
                    ' The wording follows the count: RowCount 1 gives "Existe um equipamento", and
                    ' 2 or more gives "Existem equipamentos".
                    result.AddMensagem("Não é possível excluir este tipo de combustível. " + If(dadosCombEqui.RowCount > 1, "Existem equipamentos", "Existe um equipamento") + " utilizando esta informação.")
                End If
            Else
                result.AddMensagem(validadePermissao.MensValidacao)
                result.Sucesso = False
            End If

        Catch ex As Exception
            Throw
        End Try
        Return result

    End Function

    Public Function ExcluirTipoCombustivel(tipoCombInfo As Repositorio.TipoCombustivelInfo, usuarioLogado As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        result.Sucesso = False
        Try
            ' The validation result, including its messages, becomes the returned result, and
            ' Delete below runs only when it succeeded.
            result = ValidarExclusaoTipoCombustivel(tipoCombInfo.Codigo_TComb, usuarioLogado)
            If result.Sucesso Then
                Using dadosTipoCombustivel As New Repositorio.TipoCombustivel()
                    With dadosTipoCombustivel
                        ' The record is deleted by its code alone; the other fields in
                        ' tipoCombInfo are not used.
                        .Delete(tipoCombInfo.Codigo_TComb)
                    End With
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
        Return result
    End Function


#End Region
End Class
