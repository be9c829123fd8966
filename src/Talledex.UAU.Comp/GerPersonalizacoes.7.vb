' Reads, checks and deletes the owner, depositary, listing and detail rows of one unit
' personalization, always keyed by company, product and personalization number. The lookups
' configure a repository with result columns, joins and filters, then call Load so the returned
' object holds the rows. The validations collect reasons in a ResultadoExecucao and derive Sucesso
' and Continua from whether any message was added. ExcluirDetalheImovel does no checks of its own;
' the checks are in ValidaExclusaoUnidadeDetalhe, and the delete runs its steps inside one thread
' transaction.
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerPersonalizacoes

#Region "Funções Públicas"

#Region "Atualização Proprietarios"

    ''' <summary>
    ''' Filters by exact equality on all three keys. It also pulls the person name and the
    ''' securitization description through joins, so callers get display text next to the owner
    ''' fields.
    ''' </summary>
    Public Function BuscarProprietariosPorPersonalizacao(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer) As UnidadeProprietario
        Dim repProprietario As New UnidadeProprietario
        Try
            ' The return value is set to the same object before the query runs. Load then fills
            ' that object, so the caller sees the loaded rows; on failure the exception is
            ' rethrown and nothing is returned.
            BuscarProprietariosPorPersonalizacao = repProprietario
            repProprietario.Query.AddResultColumn("CobrarCPMF_unp")
            repProprietario.Query.AddResultColumn("CodPes_unp")
            repProprietario.Query.AddResultColumn("DataCad_unp")
            repProprietario.Query.AddResultColumn("DataVigencia_unp")
            repProprietario.Query.AddResultColumn("Empresa_unp")
            repProprietario.Query.AddResultColumn("NumPer_unp")
            repProprietario.Query.AddResultColumn("ParticipaSecuritizacao_unp")
            repProprietario.Query.AddResultColumn("PorcImovel_unp")
            repProprietario.Query.AddResultColumn("Prod_unp")
            repProprietario.Query.AddResultColumn("UsrCad_unp")
            repProprietario.Query.AddResultColumn("NumSec_unp")
            repProprietario.Query.AddResultColumn("ParticipaCalcReceita_unp")
            repProprietario.Query.AddResultColumn("Nome_pes")
            repProprietario.Query.AddResultColumn("Descricao_sec")
            repProprietario.Query.AddResultColumn("RateiaBoleto_unp") ' RateiaBoleto_unp
            repProprietario.Query.AddResultColumn("EmpresaCalcReceita_unp") ' EmpresaCalcReceita_unp
            ' The left join keeps owners with no securitization number, leaving Descricao_sec
            ' empty. The inner join on Pessoas drops any owner whose CodPes_unp has no matching
            ' person.
            repProprietario.Joins().Add("SecuritizacaoContrato", JoinParameter.enumJoinType.LeftJoin)
            repProprietario.Joins()("SecuritizacaoContrato").NumSec_unp.JoinColumn = "Num_sec"
            repProprietario.Joins().Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
            repProprietario.Joins()("Pessoas").CodPes_unp.JoinColumn = "Cod_pes"
            repProprietario.Where.Empresa_unp.Value = Empresa
            repProprietario.Where.Prod_unp.Value = Produto
            repProprietario.Where.NumPer_unp.Value = Personalizacao
            repProprietario.Query.Load()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Unlike the method above, product and personalization are strings compared with Like, so SQL
    ''' patterns such as a trailing % match several units. No result columns are added, so the
    ''' repository's default column set is loaded.
    ''' </summary>
    Public Function BuscarProprietariosPorPersonalizacaoTipoPes(ByVal Empresa As Integer, ByVal Produto As String, ByVal Personalizacao As String, ByVal TipoPessoa As Byte) As UnidadeProprietario
        Dim repProprietario As New UnidadeProprietario
        Try
            repProprietario.Joins().Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
            repProprietario.Joins()("Pessoas").CodPes_unp.JoinColumn = "Cod_pes"
            repProprietario.Where.Empresa_unp.Value = Empresa
            repProprietario.Where.Prod_unp.Operator = WhereParameter.Operand.Like_
            repProprietario.Where.Prod_unp.Value = Produto
            repProprietario.Where.NumPer_unp.Operator = WhereParameter.Operand.Like_
            repProprietario.Where.NumPer_unp.Value = Personalizacao
            ' Tipo_pes is not a UnidadeProprietario column, so it is added as an extra AND
            ' condition. It resolves only because of the Pessoas join above; the Byte argument is
            ' sent as SqlDbType.Int.
            repProprietario.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_pes", SqlDbType.Int, WhereParameter.Operand.Equal, TipoPessoa)
            repProprietario.Query.Load()
            BuscarProprietariosPorPersonalizacaoTipoPes = repProprietario
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns every depositary row of the personalization, matched by equality on the three keys.
    ''' </summary>
    Public Function BuscarDepositariosPorPersonalizacao(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer) As UnidadeDepositario
        Dim repDepositario As New UnidadeDepositario
        Try
            BuscarDepositariosPorPersonalizacao = repDepositario
            repDepositario.Where.Empresa_und.Value = Empresa
            repDepositario.Where.Prod_und.Value = Produto
            repDepositario.Where.NumPer_und.Value = Personalizacao
            repDepositario.Query.Load()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sucesso is True only when the custas query returns no rows. Each row adds one message naming
    ''' its launch type. A row whose TipoLanc matches none of the four cases adds no message but
    ''' still makes Sucesso False. Example: one LancamentoNoImovel row and one row of another type
    ''' give Sucesso False with a single message.
    ''' </summary>
    Public Function PodeExcluirProprietarioImovel(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer, ByVal Proprietario As Integer) As ResultadoExecucao
        Dim objResult As New ResultadoExecucao
        Dim rst As New Recordset
        Dim deUnidadeDetalhe As New UnidadeDetalhe
        Try
            ' The SQL text comes from
            ' MontarSelectLancamentoCustasParaProprietarioDaPersonalizacao, and only its TipoLanc
            ' column is read below.
            rst = deUnidadeDetalhe.LoadSqlRecordset(MontarSelectLancamentoCustasParaProprietarioDaPersonalizacao(Empresa, Produto, Personalizacao, Proprietario), Nothing, CommandTypeEnum.adCmdText)
            objResult.Sucesso = rst.EOF
            While Not rst.EOF
                Select Case rst.Fields("TipoLanc").Value
                    Case GerCustas.EnumTipoLancamentoCustas.LancamentoNoContrato
                        objResult.AddMensagem(" - Lançamento no contrato")
                    Case GerCustas.EnumTipoLancamentoCustas.DescontoDeCusta
                        objResult.AddMensagem(" - Desconto de custa")
                    Case GerCustas.EnumTipoLancamentoCustas.LancamentoNoImovel
                        objResult.AddMensagem(" - Lançamento no imóvel")
                    Case GerCustas.EnumTipoLancamentoCustas.LancamentoDeRetencaoDeAluguel
                        objResult.AddMensagem(" - Lançamento de retenção de aluguel")
                End Select
                rst.MoveNext()
            End While
            PodeExcluirProprietarioImovel = objResult
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs every check and accumulates all blocking reasons instead of stopping at the first one,
    ''' so the user sees the full list at once.
    ''' </summary>
    Public Function ValidaExclusaoUnidadeDetalhe(ByVal Empresa As Integer,
                                                 ByVal Obra As String,
                                                 ByVal Produto As Integer,
                                                 ByVal CodigoPersonalizacao As Integer) As ResultadoExecucao
        Dim repUnidPer As New UnidadePer
        Dim resultado As New ResultadoExecucao
        Dim resultadoPendencia As New ResultadoExecucao
        Dim valid As New GerVenda
        Dim vendaPendente As New GerVenda.VendaPendente
        Dim gerPesonalizacao As New GerPersonalizacoes

        Try

            ' Both flags start True and are recomputed from the message text after all blocking
            ' checks have run.
            resultado.Sucesso = True
            resultado.Continua = True

            repUnidPer = ConsultarUnidadePerPorChave(Empresa, Produto, CodigoPersonalizacao)

            ' The helper returns True for the five blocking statuses, so True here means deletion
            ' is refused.
            If (PodeExcluirDadosImovelPorStatusPersonalizacao(repUnidPer.Vendido_unid)) Then
                resultado.AddMensagem("Não é permitido excluir o detalhe da personalização [" & CodigoPersonalizacao & "] da empresa [" &
                                      Empresa & "] do produto [" & Produto & "] quando o status da personalização for:" & vbNewLine &
                                      "1 - Vendido" & vbNewLine &
                                      "4 - Quitado" & vbNewLine &
                                      "5 - Escriturado" & vbNewLine &
                                      "6 - Em venda" & vbNewLine &
                                      "9 - Em acerto" & vbNewLine & vbNewLine)
            End If

            If gerPesonalizacao.UnidadeJaFoiTransmitidaParaRegistroRecebiveis(Empresa, Produto, CodigoPersonalizacao) Then
                resultado.addmensagem("Não é possível excluir os detalhes da Unidade selecionada pois o Empreendimento vinculado já foi transmitido e está com o status [ATIVO]." & vbNewLine &
                                      "Para excluir os detalhes da Unidade, INATIVE o Empreendimento e tente novamente.")
            End If

            ' Here Sucesso True means custas launches exist, so its meaning is reversed. Their
            ' description in resultadoPendencia.Mensagem is embedded in the message.
            resultadoPendencia = gerPesonalizacao.ExisteLancamentoCustaImovel(Empresa, Produto, CodigoPersonalizacao)

            If resultadoPendencia.Sucesso = True Then
                resultado.AddMensagem("Não é permitida a exclusão do Detalhe de Imóvel, pois existe repasse previsto/pago/aberto:" & vbNewLine &
                                      resultadoPendencia.Mensagem & vbNewLine & vbNewLine)
            End If

            ' Asks the sales layer whether the personalization is in a sale with pending
            ' maintenance. It uses sale number 0 and contract-type validation, and passes product
            ' and personalization as strings.
            Dim objDmtrParms As New DTOParmsVendaHistPendente
            objDmtrParms.Empresa = Empresa
            objDmtrParms.Obra = Obra
            objDmtrParms.NumeroVenda = 0
            objDmtrParms.CodigoProduto = CStr(Produto)
            objDmtrParms.Personalizacao = CStr(CodigoPersonalizacao)
            objDmtrParms.IsGeraBoleto = False
            objDmtrParms.TipoValidacao = EnTipoValidacao.Contrato

            vendaPendente = valid.VendaHistPendente(objDmtrParms)

            If vendaPendente.Pendente = True Then
                resultado.AddMensagem("Atenção !! " & vbNewLine &
                                      "Não será possível excluir a personalização: " & CodigoPersonalizacao &
                                      ", empresa: " & Empresa & ", obra: , produto: " & Produto &
                                      vbNewLine & "Pois ela foi usada em uma venda que está com manutenção pendente.")
            End If

            ' Any added message blocks the deletion. Example: status Quitado alone adds one
            ' message, so Sucesso and Continua both become False.
            resultado.Sucesso = String.IsNullOrEmpty(resultado.Mensagem)
            resultado.Continua = String.IsNullOrEmpty(resultado.Mensagem)


            ' The listings check runs only when nothing blocks deletion. It is a warning: Sucesso
            ' turns False while Continua stays True, which separates a confirmation request from a
            ' refusal.
            If resultado.Sucesso Then
                If ExisteAnuncioParaImovel(Empresa, Produto, CodigoPersonalizacao) Then
                    resultado.AddMensagem("Existem anúncios para esse imóvel." & vbNewLine &
                                          "Ao excluir o imóvel, os mesmos serão excluídos.")
                    resultado.Sucesso = False
                End If
            End If

            ValidaExclusaoUnidadeDetalhe = resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True for Vendido, Quitado, Escriturado, EmVenda and EmAcerto, the statuses that
    ''' forbid deleting the unit detail; any other status returns False.
    ''' </summary>
    Private Function PodeExcluirDadosImovelPorStatusPersonalizacao(ByVal StatusPersonalizacao As EnumStatusUnidade) As Boolean
        PodeExcluirDadosImovelPorStatusPersonalizacao =
            StatusPersonalizacao.Equals(EnumStatusUnidade.Vendido) _
            OrElse StatusPersonalizacao.Equals(EnumStatusUnidade.Quitado) _
            OrElse StatusPersonalizacao.Equals(EnumStatusUnidade.Escriturado) _
            OrElse StatusPersonalizacao.Equals(EnumStatusUnidade.EmVenda) _
            OrElse StatusPersonalizacao.Equals(EnumStatusUnidade.EmAcerto)
    End Function

    ''' <summary>
    ''' Only Empresa_uanu is selected because just the row count matters. Any matching listing link
    ''' makes the result True.
    ''' </summary>
    Private Function ExisteAnuncioParaImovel(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal CodigoPersonalizacao As Integer) As Boolean
        Dim repUnidAnunc As New UnidadeAnuncio
        Try
            repUnidAnunc.Query.AddResultColumn("Empresa_uanu")
            repUnidAnunc.Where.Empresa_uanu.Operator = WhereParameter.Operand.Equal
            repUnidAnunc.Where.Empresa_uanu.Value = Empresa
            repUnidAnunc.Where.ProdUdt_uanu.Operator = WhereParameter.Operand.Equal
            repUnidAnunc.Where.ProdUdt_uanu.Value = Produto
            repUnidAnunc.Where.NumPerUdt_uanu.Operator = WhereParameter.Operand.Equal
            repUnidAnunc.Where.NumPerUdt_uanu.Value = CodigoPersonalizacao
            repUnidAnunc.Query.Load()
            ExisteAnuncioParaImovel = repUnidAnunc.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes in a set order: listing links, orphaned listings, detail rows, depositaries, owners,
    ''' then owner history. All of it runs between one BeginTransaction and CommitTransaction.
    ''' </summary>
    Public Sub ExcluirDetalheImovel(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal CodigoPersonalizacao As Integer)
        Dim unidAnunc As New UnidadeAnuncio
        Dim anunc As New Anuncio
        Dim unidDet As New UnidadeDetalhe
        Dim depos As New UnidadeDepositario
        Dim proprietarios As New UnidadeProprietario
        Dim prop As New UnidadeProprietarioHist
        ' Uses the transaction manager bound to the current thread, so the deletes issued below
        ' share the single commit or rollback.
        Dim t As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            t.BeginTransaction()

            unidAnunc.Where.Empresa_uanu.Operator = WhereParameter.Operand.Equal
            unidAnunc.Where.Empresa_uanu.Value = Empresa
            unidAnunc.Where.ProdUdt_uanu.Operator = WhereParameter.Operand.Equal
            unidAnunc.Where.ProdUdt_uanu.Value = Produto
            unidAnunc.Where.NumPerUdt_uanu.Operator = WhereParameter.Operand.Equal
            unidAnunc.Where.NumPerUdt_uanu.Value = CodigoPersonalizacao
            ' The unit's listing links are removed first so the raw statement that follows treats
            ' that unit's listings as orphans. That statement deletes every listing in the table
            ' with no remaining link, not only this unit's.
            unidAnunc.Query.DeleteFromQuery("AND")

            'Exclui os Anúncios que NÃO possuem vínculos com Unidades
            anunc.ExecuteSql("DELETE Anuncio FROM Anuncio LEFT JOIN UnidadeAnuncio ON Num_anu = NumAnu_uanu WHERE NumAnu_uanu IS NULL")

            unidDet.Where.Empresa_udt.Operator = WhereParameter.Operand.Equal
            unidDet.Where.Empresa_udt.Value = Empresa
            unidDet.Where.Prod_udt.Operator = WhereParameter.Operand.Equal
            unidDet.Where.Prod_udt.Value = Produto
            unidDet.Where.NumPer_udt.Operator = WhereParameter.Operand.Equal
            unidDet.Where.NumPer_udt.Value = CodigoPersonalizacao
            unidDet.Query.DeleteFromQuery("AND")

            ' The depositaries are removed through the public method between the begin and commit
            ' calls. Its result object is ignored, since failures surface as exceptions.
            ExcluirDepositariosPorPersonalizacao(Empresa, Produto, CodigoPersonalizacao)

            proprietarios.Where.Empresa_unp.Value = Empresa
            proprietarios.Where.Prod_unp.Value = Produto
            proprietarios.Where.NumPer_unp.Value = CodigoPersonalizacao
            proprietarios.Query.DeleteFromQuery("AND")

            ' The owner history rows of the personalization are removed after the current owners.
            prop.Where.Empresa_unph.Value = Empresa
            prop.Where.Prod_unph.Value = Produto
            prop.Where.NumPer_unph.Value = CodigoPersonalizacao
            prop.Query.DeleteFromQuery("AND")

            t.CommitTransaction()
        Catch ex As Exception
            ' Rolls back every delete done so far in this method, then rethrows with the original
            ' stack trace.
            t.RollbackTransaction()
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Sucesso becomes True only after the delete returns. Because exceptions are rethrown, any
    ''' result that reaches the caller has Sucesso True.
    ''' </summary>
    Public Function ExcluirDepositariosPorPersonalizacao(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal CodigoPersonalizacao As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repDeUnidadeDepositario As New UnidadeDepositario
        Try
            resultado.Sucesso = False
            repDeUnidadeDepositario.Where.Empresa_und.Value = Empresa
            repDeUnidadeDepositario.Where.Prod_und.Value = Produto
            repDeUnidadeDepositario.Where.NumPer_und.Value = CodigoPersonalizacao
            repDeUnidadeDepositario.Query.DeleteFromQuery("AND")
            resultado.Sucesso = True

            ExcluirDepositariosPorPersonalizacao = resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Accepts the repository only if it has rows and every row shares the company, product and
    ''' personalization of the first row. A Nothing or empty repository returns Sucesso False with
    ''' the empty-repository message.
    ''' </summary>
    Private Function validaInclusaoProprietario(ByVal repositorioInsercao As UnidadeProprietario) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = False
            If repositorioInsercao Is Nothing OrElse repositorioInsercao.DefaultView.EOF Then
                ' Assigns Mensagem directly instead of adding to it, since this is the only
                ' message on this path.
                resultado.Mensagem = "O repositório não pode estar vazio."
                Return resultado
            End If

            repositorioInsercao.DefaultView.MoveFirst()
            ' info is captured while positioned on the first row, and the loop compares it with
            ' each row in turn.
            Dim info = repositorioInsercao.GetInfoData()

            While repositorioInsercao.DefaultView.EOF = False
                ' The non-short-circuit And evaluates all three comparisons. Example: rows keyed
                ' (1,10,5) and (1,10,6) differ in NumPer on the second row, so the method returns
                ' False with the message.
                If Not (info.Empresa_unp.Equals(repositorioInsercao.GetInfoData.Empresa_unp) And info.Prod_unp.Equals(repositorioInsercao.GetInfoData.Prod_unp) And info.NumPer_unp.Equals(repositorioInsercao.GetInfoData.NumPer_unp)) Then
                    resultado.AddMensagem("Os proprietários devem pertencer a uma mesma personalização.")
                    Return resultado
                End If
                repositorioInsercao.DefaultView.MoveNext()
            End While

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes into the resultado passed by the caller and returns that same object, so messages
    ''' pile up on the caller's instance. Sucesso is True only when every row matches the given keys
    ''' and history number.
    ''' </summary>
    Private Function validaInclusaoHistoricoProprietario(ByVal Empresa As Integer, ByVal Produto As Integer, ByVal Personalizacao As Integer, ByVal numeroHistorico As Integer, ByVal dataVigencia As Date, ByVal repositorioConsulta As UnidadeProprietarioHist, ByVal resultado As ResultadoExecucao) As ResultadoExecucao
        Try
            ' Overwrites whatever Sucesso the caller's object held before the checks run.
            resultado.Sucesso = True
            If repositorioConsulta Is Nothing OrElse repositorioConsulta.DefaultView.EOF Then
                ' A Nothing repository fails without a message; only an empty one adds "Registro
                ' não encontrado no banco."
                If repositorioConsulta IsNot Nothing AndAlso repositorioConsulta.DefaultView.EOF Then
                    resultado.AddMensagem("Registro não encontrado no banco.")
                End If
                resultado.Sucesso = False
                Return resultado
            End If

            repositorioConsulta.DefaultView.MoveFirst()
            Dim dataVigenciaConsulta As Date = repositorioConsulta.GetInfoData.DataVigencia_unph

            While repositorioConsulta.DefaultView.EOF = False
                If Not (Empresa.Equals(repositorioConsulta.GetInfoData.Empresa_unph) AndAlso Produto.Equals(repositorioConsulta.GetInfoData.Prod_unph) AndAlso Personalizacao.Equals(repositorioConsulta.GetInfoData.NumPer_unph) AndAlso numeroHistorico.Equals(repositorioConsulta.GetInfoData.NumHist_unph)) Then
                    resultado.AddMensagem("A data de vigência atualizada deve ser de um mesmo histórico.")
                    resultado.Sucesso = False
                End If
                ' Stops scanning at the first row that does not match, so at most one mismatch
                ' message is added.
                If Not resultado.Sucesso Then
                    Exit While
                End If
                repositorioConsulta.DefaultView.MoveNext()
            End While
            Return resultado
        Catch ex As Exception
            ' Marks the caller's shared result as failed before rethrowing, so code holding the
            ' same object sees the failure.
            resultado.Sucesso = False
            Throw
        End Try
    End Function
#End Region

#End Region

End Class
