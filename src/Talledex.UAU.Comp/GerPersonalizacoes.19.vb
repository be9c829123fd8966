' Looks up one unit by company, product and personalization key and pushes its status to a
' registered webhook. It also holds two helpers: one builds SQL text for a company's project map
' configurations, and one checks whether a unit's latest receivables-registration batch is still
' pending. DispararWebhookStatusUnidade is the entry point for the webhook path. It first checks
' that a "status_unidade" webhook exists, then tries the sale-linked query, and falls back to the
' plain unit query only when the first returns no rows. Both queries share every column alias
' except NumVenda, so either result goes through the same conversion and post.
Imports Talledex.UAU.Interfaces.Infra.Webhook
Imports DEInjector = Talledex.UAU.Injector.Clientes.FabricaServicos

Partial Public Class GerPersonalizacoes

#Region "Status das unidades"

    ''' <summary>
    ''' Finds the unit through the sales that contain it. Sale items from the current, received and
    ''' history item tables are merged with UNION, so a row found in several sources appears once.
    ''' Each item must match a sale header from the same kind of union, on company, project and sale
    ''' number, and then a UnidadePer row on company, product and personalization. A unit never sold
    ''' yields no rows, which is what lets the caller fall back to ConsultarUnidadePorChaveWebhook.
    ''' </summary>
    Private Function ConsultarUnidadeVendaPorChaveWebhook(Empresa As Int16, Produto As Integer, NumPer As Integer) As Repositorio.UnidadePer

        Try

            ' The CASE turns the numeric Vendido_unid into a labelled text, for example 3 becomes
            ' '3-Proposta'; a value outside 0 to 10 matches no WHEN and gives a NULL Status. Rows
            ' are ordered by sale number descending, so the most recent sale comes first.
            Dim sqlComando As String =
                String.Format(
                    "SELECT
	                        ItensDasVendas.NumVend_Itv AS NumVenda,
	                        ItensDasVendas.Empresa_itv AS Empresa,
	                        ItensDasVendas.Obra_Itv AS Obra,
	                        ItensDasVendas.Produto_Itv AS CodProduto,
	                        ItensDasVendas.CodPerson_Itv AS CodPersonalizacao,
	                        unidadeper.Codigo_Unid AS CodUnidade,
	                        Unidadeper.Qtde_unid AS Quantidade,
	                        CASE
		                        WHEN UnidadePer.Vendido_unid = 0 THEN '0-Disponível'
		                        WHEN UnidadePer.Vendido_unid = 1 THEN '1-Vendido'
		                        WHEN UnidadePer.Vendido_unid = 2 THEN '2-Reservado'
		                        WHEN UnidadePer.Vendido_unid = 3 THEN '3-Proposta'
		                        WHEN UnidadePer.Vendido_unid = 4 THEN '4-Quitado'
		                        WHEN UnidadePer.Vendido_unid = 5 THEN '5-Escriturado'
		                        WHEN UnidadePer.Vendido_unid = 6 THEN '6-Em venda'
		                        WHEN UnidadePer.Vendido_unid = 7 THEN '7-Suspenso'
		                        WHEN UnidadePer.Vendido_unid = 8 THEN '8-Fora de venda'
		                        WHEN UnidadePer.Vendido_unid = 9 THEN '9-Em acerto'
		                        WHEN UnidadePer.Vendido_unid = 10 THEN '10-Dacao'
		                        END AS Status,
		                        UnidadePer.Identificador_unid AS Identificador,
		                        UnidadePer.DataEntregaChaves_unid AS DataEntregaChaves,
		                        UnidadePer.DataCad_unid AS DataCadastro
	                        FROM (
	                        SELECT ItensVenda.Empresa_itv
		                         , ItensVenda.Obra_Itv
		                         , ItensVenda.NumVend_Itv
		                         , ItensVenda.Produto_Itv
		                         , ItensVenda.CodPerson_Itv
                        FROM   dbo.ItensVenda
                        UNION
                        SELECT ItensRecebidas.Empresa_itr
                             , ItensRecebidas.Obra_Itr
                             , ItensRecebidas.NumVend_Itr
                             , ItensRecebidas.Produto_Itr
                             , ItensRecebidas.CodPerson_Itr
                        FROM   dbo.ItensRecebidas
                        UNION
                        SELECT DISTINCT ItensVendaHist.Empresa_Itvh
                             , ItensVendaHist.Obra_Itvh
                             , ItensVendaHist.NumVend_Itvh
                             , ItensVendaHist.NumProdPsc_itvh
                             , ItensVendaHist.CodPerson_Itvh
                        FROM   dbo.ItensVendaHist
                             ) AS ItensDasVendas
                        INNER JOIN ( 
	                                SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven,Vendas.Status_Ven
	                                FROM Vendas 
	                                UNION 
	                                SELECT Empresa_vrec, Obra_VRec, Num_VRec,Status_VRec
	                                FROM VendasRecebidas
	                                UNION 
	                                SELECT DISTINCT  Empresa_vhist, Obra_vhist, NumVend_vhist, StatusVen_vhist
	                                FROM VendaHist
	                        ) AS Vendas
                           ON  Vendas.Empresa_ven = ItensDasVendas.Empresa_itv
                           AND Vendas.Obra_Ven    = ItensDasVendas.Obra_Itv
                           AND Vendas.Num_Ven     = ItensDasVendas.NumVend_Itv
                        inner join UnidadePer
	                        on unidadeper.Empresa_unid = ItensDasVendas.Empresa_itv
	                        and unidadeper.Prod_unid = ItensDasVendas.Produto_Itv
	                        and unidadeper.NumPer_unid = ItensDasVendas.CodPerson_Itv
                        WHERE  ItensDasVendas.Empresa_itv   = {0}
                           AND ItensDasVendas.Produto_Itv   = {1}
                           AND ItensDasVendas.CodPerson_Itv = {2}
                        ORDER BY vendas.Num_Ven DESC", Empresa, Produto, NumPer)

            ' LoadFromSqlRepository runs the text and fills this repository object, which is
            ' handed back as the result; the caller reads it through its DefaultView.
            Using UnidadePer As New Repositorio.UnidadePer
                UnidadePer.LoadFromSqlRepository(sqlComando)

                Return UnidadePer

            End Using

        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace; the catch adds no handling
            ' of its own.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Reads the unit straight from UnidadePer by its key, with no link to any sale, so it also
    ''' answers for units that never appear in a sale. It returns the same Status labels as the
    ''' sale-linked query but has no NumVenda column and no ordering.
    ''' </summary>
    Private Function ConsultarUnidadePorChaveWebhook(Empresa As Int16, Produto As Integer, NumPer As Integer) As Repositorio.UnidadePer

        Try

            Dim sqlComando As String =
                String.Format(
                    "SELECT 
                             UnidadePer.Empresa_unid AS Empresa,
                             UnidadePer.Obra_unid AS Obra,
                             UnidadePer.Prod_unid AS CodProduto,
                             UnidadePer.NumPer_unid AS CodPersonalizacao,
                             UnidadePer.Codigo_Unid AS CodUnidade,
                             UnidadePer.Qtde_unid AS Quantidade,
                             CASE
	                            WHEN UnidadePer.Vendido_unid = 0 THEN '0-Disponível'
	                            WHEN UnidadePer.Vendido_unid = 1 THEN '1-Vendido'
	                            WHEN UnidadePer.Vendido_unid = 2 THEN '2-Reservado'
	                            WHEN UnidadePer.Vendido_unid = 3 THEN '3-Proposta'
	                            WHEN UnidadePer.Vendido_unid = 4 THEN '4-Quitado'
	                            WHEN UnidadePer.Vendido_unid = 5 THEN '5-Escriturado'
	                            WHEN UnidadePer.Vendido_unid = 6 THEN '6-Em venda'
	                            WHEN UnidadePer.Vendido_unid = 7 THEN '7-Suspenso'
	                            WHEN UnidadePer.Vendido_unid = 8 THEN '8-Fora de venda'
	                            WHEN UnidadePer.Vendido_unid = 9 THEN '9-Em acerto'
	                            WHEN UnidadePer.Vendido_unid = 10 THEN '10-Dacao'
	                         END AS Status,
                             UnidadePer.Identificador_unid AS Identificador,
                             UnidadePer.DataEntregaChaves_unid AS DataEntregaChaves,
                             UnidadePer.DataCad_unid AS DataCadastro
                        FROM UnidadePer
                        WHERE Empresa_unid = {0} and Prod_unid = {1} and NumPer_unid = {2}", Empresa, Produto, NumPer)

            Using UnidadePer As New Repositorio.UnidadePer
                UnidadePer.LoadFromSqlRepository(sqlComando)

                Return UnidadePer

            End Using

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Sends the current status of one unit to the webhook registered for the "status_unidade"
    ''' event. A sold unit is reported through the sale-linked query, with its sale number. Only an
    ''' empty result from that query leads to the plain unit query, and when both are empty nothing
    ''' is sent. Any exception raised here is caught and dropped, so the caller never sees a
    ''' failure.
    ''' </summary>
    Public Sub DispararWebhookStatusUnidade(empresa As Integer, codProduto As Integer, codPersonalizacao As Integer)

        Try
            Dim webhookServiceClient As IWebhookServicesClientCore
            Dim dadosUnidade As DataTable
            ' A separate instance is used to reach the two private query functions; because they
            ' belong to this same class, the calls are allowed.
            Dim DEclaraGERPERSON As New Talledex.UAU.Comp.GerPersonalizacoes

            Dim webhookService = DEInjector.CriarInstanciaObjeto(Of Interfaces.Infra.Webhook.IWebhookUAU)()

            Dim webhookBancoDados = webhookService.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("status_unidade")

            ' With no webhook registered for this event there is nobody to notify, so no query is
            ' run at all.
            If webhookBancoDados Is Nothing Then Exit Sub

            ' RecordCount on the default view decides which branch runs; a positive count means
            ' the unit was found through at least one sale.
            Dim recordUnidadesVenda = DEclaraGERPERSON.ConsultarUnidadeVendaPorChaveWebhook(empresa, codProduto, codPersonalizacao).defaultView

            If recordUnidadesVenda.RecordCount > 0 Then
                ' The HTTP client is resolved only once there is data to send.
                webhookServiceClient = DEInjector.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()
                ' The view and the table name "produto" are handed to RetornaDataTable, whose
                ' result is the payload posted to the webhook.
                dadosUnidade = RetornaDataTable(recordUnidadesVenda, "produto")
                ' Posting runs on a task that is not awaited, so this method returns before the
                ' post finishes, and errors thrown inside Post do not reach the surrounding Catch.
                Task.Factory.StartNew(Sub() webhookServiceClient.Post(dadosUnidade))
            Else
                ' Fallback for units that have no sale link, queried directly by their key.
                Dim recordUnidades = DEclaraGERPERSON.ConsultarUnidadePorChaveWebhook(empresa, codProduto, codPersonalizacao).defaultView
                If recordUnidades.RecordCount > 0 Then
                    webhookServiceClient = DEInjector.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()
                    dadosUnidade = RetornaDataTable(recordUnidades, "produto")
                    Task.Factory.StartNew(Sub() webhookServiceClient.Post(dadosUnidade))
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Builds, but does not run, a query that lists every MapaConfigEmpreendimentoQuadraTorre row
    ''' belonging to project maps owned by the company. It joins through MapaConfigEmpreendimento so
    ''' the company filter on MapaProjeto can apply. For empresa 5 the WHERE reads Empresa_mpprj =
    ''' 5. The caller executes the returned text, and any exception yields an empty string.
    ''' </summary>
    Public Function ConsultarEmpreendimentoQTdaEmpresaSQL(empresa As Int16) As String

        Try
            Dim sql As String = String.Format(" SELECT MapaProjeto.Empresa_mpprj, MapaConfigEmpreendimentoQuadraTorre.* 
                      FROM MapaConfigEmpreendimentoQuadraTorre 
                      INNER JOIN MapaConfigEmpreendimento
                         ON MapaConfigEmpreendimento.Num_mce = MapaConfigEmpreendimentoQuadraTorre.NumConfigEmpreendimento_mceqt
                      INNER JOIN MapaProjeto
                         ON MapaProjeto.Num_mpprj = MapaConfigEmpreendimento.NumMapa_mce
                      WHERE MapaProjeto.Empresa_mpprj = {0};", empresa)
            Return sql
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Tells whether the unit's most recent receivables-registration batch is still pending. Unit
    ''' rows are joined to their batch by the external reference, and TOP 1 with Num_rre descending
    ''' keeps only the highest batch number. No match returns False. Otherwise the result is True
    ''' only when that batch is Aguardando_disponibilidade or Aguardando_formalizarcao, so an
    ''' earlier pending batch does not count when a later one has another status.
    ''' </summary>
    Public Function UnidadeJaFoiTransmitidaParaRegistroRecebiveis(empresa As Short, produto As Integer, personalizacao As Integer) As Boolean

        Try
            Dim sql As String = String.Format("SELECT TOP 1 RegistroRecebiveisUnidade.Num_rru, RegistroRecebiveisEmpreendimento.Num_rre, RegistroRecebiveisEmpreendimento.Status_rre FROM RegistroRecebiveisUnidade
                    INNER JOIN RegistroRecebiveisEmpreendimento
                        ON RegistroRecebiveisEmpreendimento.RefExtEmpreendimento_rre = RegistroRecebiveisUnidade.RefExtEmpreendimento_rru
                    WHERE RegistroRecebiveisUnidade.EmpresaUnid_rru = {0}
                        AND RegistroRecebiveisUnidade.NumProdUnid_rru = {1}
                        AND RegistroRecebiveisUnidade.NumPerUnid_rru = {2}
						ORDER BY RegistroRecebiveisEmpreendimento.Num_rre DESC", empresa, produto, personalizacao)

            Using car As New Repositorio.RegistroRecebiveisEmpreendimento
                car.LoadFromSqlRepository(sql)

                ' EOF on the default view right after loading means the query found no row for
                ' this unit.
                If car.DefaultView.EOF Then Return False

                ' Status_rre is read from the single loaded row, the batch with the highest
                ' Num_rre.
                If car.Status_rre = Repositorio.RegistroRecebiveisEmpreendimentoTable.RegistroRecebiveisEmpreendimentoStatus.Aguardando_disponibilidade Or car.Status_rre = Repositorio.RegistroRecebiveisEmpreendimentoTable.RegistroRecebiveisEmpreendimentoStatus.Aguardando_formalizarcao Then
                    Return True
                End If

                Return False

            End Using

        Catch ex As Exception
            ' Errors reach the caller unchanged rather than being reported as False.
            Throw
        End Try

    End Function

End Class
