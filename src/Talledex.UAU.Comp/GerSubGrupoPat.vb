' Validates, queries, inserts, updates and deletes sub-group records through the
' SubGrupoPatrimonio DAL collection, and is exposed as a COM class. Saving goes through
' GravarSubGrupoPatrimonio. It runs ValidarGravacaoSubGrupo first and calls the private insert or
' alter method only when validation passes. Queries join each sub-group to its group and filter on
' at most one chosen field. Each write opens its own SubGrupoPatrimonio in a Using block, so no
' state is kept between calls.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerSubGrupoPat

    ''' <summary>
    ''' Checks that the code, description and group code columns are not null on the Info record;
    ''' Sucesso is True only when none of the three checks added a message.
    ''' </summary>
    Function ValidarGravacaoSubGrupo(ByVal InfoSubGrupoPat As SubGrupoPatrimonioInfo) As ResultadoExecucao
        Dim oResultado As New ResultadoExecucao

        Try
            oResultado.Sucesso = False

            With CType(InfoSubGrupoPat, DAL.Info)
                If CType(InfoSubGrupoPat, DAL.Info).IsColumnNull(SubGrupoPatrimonio.ColumnNames.Codigo_SubGrPat) Then
                    oResultado.AddMensagem("O código do sub-grupo de patrimônio deve ser informado. Verifique!")
                End If
                If .IsColumnNull(SubGrupoPatrimonio.ColumnNames.Descricao_SubGrPat) Then
                    oResultado.AddMensagem("A descrição do sub-grupo de patrimônio deve ser informada. Verifique!")
                End If
                If .IsColumnNull(SubGrupoPatrimonio.ColumnNames.CodGrPat_SubGrPat) Then
                    oResultado.AddMensagem("A grupo de patrimônio deve ser informado. Verifique!")
                End If

            End With

            ' Sucesso depends only on whether Mensagem is empty, so a new required-field check
            ' added above also blocks saving.
            oResultado.Sucesso = String.IsNullOrEmpty(oResultado.Mensagem)

            Return oResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Enum ConsultarPor
        Codigo
        Descricao
        CodigoGrupo
        Todos
    End Enum

    ''' <summary>
    ''' For Codigo and CodigoGrupo, FiltroPesquisa must parse as an integer; the default empty
    ''' string makes Integer.Parse throw, and that exception is rethrown to the caller.
    ''' </summary>
    Function ConsultarSubGrupoPatrimonio(ByVal ConsultarPor As ConsultarPor,
                                         Optional ByVal FiltroPesquisa As String = "") As SubGrupoPatrimonio
        Dim ColSubGrupoPat As New SubGrupoPatrimonio

        Try
            With ColSubGrupoPat
                ' The inner join leaves out sub-groups whose group code has no matching group row,
                ' and it adds the group description to each result row.
                .Joins.Add(SubGrupoPatrimonio.Relations.GrupoPatrimonio, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(SubGrupoPatrimonio.Relations.GrupoPatrimonio).CodGrPat_SubGrPat.JoinColumn = GrupoPatrimonio.ColumnNames.Codigo_GrPat
                .Joins(SubGrupoPatrimonio.Relations.GrupoPatrimonio).AddResultColumn(GrupoPatrimonio.ColumnNames.Descricao_GrPat)


                Select Case ConsultarPor
                    Case GerSubGrupoPat.ConsultarPor.Codigo
                        .Where.Codigo_SubGrPat.Operator = WhereParameter.Operand.Equal
                        .Where.Codigo_SubGrPat.Value = Integer.Parse(FiltroPesquisa)
                    Case GerSubGrupoPat.ConsultarPor.Descricao
                        .Where.Descricao_SubGrPat.Operator = WhereParameter.Operand.Like
                        ' Wrapping the filter in % makes Like match the text anywhere in the
                        ' description; for example, "ab" becomes "%ab%".
                        .Where.Descricao_SubGrPat.Value = String.Format("%{0}%", FiltroPesquisa)
                    Case GerSubGrupoPat.ConsultarPor.CodigoGrupo
                        .Where.CodGrPat_SubGrPat.Operator = WhereParameter.Operand.Equal
                        .Where.CodGrPat_SubGrPat.Value = Integer.Parse(FiltroPesquisa)
                End Select

            End With

            Call ColSubGrupoPat.Query.Load("AND")

            Return ColSubGrupoPat

        Catch ex As Exception
            Throw

        End Try

    End Function

    Private Sub InserirSubGrupoPatrimonio(ByVal InfoSubGrupoPat As SubGrupoPatrimonioInfo)
        Try
            Using ColSubGrupoPat As New SubGrupoPatrimonio
                ColSubGrupoPat.Insert(InfoSubGrupoPat)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarSubGrupoPatrimonio(ByVal InfoSubGrupoPat As SubGrupoPatrimonioInfo)
        Try
            Using ColSubGrupoPat As New SubGrupoPatrimonio
                ColSubGrupoPat.Alter(InfoSubGrupoPat)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirSubGrupoPatrimonio(ByVal CodigoGrupoPat As Integer)
        Try
            Using ColSubGrupoPat As New SubGrupoPatrimonio
                ColSubGrupoPat.Delete(CodigoGrupoPat)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Function GravarSubGrupoPatrimonio(ByVal TipoOperacao As EnumPermissaoUAU,
                                      ByVal InfoSubGrupoPat As SubGrupoPatrimonioInfo) As String
        Try
            Dim RetornoValidacao As ResultadoExecucao = ValidarGravacaoSubGrupo(InfoSubGrupoPat)

            If RetornoValidacao.Sucesso Then
                ' Any TipoOperacao other than Inclusao takes the alter path, so callers must pass
                ' Inclusao for new records.
                If TipoOperacao = EnumPermissaoUAU.Inclusao Then InserirSubGrupoPatrimonio(InfoSubGrupoPat) Else AlterarSubGrupoPatrimonio(InfoSubGrupoPat)
            End If

            ' After a successful save the returned message is null or empty; a non-empty return
            ' means validation failed and nothing was written.
            Return RetornoValidacao.Mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
