' Manages general revision records and their item lists through the RevisaoGeral and
' ItensRevisaoGeral repository classes, and reports outcomes and user messages through
' ResultadoExecucao. Saving a revision validates the fields first. It then either inserts under a
' new code, taken as the current maximum plus one inside a thread transaction, or alters the
' existing row. Deleting a revision is blocked when it has items or patrimony links. Items are
' saved by deleting every item of the revision and inserting the given list in one transaction.
' Each method rethrows errors unchanged, and the two save methods that open transactions roll back
' first.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

<ComClass()> _
Public Class GerRevisaoGeral

    ''' <summary>
    ''' Loads the aggregate MAX(Codigo_RevGer) and returns the next code. When the table has no rows
    ''' the maximum comes back as DBNull and the sequence starts at 1. Otherwise it is the maximum
    ''' plus one, so a highest code of 7 yields 8.
    ''' </summary>
    Private Function GerarNumeroSequencia() As Integer
        Try

            Dim collRevisao As New RevisaoGeral()

            With collRevisao
                .Aggregate.Codigo_RevGer.Function = AggregateParameter.Func.Max
                .Query.Load()

                If IsDBNull(collRevisao.GetColumn(RevisaoGeral.ColumnNames.Codigo_RevGer)) Then
                    Return 1
                Else
                    Return CInt(collRevisao.GetColumn(RevisaoGeral.ColumnNames.Codigo_RevGer) + 1)
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs both link checks and merges their messages. The result succeeds only when neither check
    ''' finds a link. The helpers use Sucesso the other way round: True there means a link exists.
    ''' </summary>
    Public Function ValidarExclusaoRevisaoGeral(CodigoRevisao As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim sucesso As Boolean
            Dim resultTeste As ResultadoExecucao

            sucesso = True

            resultTeste = ExisteVinculoComRevisaoInsumo(CodigoRevisao)

            ' A successful check means the revision is in use, so its message is kept and deletion
            ' is marked invalid. The patrimony check still runs so the user sees every link at
            ' once.
            If resultTeste.Sucesso Then
                resultado.AddMensagem(resultTeste.Mensagem)
                sucesso = False
            End If

            resultTeste = ExisteVinculoComRevisaoPatrimonio(CodigoRevisao)

            If resultTeste.Sucesso Then
                resultado.AddMensagem(resultTeste.Mensagem)
                sucesso = False
            End If

            resultado.Sucesso = sucesso
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sucesso is True when at least one insumo is linked to the revision. The message is then a
    ''' header followed by one "code - description" line per insumo. The header shows
    ''' DescricaoRevisao when given and the numeric code otherwise.
    ''' </summary>
    Public Function ExisteVinculoComRevisaoInsumo(CodigoRevisao As Integer, Optional DescricaoRevisao As String = "") As ResultadoExecucao

        Try
            Dim geralInsumos As New GerInsumosGeral()
            Dim collRevisaoInsumo As RevisaoInsumo
            Dim resultado As New ResultadoExecucao
            Dim codigoInsumo As String = String.Empty
            Dim descricaoInsumo As String = String.Empty

            resultado.Sucesso = False

            ' Consultar se a Revisao possui vinculo com algum insumo
            collRevisaoInsumo = geralInsumos.ConsultarRevisaoInsumo("", CodigoRevisao)

            ' The linked-insumo test rests only on the row count of the loaded collection. With no
            ' rows, the result stays unsuccessful and carries no messages.
            resultado.Sucesso = collRevisaoInsumo.DefaultView.RecordCount > 0

            If resultado.Sucesso Then
                resultado.AddMensagem(String.Format("A revisao {0} possui vinculo com os seguinte(s) insumo(s):", IIf(DescricaoRevisao = "", CodigoRevisao.ToString(), DescricaoRevisao)))
                ' Each row must carry both the insumo code and the insumo description (Descr_ins),
                ' so the collection returned by ConsultarRevisaoInsumo has to include that joined
                ' column.
                For Each row As DataRow In collRevisaoInsumo.GetDataSet().Tables(0).Rows
                    codigoInsumo = CStr(row(Repositorio.RevisaoInsumo.ColumnNames.CodIns_RevIns))
                    descricaoInsumo = CStr(row(Repositorio.InsumosGeral.ColumnNames.Descr_ins))
                    resultado.AddMensagem(String.Format("{0} - {1}", codigoInsumo, descricaoInsumo))
                Next
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sucesso is True when some patrimony revision plan uses this revision. Each linked patrimony
    ''' is then listed as "number - description" under a header.
    ''' </summary>
    Public Function ExisteVinculoComRevisaoPatrimonio(CodigoRevisao As Integer) As ResultadoExecucao
        Try

            Dim geralPatrimonio As New GerRevisaoPatrimonio()
            Dim collRevisaoPatrimonio As RevisaoPatrimonio
            Dim resultado As New ResultadoExecucao
            Dim numeroPatrimonio As String = String.Empty
            Dim descricaoPatrimonio As String = String.Empty

            resultado.Sucesso = False

            ' Consultar se a Revisao possui vinculo com algum patrimonio
            collRevisaoPatrimonio = geralPatrimonio.ConsultarDadosRevisaoPatrimonio(0, CodigoRevisao.ToString(), "")

            resultado.Sucesso = collRevisaoPatrimonio.DefaultView.RecordCount > 0

            If resultado.Sucesso Then
                ' The header takes the revision description from the first row. Rows are known to
                ' exist here because the count check above passed.
                resultado.AddMensagem(String.Format("A revisao {0} possui vinculo com a(s) revisão(ões) registrada(s) para o(s) seguinte(s) patrimônio(s):", collRevisaoPatrimonio.GetDataSet().Tables(0).Rows(0)(RevisaoGeral.ColumnNames.Descricao_RevGer)))

                For Each row As DataRow In collRevisaoPatrimonio.GetDataSet().Tables(0).Rows

                    ' CodPat_Pat is preferred as the displayed patrimony number. When it is null,
                    ' the row falls back to Num_Pat.
                    If Not IsDBNull(row(Repositorio.Patrimonio.ColumnNames.CodPat_Pat)) Then
                        numeroPatrimonio = CStr(row(Repositorio.Patrimonio.ColumnNames.CodPat_Pat))
                    Else
                        numeroPatrimonio = row(Repositorio.Patrimonio.ColumnNames.Num_Pat).ToString()
                    End If

                    descricaoPatrimonio = CStr(row(Repositorio.InsumosGeral.ColumnNames.Descr_ins))
                    resultado.AddMensagem(String.Format("{0} - {1}", numeroPatrimonio, descricaoPatrimonio))
                Next
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    Enum ConsultarPor
        Codigo
        Descricao
        Todos
    End Enum
    Public Function ConsultarRevisao(ConsultarPor As ConsultarPor, Optional FiltroPesquisa As String = "") As RevisaoGeral
        Try
            Dim collRevisao As New RevisaoGeral()

            With collRevisao
                Select Case ConsultarPor
                    Case ConsultarPor.Codigo
                        .Where.Codigo_RevGer.Operator = WhereParameter.Operand.Equal
                        .Where.Codigo_RevGer.Value = Integer.Parse(FiltroPesquisa)
                    Case ConsultarPor.Descricao
                        .Where.Descricao_RevGer.Operator = WhereParameter.Operand.like
                        .Where.Descricao_RevGer.Value = FiltroPesquisa
                End Select
                .Query.Load()
            End With

            Return collRevisao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Marks the field as missing when the description column is null, or when the usage frequency
    ''' or usage anticipation equals 0. A value of zero is therefore treated as not informed.
    ''' </summary>
    Public Function ValidarGravacaoRevisao(DadosRevisao As RevisaoGeralInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = False

            With DadosRevisao

                If DadosRevisao.IsColumnNull(RevisaoGeral.ColumnNames.Descricao_RevGer) Then
                    resultado.AddMensagem("O campo 'descrição' da revisão deve ser informado. Verifique!")
                End If

                If .FreqUtilizacao_RevGer = 0 Then
                    resultado.AddMensagem("O campo 'Frequência utilização' deve ser informado. Verifique!")
                End If

                If .AntUtilizacao_RevGer = 0 Then
                    resultado.AddMensagem("O campo 'antecipação por utilização' deve ser informado. Verifique!")
                End If

                ' Success is derived from the message count, so any failed check above makes the
                ' save invalid.
                resultado.Sucesso = resultado.QuantidadeMensagens = 0

            End With

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Deletes by code without any checks. ExcluirRevisaoGeral performs the item and patrimony
    ''' checks before calling this.
    ''' </summary>
    Public Sub ExcluirRevisao(CodigoRevisao As Integer)
        Try

            Using collRevisao As New RevisaoGeral
                collRevisao.Delete(CodigoRevisao)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Stops at the first blocking condition and returns a single message with Sucesso False. Items
    ''' are checked before patrimony links, and the revision is deleted only when neither exists.
    ''' </summary>
    Public Function ExcluirRevisaoGeral(CodigoRevisao As Integer) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao

            ' Verificar se existem itens cadastrados para a revisaoGeral
            Dim geralPatrimonio As New GerRevisaoPatrimonio()

            ' Any item row registered for the revision blocks the deletion, because its items are
            ' not removed here.
            If ConsultarItensRevisaoGeral(ConsultarItensRevisaoPor.CodigoRevisao, CodigoRevisao).RowCount > 0 Then
                resultado.AddMensagem("Não será possível excluir a revisão, pois a mesma possui itens cadastrados. Verifique!")
                resultado.Sucesso = False
                Return resultado
            End If

            ' Consultar se a Revisao esta sendo utilizada por algum patrimonio
            If geralPatrimonio.ConsultarDadosRevisaoPatrimonio(0, CodigoRevisao, "").RowCount > 0 Then
                resultado.AddMensagem("Não será possível excluir a revisão, pois a mesma faz parte do plano de revisão de um patrimônio. Verifique!")
                resultado.Sucesso = False
                Return resultado
            End If

            ExcluirRevisao(CodigoRevisao)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts the row exactly as given. GravarRevisaoGeral assigns the code before calling this.
    ''' </summary>
    Private Sub InserirRevisao(DadosRevisao As RevisaoGeralInfo)
        Try

            Using collRevisao As New RevisaoGeral
                collRevisao.Insert(DadosRevisao)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Updates the existing row identified by the data in DadosRevisao.
    ''' </summary>
    Private Sub AlterarRevisao(DadosRevisao As RevisaoGeralInfo)
        Try

            Using collRevisao As New RevisaoGeral
                collRevisao.Alter(DadosRevisao)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' When validation fails, nothing is written. The validation messages go to mensagem, and the
    ''' returned code is whatever DadosRevisao already held. For Inclusao, code generation and
    ''' insert share one transaction, and the new code is written into DadosRevisao and returned.
    ''' Any other operation alters the row without beginning a transaction here.
    ''' </summary>
    Public Function GravarRevisaoGeral(TipoOperacao As EnumPermissaoUAU, ByRef DadosRevisao As RevisaoGeralInfo, ByRef mensagem As String) As Integer
        ' Obtained before the Try so the Catch block can roll back the transaction that belongs to
        ' this thread.
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            Dim resultado As ResultadoExecucao

            ' Verificar os dados da revisão
            resultado = ValidarGravacaoRevisao(DadosRevisao)

            If resultado.Sucesso Then

                If TipoOperacao = EnumPermissaoUAU.Inclusao Then

                    transacao.BeginTransaction()
                    ' The code must be set before the insert, because InserirRevisao writes the
                    ' row exactly as given.
                    DadosRevisao.Codigo_RevGer = GerarNumeroSequencia()
                    InserirRevisao(DadosRevisao)
                    transacao.CommitTransaction()
                Else
                    AlterarRevisao(DadosRevisao)
                End If

            End If

            mensagem = resultado.Mensagem

            Return DadosRevisao.Codigo_RevGer

        Catch ex As Exception
            ' Rolls back on every failure, including the alter path, where this method opened no
            ' transaction.
            transacao.RollbackTransaction()
            Throw
        End Try
    End Function
    Enum ConsultarItensRevisaoPor
        CodigoRevisao
        CodigoItemEcodigoRevisao
    End Enum
    ''' <summary>
    ''' Filters by revision code, and also by item code when TipoConsulta is
    ''' CodigoItemEcodigoRevisao. Otherwise CodigoItem is ignored. The inner joins drop any item
    ''' without a matching insumo, patrimony subgroup or unit.
    ''' </summary>
    Public Function ConsultarItensRevisaoGeral(TipoConsulta As ConsultarItensRevisaoPor, CodigoRevisao As Integer, Optional CodigoItem As Integer = 0) As ItensRevisaoGeral
        Dim collItensRevisao As New ItensRevisaoGeral()
        Try
            With collItensRevisao
                .Joins.Add(Repositorio.ItensRevisaoGeral.Relations.InsumosGeral, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Repositorio.ItensRevisaoGeral.Relations.InsumosGeral).CodIns_ItemRevGer.JoinColumn = Repositorio.InsumosGeral.ColumnNames.Cod_ins
                .Joins.Add(Repositorio.ItensRevisaoGeral.Relations.SubGrupoPatrimonio, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Repositorio.ItensRevisaoGeral.Relations.SubGrupoPatrimonio).CodSubGrPat_ItemRevGer.JoinColumn = Repositorio.SubGrupoPatrimonio.ColumnNames.Codigo_SubGrPat
                .Joins.Add(Repositorio.ItensRevisaoGeral.Relations.Unidade, JoinParameter.enumJoinType.InnerJoin)
                .Joins(Repositorio.ItensRevisaoGeral.Relations.Unidade).CodUn_ItemRevGer.JoinColumn = Repositorio.Unidade.ColumnNames.Cod_Un
                ' Returns all item columns plus the descriptions of the joined insumo, subgroup
                ' and unit for display.
                .Query.AddResultExpression("ItensRevisaoGeral.*")
                .Query.AddResultColumn(Repositorio.InsumosGeral.ColumnNames.Descr_ins)
                .Query.AddResultColumn(Repositorio.SubGrupoPatrimonio.ColumnNames.Descricao_SubGrPat)
                .Query.AddResultColumn(Repositorio.Unidade.ColumnNames.Descricao_Un)
                .Where.CodRevGer_ItemRevGer.Operator = WhereParameter.Operand.Equal
                .Where.CodRevGer_ItemRevGer.Value = CodigoRevisao

                If TipoConsulta = ConsultarItensRevisaoPor.CodigoItemEcodigoRevisao Then
                    .Where.Codigo_ItemRevGer.Operator = WhereParameter.Operand.Equal
                    .Where.Codigo_ItemRevGer.Value = CodigoItem
                End If

                .Query.Load()

            End With

            Return collItensRevisao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Inserts one item as given. The item must already carry its revision code, which is not set
    ''' here.
    ''' </summary>
    Public Sub InserirItemRevisaoGeral(ItemRevisao As ItensRevisaoGeralInfo)
        Try

            Using collItensRevisao As New ItensRevisaoGeral
                collItensRevisao.Insert(ItemRevisao)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Opens no transaction of its own. In GravarItensRevisaoGeral, each insert joins the
    ''' transaction begun there, so a failure partway through undoes the earlier inserts.
    ''' </summary>
    Public Sub InserirItensRevisaoGeral(ItensRevisao As List(Of ItensRevisaoGeralInfo))
        Try
            If ItensRevisao.Count > 0 Then
                For Each item In ItensRevisao
                    InserirItemRevisaoGeral(item)
                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads every item of the revision, then deletes the current row repeatedly. The loop ends
    ''' only when each Delete lowers RowCount.
    ''' </summary>
    Public Sub ExcluirItensRevisaoGeral(CodigoRevisao As Integer)
        Dim collItensRevisao As New ItensRevisaoGeral()
        Try
            collItensRevisao = ConsultarItensRevisaoGeral(ConsultarItensRevisaoPor.CodigoRevisao, CodigoRevisao)

            While collItensRevisao.RowCount > 0
                collItensRevisao.Delete(collItensRevisao.GetInfoData())
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the whole item list of a revision. CodigoRevisao only selects the items to delete,
    ''' and the new items are inserted exactly as they come. On any failure the rollback also
    ''' restores the deleted items.
    ''' </summary>
    Public Sub GravarItensRevisaoGeral(ItensRevisao As List(Of ItensRevisaoGeralInfo), CodigoRevisao As Integer)
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            transacao.BeginTransaction()

            ' Deleting first ensures the saved list fully replaces the previous one, including
            ' items the user removed. An empty list therefore leaves the revision with no items.
            Call ExcluirItensRevisaoGeral(CodigoRevisao)
            Call InserirItensRevisaoGeral(ItensRevisao)

            transacao.CommitTransaction()
        Catch ex As Exception
            transacao.RollbackTransaction()
            Throw
        End Try
    End Sub
End Class
