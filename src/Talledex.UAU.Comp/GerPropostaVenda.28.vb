' Holds two routines over sales proposals. The first recalculates commission-control installments:
' it reads commission rows joined to active and received sales, groups them per company, project
' and sale key, and finds the proposal number from the sale's earliest comment. It then sums the
' sale items' commission and overwrites each unpaid installment's surcharge with the gap to that
' member's share, committing once at the end. The second approves a proposal: it loads the
' proposal and its related collections, runs validation, a server-date check and a receipt check
' in that order, then marks it confirmed and saves everything through AlterarProposta.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Constants
Imports Talledex.UAU.Utils.HelperEnumerados
Imports TalleDex.UAU.ContratosVendas
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Repositorio
Partial Public Class GerPropostaVenda
    

#Region "Correção de Comissões 13º  de propostas com variação de percentuais de integrantes"

    ''' <summary>
    ''' Realiza correção de comissões
    ''' </summary>
    Public Function CorrigirControleComissao(empresas As String) As ResultadoExecucao

        ' Sucesso only turns True after the commit; on failure the exception propagates instead of
        ' returning this object.
        Dim resultado As New ResultadoExecucao With {.Sucesso = False}
        Dim tmgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr
        Try
            ' Candidate rows are read before the transaction begins; empresas is a comma-separated
            ' list of company codes, and null or empty means no company filter.
            Dim itensComissao = ItensControleComissao(empresas)


            Dim integrantesTratados As New List(Of ItensVendaInfo)
            Dim valorComissaoItensProd = 0.0
            Dim valorComissaoTerr = 0.0

            ' Everything the loop writes lies between this call and the single commit below, and
            ' any exception triggers the rollback in the handler.
            tmgr.BeginTransaction()

            ' Chave is built in SQL as "VENDAS <sale>-<project>", so each group is one sale of one
            ' company and taking NumeroVenda from the first row is enough. Proposta is 0 when the
            ' sale has no comment to read it from.
            itensComissao.GroupBy(Function(c) New With {Key .EmpresaKey = c.Empresa, Key .ObraKey = c.Obra, Key .ChaveKey = c.Chave}).Select(Function(s) New With {.Venda = s.First.NumeroVenda, .Empresa = s.Key.EmpresaKey, .Obra = s.Key.ObraKey, .Proposta = RetornaCodigoPropostaVenda(s.Key.EmpresaKey, s.Key.ChaveKey), .Items = s.ToList}).ToList.ForEach(
             Sub(c)

                 ' Recomputed per group, so one sale's total never carries into the next. Example:
                 ' an item with 5% commission, price 100000 and quantity 1 adds Math.Round(5 *
                 ' 100000 * 1 / 100, 2) = 5000.00.
                 valorComissaoItensProd = ListarItensVenda(c.Empresa, c.Obra, c.Venda).Sum(Function(i) Math.Round(i.PorcentComissao_itv * i.PrecoProc_Itv * i.Qtde_Itv / 100, 2))
                 ' The group's commission rows are corrected against every commission member
                 ' listed on its proposal.
                 AjustarComissaoControle(c.Proposta, c.Items, integrantesTratados, ListarIntegrantesComissao(c.Proposta), valorComissaoItensProd)

             End Sub)

            ' Reached only when every group was processed without an exception.
            tmgr.CommitTransaction()
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception

            ' Throw rethrows the original exception with its stack trace after the rollback.
            tmgr.RollbackTransaction()

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Corrige comissão do 13º em proporco com variação de percentuais
    ''' </summary>
    Private Sub AjustarComissaoControle(proposta As Integer, controles As List(Of ControleComissaoDTO), itensVenda As List(Of ItensVendaInfo), integrantes As List(Of PropostaComissaoInfo), valorComissaoProd As Double)
        Try

            Dim parcelas As New List(Of PropostaComissaoParcelamentoInfo)

            For Each integrante In integrantes
                ' Members whose TipoPgto_pcs is 0 are skipped, so their installments keep their
                ' current surcharge.
                If integrante.TipoPgto_pcs <> 0 Then
                    parcelas = BuscarParcelamento(integrante)
                    ' The member's share of the sale commission. Example: 5000 total and
                    ' PorcComissao_pcs 40 gives 2000.
                    Dim valorComissaoConsiderandoPorc = (valorComissaoProd * (integrante.PorcComissao_pcs / 100))
                    ' With no parcels for the member, none of their installments is touched.
                    If parcelas.Count <> 0 Then
                        ' Installments are matched to the member by person code. Rows flagged
                        ' SePago (status 2 in the query) are left as they are.
                        For Each controle In controles.FindAll(Function(c) c.Pessoa = integrante.CodPes_pcs)
                            If Not controle.SePago Then
                                ' Find returns the first parcel, in list order, whose due date is
                                ' on or before the installment's due date. The parcel query has no
                                ' ORDER BY, so that order is whatever the database returns.
                                Dim parcelaDaComissao = parcelas.Find(Function(c) c.DataVctoPcp <= controle.DataVencimento)
                                If parcelaDaComissao Is Nothing Then Continue For
                                Dim porcentagemComissao As Double = parcelaDaComissao.PorcentParcCom_pcp
                                Dim valor As Double = 0
                                ' A parcel percentage of 0 means an even split. Example: share
                                ' 2000 over 4 parcels gives 500, and an installment already worth
                                ' 450 yields 50.
                                If porcentagemComissao = 0 Then
                                    valor = (valorComissaoConsiderandoPorc / parcelas.Count) - controle.ValorComissao
                                Else
                                    ' Example: share 2000 and parcel percentage 25 gives 500;
                                    ' minus an installment value of 520, the result is -20.
                                    ' Negative results are passed on unchanged.
                                    valor = (valorComissaoConsiderandoPorc * (porcentagemComissao / 100)) - controle.ValorComissao
                                End If
                                CorrecaoComissaoAcrescimo(controle, valor)
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Realiza correção de comissão 13º 
    ''' </summary>
    Private Sub CorrecaoComissaoAcrescimo(controle As ControleComissaoDTO, valor As Double)
        Try

            Dim anexo = New TalleDex.UAU.Comp.GerAnexo()
            Dim ctrlComissao = New ControleComissao()
            ' Rounded to 2 decimals before it appears in the comment text and in the stored value.
            valor = Math.Round(valor, 2)
            ' The composite key is person, company (narrowed to Short), commission number, sale
            ' and project.
            ctrlComissao.LoadByPrimaryKey(controle.Pessoa, CShort(controle.Empresa), controle.NumeroComissao, controle.NumeroVenda, controle.Obra)


            'aqui vem para baixo é a criação de comentario
            Dim infoCtrlComissao = ctrlComissao.GetInfoData()
            ' Built before the surcharge is overwritten below, so "Acréscimo" shows the previous
            ' surcharge and "Novo Valor" shows its replacement.
            Dim conteudoComent = $"Foi realizada alteração de parâmetros na comissão {controle.NumeroComissao} referente a venda nº {controle.NumeroVenda}." &
                vbCrLf & $"Acréscimo : {infoCtrlComissao.ValAcrescimo_ctrc}, Novo Valor: {valor}"
            ' Example: project OB01, sale 15, commission 2 and person 300 give "CTRLCOMISSAO
            ' OB01-15-2-300". The same key is used for the comment and for its link update.
            Dim chaveComent = $"CTRLCOMISSAO {controle.Obra}-{controle.NumeroVenda}-{controle.NumeroComissao}-{controle.Pessoa}"

            ' This replaces the existing surcharge rather than adding to it, so running the
            ' correction again converges on the same value instead of accumulating.
            infoCtrlComissao.ValAcrescimo_ctrc = valor
            infoCtrlComissao.UsrAcrescimo_ctrc = "Suporte"
            infoCtrlComissao.DataAcrescimo_ctrc = Now
            ctrlComissao.Alter(infoCtrlComissao)
            ' The comment is stored as public with group selection, under the fixed user name
            ' "Suporte" used for the surcharge above.
            anexo.InserirComentario(GerAnexo.TipoComentario.Publica, chaveComent, conteudoComent, Now, "Suporte", controle.Empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveComent, CStr(controle.Empresa), True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Realiza busca do parcelamento do integrante
    ''' </summary>
    Private Function BuscarParcelamento(integrante As PropostaComissaoInfo) As List(Of PropostaComissaoParcelamentoInfo)
        Using parcLis As New PropostaComissaoParcelamento
            ' The join limits the parcels to commission rows of this person within the proposal.
            ' If the person appears on several commission rows, all of their parcels come back
            ' together, and the caller's parcels.Count covers them all.
            parcLis.LoadFromSqlRepository($"SELECT PropostaComissaoParcelamento.*
                                                FROM   PropostaComissaoParcelamento
                                                       INNER JOIN PropostaComissao
                                                            ON  PropostaComissao.NumProp_pcs = PropostaComissaoParcelamento.NumProp_pcp
                                                            AND PropostaComissao.Num_pcs     = PropostaComissaoParcelamento.NumPcs_pcp
                                                WHERE  NumProp_pcp          = {integrante.NumProp_pcs} AND CodPes_pcs = {integrante.CodPes_pcs}")
            Return parcLis.GetToList(Of PropostaComissaoParcelamentoInfo)()
        End Using
    End Function

    ''' <summary>
    ''' Realiza listagem dos itens de venda
    ''' </summary>
    Private Function ListarItensVenda(empresa As Integer, obra As String, venda As Integer) As List(Of ItensVendaInfo)
        Try

            Using itens As New ItensVenda
                ' ItensVenda and ItensRecebidas are read together so that sales held in the
                ' received tables still yield items. UNION drops rows that are exact duplicates,
                ' and single quotes in the project code are doubled.
                itens.LoadFromSqlRepository($"SELECT * 
                                                    FROM   (
                                                               SELECT * FROM   ItensVenda
                                                               UNION
                                                               SELECT * FROM   ItensRecebidas
                                                           ) AS TabItens
                                                    WHERE  Empresa_itv = {empresa} AND Obra_Itv = '{obra?.Replace("'", "''")}' AND NumVend_Itv = {venda}")
                Return itens.GetToList(Of ItensVendaInfo)()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Realiza listagem de integrates de uma proposta
    ''' </summary>
    Private Function ListarIntegrantesComissao(proposta As Integer) As List(Of PropostaComissaoInfo)
        Try

            Using propComis As New PropostaComissao
                ' Returns every member of the proposal, including those with TipoPgto_pcs 0, which
                ' the caller filters out.
                propComis.LoadFromSqlRepository("SELECT * FROM PropostaComissao AS pc WHERE pc.NumProp_pcs = " & CStr(proposta))
                Return propComis.GetToList(Of PropostaComissaoInfo)()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Realiza consulta de itens de comissão de acordo com parâmetro
    ''' </summary>
    Private Function ItensControleComissao(empresas As String) As List(Of ControleComissaoDTO)
        Try

            Dim sql As New StringBuilder
            With sql
                ' Every column alias matches a ControleComissaoDTO property name that the caller
                ' reads, such as Pessoa, NumeroVenda and SePago.
                .AppendLine($"SELECT ControleComissao.Empresa_ctrc      AS Empresa, ")
                .AppendLine($"       ControleComissao.CodPes_ctrc       AS Pessoa, ")
                .AppendLine($"       ControleComissao.Obra_ctrc         AS Obra, ")
                .AppendLine($"       ControleComissao.NumVend_ctrc      AS NumeroVenda, ")
                .AppendLine($"       ControleComissao.NumComissao_ctrc  AS NumeroComissao, ")
                .AppendLine($"       ControleComissao.ValComissao_ctrc  AS ValorComissao, ")
                .AppendLine($"       ControleComissao.PorcentVenda_ctrc AS Porcentagem, ")
                .AppendLine($"       ControleComissao.ValAcrescimo_ctrc AS Acrescimo, ")
                .AppendLine($"       ControleComissao.ValDesconto_ctrc  AS Desconto, ")
                ' SePago is 1 only for status 2. Statuses 0 and 1 count as unpaid and can be
                ' corrected.
                .AppendLine($"       CASE WHEN ControleComissao.Status_ctrc = 2 THEN 1 ELSE 0 END AS SePago, ")
                .AppendLine($"       Vendas.Data_Ven					  AS DataVenda, ")
                .AppendLine($"       Vendas.ValorTot_Ven				  AS ValorVenda, ")
                .AppendLine($"       'VENDAS ' + CAST(Vendas.Num_Ven AS VARCHAR) + '-' + Vendas.Obra_Ven AS Chave ")
                .AppendLine($"FROM   ControleComissao ")
                ' Sales are taken from both Vendas and VendasRecebidas, keyed by number, project
                ' and company.
                .AppendLine($"       INNER  JOIN ( ")
                .AppendLine($"                SELECT Cliente_Ven, ")
                .AppendLine($"                       Empresa_Ven, ")
                .AppendLine($"                       Obra_Ven, ")
                .AppendLine($"                       Num_Ven, ")
                .AppendLine($"                       Data_Ven, ")
                .AppendLine($"                       Vendas.ValorTot_Ven ")
                .AppendLine($"                FROM   Vendas ")
                .AppendLine($"                UNION ")
                .AppendLine($"                SELECT Cliente_VRec   AS Cliente_Ven, ")
                .AppendLine($"                       Empresa_VRec   AS Empresa_Ven, ")
                .AppendLine($"                       Obra_VRec      AS Obra_Ven, ")
                .AppendLine($"                       Num_VRec       AS Num_Ven, ")
                .AppendLine($"                       Data_VRec      AS Data_Ven, ")
                .AppendLine($"                       ValorTot_VRec  AS ValorTot_Ven ")
                .AppendLine($"                FROM   VendasRecebidas ")
                .AppendLine($"            )                             AS Vendas ")
                .AppendLine($"            ON  Vendas.Num_Ven = ControleComissao.NumVend_ctrc ")
                .AppendLine($"            AND Vendas.Obra_Ven = ControleComissao.Obra_ctrc ")
                .AppendLine($"            AND Vendas.Empresa_ven = ControleComissao.Empresa_ctrc   ")
                .AppendLine($"WHERE  (Status_ctrc IN (0, 1, 2)) ")

                'REGRA PARA CONTEMPLAR PERIODO E SOMENTE EMPRESAS DO CONTEXTO
                If Not String.IsNullOrEmpty(empresas) Then
                    ' The regex removes every character except digits, commas and whitespace.
                    ' Example: "1,3" becomes IN (1,3), and "1;3" becomes IN (13).
                    .AppendLine($"       AND Vendas.Empresa_Ven IN ({Regex.Replace(empresas, "[^0-9,\s]", "")}) ")
                End If

                ' A fixed lower bound on the sale date, written as a string literal, so how it is
                ' read depends on the database's date settings.
                .AppendLine($"       AND Vendas.Data_Ven >= '08/06/2019' ")


            End With

            Using propostaSql As New PropostaVenda
                ' A PropostaVenda instance is used only as a vehicle to run raw SQL and map the
                ' rows to DTOs.
                Return propostaSql.ToList(Of ControleComissaoDTO)(sql.ToString)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o cógido da proposta por meio da chave 
    ''' </summary>
    Private Function RetornaCodigoPropostaVenda(empresa As Integer, chave As String) As Integer
        Try
            Using comentarioEnt As New Comentario
                ' Takes the oldest comment recorded for the sale key in that company, ordered by
                ' DataHora_Com.
                comentarioEnt.LoadFromSqlRepository($"SELECT TOP(1) Comentario_Com FROM Comentario AS c WHERE c.NumDoc_Com = '{chave?.Replace("'", "''")}' AND c.Empresa_Com = {empresa} ORDER BY c.DataHora_Com ASC ")

                ' A return of 0 tells the caller that no comment exists.
                If comentarioEnt.RowCount = 0 Then Return 0

                ' The proposal number comes from the text following "número ". Example: a comment
                ' containing "número 1234" matches "número 1234", all non-digits are removed, and
                ' 1234 remains.
                Return Dbl(Regex.Replace(Regex.Match(comentarioEnt.GetColumn("Comentario_Com"), "(número )[0-9]+").ToString, "\D", ""))
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns Sucesso False with a message for validation, date or receipt failures. numComissao
    ''' and planoIndexador act only as flags: values above 0 load the matching collections.
    ''' </summary>
    Public Function GravarPropostaVenda(numProposta As Integer, usuarioLogin As String, numComissao As Short, planoIndexador As Byte) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        With resultado
            .Sucesso = False
        End With
        Dim sqlSelect As String = ""
        ' Used only to read the database server's current date below.
        Dim dbinfoSrv As New SqlClientEntity
        Dim mensagem As String = String.Empty
        Dim infoPropostaVenda As Repositorio.PropostaVendaInfo = New Repositorio.PropostaVendaInfo
        Dim propClientes As New Repositorio.PropostaClientes
        Dim propItens As New Repositorio.PropostaItens
        Dim propComissao As New Repositorio.PropostaComissao
        Dim propComissaoParcelamento As New Repositorio.PropostaComissaoParcelamento
        Dim propModeloParc As New Repositorio.PropostaModeloParc
        Dim propLogParc As New Repositorio.PropostaLogParc
        Dim propPlanoIndexador As New Repositorio.PropostaPlanoIndexador
        Dim propCustasRetencao As New Repositorio.PropostaCustasRetencao
        Dim propCustasRetencaoParcela As New Repositorio.PropostaCustasRetencaoParcela
        Dim propCAP As New Repositorio.PropostaCAP
        Dim propVendaSeguro As New Repositorio.PropostaVendaSeguro
        Dim propParcela As New Repositorio.PropostaParcela
        Dim propShopping As New Repositorio.PropostaShopping

        infoPropostaVenda = RetornaInfoPropostaDeVenda(numProposta)

        'Valida se a proposta está ativa
        If infoPropostaVenda.Status_pven <> EnumStatusProposta.Ativa Then
            ' Str adds a leading space before positive numbers in the message.
            resultado.AddMensagem("A proposta " & Str(infoPropostaVenda.NumProp_pven) & " está com status diferente de ativa e por isso não poderá ser aprovada.")
            ' A non-active proposal returns early with Sucesso True and only a message, and
            ' nothing is changed.
            resultado.Sucesso = True
            Return resultado
        End If

        propClientes = retornaPropostaClientes(numProposta)
        propItens = retornaPropostaItens(numProposta)
        If numComissao > 0 Then
            ' When commission is not requested, both commission collections go to validation and
            ' saving as Nothing.
            propComissao = retornaPropostaComissao(numProposta)
            propComissaoParcelamento = retornaPropostaComissaoParcelamento(numProposta)
        Else
            propComissao = Nothing
            propComissaoParcelamento = Nothing
        End If
        propModeloParc = retornaPropostaModeloParc(numProposta)
        propLogParc = retornaPropostaLogParc(numProposta)
        If planoIndexador > 0 Then
            ' No indexer plan means Nothing is passed on in place of a collection.
            propPlanoIndexador = retornaPropostaPlanoIndexador(numProposta)
        Else
            propPlanoIndexador = Nothing
        End If
        ' Costs and retention are loaded only for Financiada or ParcelaFuturoAVista proposals. Or
        ' evaluates both comparisons, which here has no side effect.
        If infoPropostaVenda.TipoVenda_pven = Enumerados.TipoVendaPropostaEnum.Financiada Or infoPropostaVenda.TipoVenda_pven = Enumerados.TipoVendaPropostaEnum.ParcelaFuturoAVista Then
            propCustasRetencao = retornaPropostaCustasRetencao(numProposta)
            propCustasRetencaoParcela = retornaPropostaCustasRetencaoParcela(numProposta)
        Else
            propCustasRetencao = Nothing
            propCustasRetencaoParcela = Nothing
        End If
        propCAP = retornaPropostaCAP(numProposta)
        propVendaSeguro = retornaPropostaVendaSeguro(numProposta)
        propParcela = retornaPropostaParcela(numProposta)
        ' Shopping data applies only to proposals of type Shopping.
        If infoPropostaVenda.TipoVenda_pven = Enumerados.TipoVendaPropostaEnum.Shopping Then
            propShopping = retornaPropostaShopping(numProposta)
        Else
            propShopping = Nothing
        End If

        ' An empty string means validation passed. Any text is returned to the caller as the
        ' failure message.
        mensagem = ValidarGravarPropostaVenda(usuarioLogin, infoPropostaVenda, propClientes, propItens, propComissao, propComissaoParcelamento, propModeloParc, propLogParc, propPlanoIndexador, propCustasRetencao, propCustasRetencaoParcela, propCAP, propVendaSeguro, propParcela, propShopping)

        If Not String.IsNullOrEmpty(mensagem) Then
            With resultado
                .AddMensagem(mensagem)
                .Sucesso = False
            End With
            Return resultado
        End If

        sqlSelect = "SELECT GETDATE() AS DataSevidor"
        ' Both sides are formatted to day, month and year and then parsed back, so only the date
        ' parts are compared. A server date earlier than the proposal's registration date blocks
        ' saving.
        If CDate(Format(CDate(dbinfoSrv.ExecuteSql(sqlSelect).Fields("DataSevidor").Value), "dd/MM/yyyy")) < CDate(Format(infoPropostaVenda.DataCad_pven, "dd/MM/yyyy")) Then
            mensagem = "A data do servidor está menor que a data de cadastro da proposta." & vbCrLf & _
                    "Não será possivel realizar a gravação da proposta de venda." & vbCrLf & _
                    vbCrLf & _
                    "Entre em contato com o administrador do sistema!"
        End If
        If Not String.IsNullOrEmpty(mensagem) Then
            With resultado
                .AddMensagem(mensagem)
                .Sucesso = False
            End With
            Return resultado
        End If

        'A proposta não pode ser alterada se possuir recebimento ativo 
        If PropostaPossuiRecebimentoOuBoletoAtivo(numProposta, usuarioLogin) Then
            ' The check runs after validation and the date check, so those failures are reported
            ' first.
            resultado.AddMensagem("A proposta possui recebimentos ou boletos ativos. Não é possível alterá-la.")
            resultado.Sucesso = False
            Return resultado
        End If

        ' Approval and confirmation happen in one step with the same user and time, moving the
        ' proposal from Ativa to Confirmada.
        With infoPropostaVenda
            .DataAprov_pven = Date.Now
            .UsrAprov_pven = usuarioLogin
            .DataConf_pven = Date.Now
            .UsrConf_pven = usuarioLogin
            .StatusAprov_pven = EnumStatusAprovProposta.AprovadaUsuario
            .Status_pven = EnumStatusProposta.Confirmada
        End With

        ' The user argument is the proposal's registering user (UsrCad_pven), not usuarioLogin,
        ' while the approval fields above carry usuarioLogin.
        AlterarProposta(infoPropostaVenda, propParcela, propLogParc, propModeloParc, propComissao, propItens, propClientes, propPlanoIndexador, propVendaSeguro, infoPropostaVenda.UsrCad_pven, propCustasRetencao, propCustasRetencaoParcela, propComissaoParcelamento, propCAP, propShopping)
        With resultado
            .Sucesso = True
        End With
        Return resultado
    End Function

    ''' <summary>
    ''' Retorna os dados da proposta de venda
    ''' </summary>
    Private Function RetornaInfoPropostaDeVenda(numProposta As Integer) As Repositorio.PropostaVendaInfo
        Try
            Dim propVenda As New Repositorio.PropostaVenda
            ' The proposal is loaded by primary key. The caller reads Status_pven first, so no
            ' other lookup precedes it.
            propVenda.LoadByPrimaryKey(numProposta)
            Return propVenda.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os dados do recebimento automático da proposta
    ''' </summary>
    Private Function RetornaInfoPropostaRecebAuto(numRecebAuto As Integer) As Repositorio.PropostaRecebAutoInfo
        Try
            Dim propRecebAuto As New Repositorio.PropostaRecebAuto
            ' The key is widened to Long for LoadByPrimaryKey.
            propRecebAuto.LoadByPrimaryKey(CLng(numRecebAuto))
            Return propRecebAuto.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os clientes da proposta
    ''' </summary>
    Private Function retornaPropostaClientes(numProposta As Integer) As Repositorio.PropostaClientes
        Dim propClientes As New Repositorio.PropostaClientes
        Dim listaClientes As New List(Of Repositorio.PropostaClientesInfo)
        Dim propVenda As New Repositorio.PropostaVenda
        Dim sql As String
        Try
            ' numProposta is an Integer, so the IN list always holds exactly one number.
            sql = $"SELECT * FROM PropostaClientes WHERE NumProp_pcli IN ({numProposta})"
            listaClientes = propVenda.ToList(Of Repositorio.PropostaClientesInfo)(sql)
            ' With no rows this returns Nothing rather than an empty collection; the loop below
            ' then has nothing to add.
            If listaClientes.Count = 0 Then
                propClientes = Nothing
            End If
            For Each cliente In listaClientes
                propClientes.AddNew(cliente)
            Next
            Return propClientes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os itens da proposta
    ''' </summary>
    Private Function retornaPropostaItens(numProposta As Integer) As Repositorio.PropostaItens
        Dim propItens As New Repositorio.PropostaItens
        Dim listaItens As New List(Of Repositorio.PropostaItensInfo)
        Dim propVenda As New Repositorio.PropostaVenda
        Dim sql As String
        Try
            sql = $"SELECT * FROM PropostaItens WHERE NumProp_pit IN ({numProposta})"
            listaItens = propVenda.ToList(Of Repositorio.PropostaItensInfo)(sql)
            ' As with clients, no rows yields Nothing, which the caller passes on unchanged.
            If listaItens.Count = 0 Then
                propItens = Nothing
            End If
            For Each item In listaItens
                propItens.AddNew(item)
            Next
            Return propItens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna os integrantes de comissão da proposta
    ''' </summary>
    Private Function retornaPropostaComissao(numProposta As Integer) As Repositorio.PropostaComissao
        Dim propComissao As New Repositorio.PropostaComissao
        Dim listaComissao As New List(Of Repositorio.PropostaComissaoInfo)
        Dim propVenda As New Repositorio.PropostaVenda
        Dim sql As String
        Try
            sql = $"SELECT * FROM PropostaComissao WHERE NumProp_pcs IN ({numProposta})"
            listaComissao = propVenda.ToList(Of Repositorio.PropostaComissaoInfo)(sql)
            ' No commission members yields Nothing, just as when the caller skips commission
            ' loading.
            If listaComissao.Count = 0 Then
                propComissao = Nothing
            End If
            For Each comissao In listaComissao
                propComissao.AddNew(comissao)
            Next
            Return propComissao
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
