' Builds the SQL that lists the simulated items of a quotation, and adds a new supplier to an
' existing quotation or to every quotation of a general group. QueryConsultaItensEmpresaMob only
' returns SQL text, and it picks the material or service tables by quotation type.
' AdicionarFornecedorCotacao drives the rest: it checks permission, resolves the supplier, runs
' both ValidarVinculoFornecedorACotacao overloads, then writes item rows inside one transaction
' through GravarItensFornecedor and its material or service variant. The list-based validation
' overload sets the class member primeiroFornecedor, which the writers read, so it must run before
' any writing. The first real supplier has existing item rows altered, while later suppliers get
' inserted copies of the items.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Seguranca
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Dal.Contracts

Partial Public Class GerCotacao

    ''' <summary>
    ''' Returns a SELECT over the items of simulation NumSimulacao without running it. When
    ''' seCotacaoGeral is true it selects by the general quotation number (NumCotG_sml); otherwise
    ''' it selects by the single quotation codCotacao within codEmpresa. Both type branches return
    ''' columns with the same names, so a caller reading by name can handle either result. The
    ''' integer arguments are concatenated straight into the text.
    ''' </summary>
    Public Function QueryConsultaItensEmpresaMob(ByVal NumSimulacao As Integer, ByVal tipoCotacao As Integer, ByVal codCotacao As Integer, ByVal seCotacaoGeral As Boolean, ByVal codEmpresa As Integer) As String
        Dim sSql As StringBuilder = New StringBuilder()

        With sSql
            ' A new GerCotacao is created only to ask whether tipoCotacao is a service type. True
            ' leads to ItensSimuladosServ and Composicoes, false to ItensSimulados and the
            ' material tables.
            If (Not New GerCotacao().CotacaoServico(tipoCotacao)) Then
                .AppendLine("SELECT InsumosGeral.Descr_ins AS Descricao, ")
                .AppendLine("       ic.Unid_item AS Unidade, ")
                .AppendLine("       is1.CodIns_Sim AS Insumo, ")
                .AppendLine("       is1.CodForn_Sim AS Fornecedor, ")
                .AppendLine("       c.Num_cot AS Cotacao, ")
                .AppendLine("       c.Empresa_cot As CodEmpresa, ")
                .AppendLine("       c.CasaDecPreco_Cot AS CasaDecPreco, ")
                .AppendLine("       c.CasaDecQtde_Cot AS CasaDecQuantidade, ")
                ' Price and quantity are rounded to the decimal places stored on the quotation,
                ' and null becomes 0.
                .AppendLine("       COALESCE(ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot), 0) AS Preco, ")
                .AppendLine("       COALESCE(ROUND(is1.QtdeSimu_Sim, c.CasaDecQtde_Cot), 0) AS Quantidade, ")
                ' Total multiplies the already rounded price and quantity and rounds the product
                ' to 2 places. For example, price 10.456 with CasaDecPreco_Cot 2 gives 10.46, and
                ' quantity 3.3333 with CasaDecQtde_Cot 3 gives 3.333. Then 10.46 * 3.333 =
                ' 34.86318, which is returned as 34.86.
                .AppendLine("       COALESCE(ROUND(ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot) * ROUND(is1.QtdeSimu_Sim, c.CasaDecQtde_Cot), 2), 0) AS Total, ")
                ' The target price is used only when it is positive; otherwise the rounded
                ' simulated price (or 0) is used, so PrecoMeta is never null.
                .AppendLine("       CASE ")
                .AppendLine("           WHEN pm.PrecoMeta_PrecoMeta > 0 THEN pm.PrecoMeta_PrecoMeta ")
                .AppendLine("           ELSE COALESCE(ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot), 0) ")
                .AppendLine("       END AS PrecoMeta, ")
                ' TotalMeta repeats the same CASE and multiplies it by the rounded quantity with
                ' no final ROUND and no COALESCE, so it is null when QtdeSimu_Sim is null.
                .AppendLine("       ( ")
                .AppendLine("           ( ")
                .AppendLine("               CASE ")
                .AppendLine("                   WHEN pm.PrecoMeta_PrecoMeta > 0 THEN pm.PrecoMeta_PrecoMeta ")
                .AppendLine("                   ELSE COALESCE(ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot), 0) ")
                .AppendLine("               END ")
                .AppendLine("           ) * ROUND(is1.QtdeSimu_Sim, c.CasaDecQtde_Cot) ")
                .AppendLine("       ) AS TotalMeta, ")
                ' Obra is taken from the first matching ItensCot_temp row for the same quotation,
                ' company and input, and is null when none exists.
                .AppendLine("       ( ")
                .AppendLine("           SELECT TOP 1 Obra_temp ")
                .AppendLine("           FROM   ItensCot_temp ict ")
                .AppendLine("           WHERE  c.Num_cot = ict.Cotacao_temp ")
                .AppendLine("               AND c.Empresa_cot = ict.Empresa_temp ")
                .AppendLine("               AND is1.CodIns_Sim = ict.Insumo_temp ")
                .AppendLine("       ) AS Obra ")
                .AppendLine("FROM   ItensSimulados is1 ")
                .AppendLine("       INNER JOIN Simulacoes s ")
                .AppendLine("            ON  s.NumCot_sml = is1.cotacao_sim ")
                .AppendLine("            AND s.Numero_Sml = is1.NumSimu_sim ")
                .AppendLine("            AND s.Empresa_sml = is1.Empresa_sim ")
                .AppendLine("       INNER JOIN ItensCotacao ic ")
                .AppendLine("            ON  ic.Empresa_item = is1.Empresa_sim ")
                .AppendLine("            AND ic.NumCot_item = is1.cotacao_sim ")
                .AppendLine("            AND ic.CodIns_item = is1.CodIns_Sim ")
                .AppendLine("            AND ic.CodForn_item = is1.CodForn_Sim ")
                .AppendLine("            AND ic.CondPag_item = is1.Condicao_Sim ")
                .AppendLine("       INNER JOIN InsumosGeral ")
                .AppendLine("            ON  is1.CodIns_Sim = InsumosGeral.Cod_Ins ")
                .AppendLine("       INNER JOIN Cotacao c ")
                .AppendLine("            ON  c.Empresa_cot = s.Empresa_sml ")
                .AppendLine("            AND c.Num_cot = s.NumCot_sml ")
                ' Both target-price joins are LEFT joins, so items with no linked PrecoMeta still
                ' appear. The match also requires ControlaPrecoMeta_Ins = 1 on the input;
                ' otherwise pm is null and the CASE falls back to the simulated price.
                .AppendLine("       LEFT JOIN ItensCotPrecoMeta icpm ")
                .AppendLine("            ON  icpm.Empresa_ItCotMeta = c.Empresa_cot ")
                .AppendLine("            AND icpm.NumCot_ItCotMeta = c.Num_cot ")
                .AppendLine("       LEFT JOIN PrecoMeta pm ")
                .AppendLine("            ON  pm.Num_PrecoMeta = icpm.NumPrecoMeta_ItCotMeta ")
                .AppendLine("            AND pm.Insumo_PrecoMeta = InsumosGeral.Cod_ins ")
                .AppendLine("            AND InsumosGeral.ControlaPrecoMeta_Ins = 1")
                .AppendLine("WHERE  ")
                ' In the general case the quotation filter does not restrict s.Empresa_sml, but
                ' the item filter below still restricts is1.Empresa_sim to codEmpresa.
                If seCotacaoGeral Then
                    .AppendLine("       s.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("       s.NumCot_sml = " & codCotacao)
                    .AppendLine("       AND s.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("       AND is1.NumSimu_sim = " & NumSimulacao)
                .AppendLine("       AND is1.Empresa_sim = " & codEmpresa)
            Else
                ' Service items take description, unit and code from Composicoes and have no
                ' target price, so PrecoMeta and TotalMeta come back as NULL.
                .AppendLine("SELECT co.Descr_comp AS Descricao, ")
                .AppendLine("       co.Unid_comp AS Unidade, ")
                .AppendLine("       co.Cod_comp AS Insumo, ")
                .AppendLine("       iss.CodForn_SimServ AS Fornecedor, ")
                .AppendLine("       c.Num_cot AS Cotacao, ")
                .AppendLine("       c.Empresa_cot As CodEmpresa, ")
                .AppendLine("       COALESCE(ROUND(iss.Preco_SimServ, c.CasaDecPreco_Cot), 0) AS Preco, ")
                .AppendLine("       COALESCE(ROUND(iss.QtdeSimu_SimServ, c.CasaDecQtde_Cot), 0) AS Quantidade, ")
                .AppendLine("       COALESCE(ROUND(ROUND(iss.Preco_SimServ, c.CasaDecPreco_Cot) * ROUND(iss.QtdeSimu_SimServ, c.CasaDecQtde_Cot), 2), 0) AS Total, ")
                .AppendLine("       c.CasaDecPreco_Cot AS CasaDecPreco, ")
                .AppendLine("       c.CasaDecQtde_Cot AS CasaDecQuantidade, ")
                .AppendLine("       NULL AS PrecoMeta, ")
                .AppendLine("       NULL AS TotalMeta, ")
                ' Obra for services comes from one matching ItensCotServ_temp row, matched on
                ' quotation, company and service code.
                .AppendLine("       ( ")
                .AppendLine("           SELECT TOP 1 Obra_ServTemp ")
                .AppendLine("           FROM   ItensCotServ_temp icst ")
                .AppendLine("           WHERE  c.Num_cot = icst.Cotacao_ServTemp ")
                .AppendLine("               AND c.Empresa_cot = icst.Empresa_ServTemp ")
                .AppendLine("               AND iss.Serv_SimServ = icst.Serv_ServTemp ")
                .AppendLine("       ) AS Obra ")
                .AppendLine("FROM   ItensSimuladosServ iss ")
                .AppendLine("       INNER JOIN Simulacoes s ")
                .AppendLine("            ON  s.NumCot_sml = iss.Cotacao_SimServ ")
                .AppendLine("            AND s.Numero_Sml = iss.NumSimu_SimServ ")
                .AppendLine("            AND s.Empresa_sml = iss.Empresa_SimServ ")
                .AppendLine("       INNER JOIN Composicoes co ")
                .AppendLine(vbTab & vbTab & vbTab & "ON iss.Serv_SimServ = co.Cod_comp ")
                .AppendLine("       INNER JOIN Cotacao c ")
                .AppendLine("            ON  c.Empresa_cot = s.Empresa_sml ")
                .AppendLine("            AND c.Num_cot = s.NumCot_sml ")
                .AppendLine("WHERE  ")
                ' Uses the same general-versus-single filter choice as the material branch.
                If seCotacaoGeral Then
                    .AppendLine("       s.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("       s.NumCot_sml = " & codCotacao)
                    .AppendLine("       AND s.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("       AND iss.NumSimu_SimServ = " & NumSimulacao)
                .AppendLine("       AND iss.Empresa_SimServ = " & codEmpresa)
            End If

        End With

        Return sSql.ToString()
    End Function


    ''' <summary>
    ''' Links supplier codFornecedor to quotation numeroCotacao of empresa, or to the quotations of
    ''' general group numeroCotacaoGeral. When codFornecedor is 0 and CNPJFornecedor is not blank,
    ''' the supplier is looked up by CNPJ. Validation failures come back as messages in the
    ''' ResultadoExecucao, while exceptions trigger a rollback and are rethrown. CNPJFornecedor must
    ''' not be Nothing, because Trim is called on it.
    ''' </summary>
    Public Function AdicionarFornecedorCotacao(ByVal codFornecedor As Integer, ByVal CNPJFornecedor As String, ByVal numeroCotacao As Integer, ByVal numeroCotacaoGeral As Integer, ByVal empresa As Integer, ByVal usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim listaCotacao As List(Of CotacaoInfo)
        Dim gerPessoa As New GerPessoas
        Dim objPessoa As Pessoas
        Dim validadePermissao As ValidadePermissao
        Dim gerPermissao As New GerPermissoes

        ' Transaction manager of the current thread. Only the writes after BeginTransaction run
        ' inside the transaction.
        Dim tMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            ' Requires change permission on ALMAPCOT; without it the permission message is
            ' returned and nothing else runs.
            validadePermissao = gerPermissao.UsuarioPossuiPermissao(usuario, "ALMAPCOT", EnumPermissaoUAU.Alteracao)
            If Not validadePermissao.TemPermissao Then
                resultado.AddMensagem(validadePermissao.MensValidacao)
                Return resultado
            End If

            ' A non-zero code wins and the CNPJ is then ignored. Otherwise the Cod_pes of the
            ' person found replaces the 0, and an unknown CNPJ ends the call with a message.
            If CNPJFornecedor.Trim <> "" AndAlso codFornecedor = 0 Then
                objPessoa = gerPessoa.ConsultarPessoasPorCpfCnpjCodigo(CNPJFornecedor, Nothing)
                If objPessoa.RowCount = 0 Then
                    resultado.Mensagem = "Não existe fornecedor cadastrado para o CNPJ informado."
                    Return resultado
                End If
                codFornecedor = objPessoa.Cod_pes
            End If

            ' First validation, which checks either a single quotation or the whole group
            ' depending on whether numeroCotacaoGeral is 0.
            resultado = ValidarVinculoFornecedorACotacao(codFornecedor, numeroCotacao, numeroCotacaoGeral, empresa)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' A supplier that exists but is not active is rejected, with Sucesso set to False
            ' explicitly.
            If gerPessoa.ConsultarPessoasAtivaPorChave(codFornecedor).RowCount = 0 Then
                resultado.Sucesso = False
                resultado.Mensagem = "O fornecedor informado não está ativo no sistema."
                Return resultado
            End If

            ' The quotations returned here are the ones the supplier is added to. The list-based
            ' overload then checks the supplier map, reused orders and qualification, and sets
            ' primeiroFornecedor for GravarItensFornecedor.
            listaCotacao = RetornaEmpresasCotacoesDaCotacaoGeral(empresa, numeroCotacao, numeroCotacaoGeral)
            resultado = ValidarVinculoFornecedorACotacao(CStr(codFornecedor), listaCotacao)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' The transaction starts only after all checks, so none of the early returns above can
            ' leave a transaction open.
            tMgr.BeginTransaction()

            ' A failed write returns before the status insert, and the rollback undoes every
            ' quotation already written in this call.
            resultado = GravarItensFornecedor(listaCotacao, codFornecedor)

            If Not resultado.Sucesso Then
                tMgr.RollbackTransaction()
                Return resultado
            End If

            ' Web status for the quotations and supplier is recorded in the same transaction, with
            ' 0 as the third argument.
            InserirStatusWeb(listaCotacao, codFornecedor, 0)

            tMgr.CommitTransaction()

            ' Success is reported only when no message was collected along the way.
            resultado.Sucesso = (resultado.Mensagem.Trim = "")

        Catch ex As Exception
            tMgr.RollbackTransaction()
            Throw
        End Try

        Return resultado
    End Function


    ''' <summary>
    ''' Writes the new supplier's item rows into each quotation of listaCotacao in order, using the
    ''' service or material writer according to Tipo_cot. It stops at the first failure and leaves
    ''' the rollback to the caller. The primeiroFornecedor flag passed down comes from the last
    ''' ValidarVinculoFornecedorACotacao(String, List) call. An empty list writes nothing and
    ''' reports success.
    ''' </summary>
    Private Function GravarItensFornecedor(ByVal listaCotacao As List(Of CotacaoInfo), codFornecedor As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            For Each cotacao As CotacaoInfo In listaCotacao

                If CotacaoServico(cotacao.Tipo_cot) Then
                    resultado = GravarItensFornecedorCotacaoServico(cotacao, codFornecedor, primeiroFornecedor)
                    If Not resultado.Sucesso Then Return resultado
                Else
                    resultado = GravarItensFornecedorCotacaoMaterial(cotacao, codFornecedor, primeiroFornecedor)
                    If Not resultado.Sucesso Then Return resultado
                End If

            Next
            resultado.Sucesso = (resultado.Mensagem.Trim = "")

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For the first real supplier, existing service item rows are changed in place through
    ''' AlterarItensCotacaoServEspecifico, which receives COD_FORN_FIXO and codFornecedor. Otherwise
    ''' copies of the quotation's service items are inserted under the new supplier.
    ''' </summary>
    Private Function GravarItensFornecedorCotacaoServico(cotacao As CotacaoInfo, codFornecedor As Integer, primeiroFornecedor As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerItensCotacaoServ = New GerItensCotacaoServ
        Dim rsItensCotacaoServ As Recordset
        Dim listaFornecedores As List(Of Integer)
        Dim listaItensCotacaoServ As List(Of ItensCotacaoServInfo)
        Try
            If primeiroFornecedor Then
                gerItensCotacaoServ.AlterarItensCotacaoServEspecifico(0,
                                                             cotacao.Empresa_cot,
                                                             cotacao.Num_cot,
                                                             "",
                                                             -1,
                                                             COD_FORN_FIXO,
                                                             -1,
                                                             codFornecedor,
                                                             0,
                                                             -1,
                                                             -1,
                                                             -1,
                                                             "",
                                                             TipoItemCotServ.Servico)
            Else
                ' A quotation without NumCotG_cot reads only its own items. A quotation in a
                ' general group reads the grouped items of the whole group, so the supplier codes
                ' cover every quotation in it.
                If cotacao.IsColumnNull(cotacao.ColumnNames.NumCotG_cot) Then
                    rsItensCotacaoServ = gerItensCotacaoServ.ConsultarItemCotServ(cotacao.Empresa_cot,
                                                         cotacao.Num_cot,
                                                         -1,
                                                         -1)
                Else
                    rsItensCotacaoServ = gerItensCotacaoServ.ConsultarServCotAgrupado(cotacao.NumCotG_cot,
                                                                                    -1,
                                                                                    -1,
                                                                                    "")
                End If

                ' Gets the distinct supplier codes from the rows just read. Items are then loaded
                ' for this company and quotation only (general number 0), one row per item.
                listaFornecedores = RetornarNumerosFornecedores(rsItensCotacaoServ)
                listaItensCotacaoServ = RetornarListaItensCotacaoServPorCotacaoEFornecedores(cotacao.Empresa_cot, cotacao.Num_cot, 0, listaFornecedores)

                ' For every value yielded by RetornarNumeroDeFornecedores, each item is inserted
                ' once, with NForn_ItemServ set to that value plus 1 and the code set to
                ' codFornecedor. Price and status are cleared, so the new supplier starts with no
                ' price. The same objects are reassigned and inserted again on each pass.
                For Each numeroDeFornecedor As Integer In RetornarNumeroDeFornecedores(cotacao.Empresa_cot, cotacao.Num_cot, 0, TipoCotacao.Servico)
                    For Each itensCotacaoServ As ItensCotacaoServInfo In listaItensCotacaoServ
                        itensCotacaoServ.CodForn_ItemServ = codFornecedor
                        itensCotacaoServ.SetColumnNull("Preco_ItemServ")
                        itensCotacaoServ.SetColumnNull("Status_ItemServ")
                        itensCotacaoServ.NForn_ItemServ = (numeroDeFornecedor + 1)
                        gerItensCotacaoServ.InserirCotacaoServ(itensCotacaoServ)
                    Next
                Next
            End If

            resultado.Sucesso = (resultado.Mensagem.Trim = "")
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Material counterpart of the service writer. The first real supplier updates rows through
    ''' AlterarItensCotacaoEspecifico with COD_FORN_FIXO and codFornecedor; otherwise item copies
    ''' are inserted.
    ''' </summary>
    Private Function GravarItensFornecedorCotacaoMaterial(cotacao As CotacaoInfo, codFornecedor As Integer, primeiroFornecedor As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerItensCotacao = New GerItensCotacao
        Dim rsItensCotacao As Recordset
        Dim listaFornecedores As List(Of Integer)
        Dim listaItensCotacao As List(Of ItensCotacaoInfo)
        Try
            If primeiroFornecedor Then
                gerItensCotacao.AlterarItensCotacaoEspecifico(0,
                                                             cotacao.Empresa_cot,
                                                             cotacao.Num_cot,
                                                             "",
                                                             -1,
                                                             COD_FORN_FIXO,
                                                             -1,
                                                             codFornecedor,
                                                             -1,
                                                             -1,
                                                             -1,
                                                             -1,
                                                             "",
                                                             "-1",
                                                             -1,
                                                             TipoItemCotMat.Material,
                                                             -1,
                                                             -1,
                                                             "-1",
                                                             -1,
                                                             -1,
                                                             -1)
            Else
                'Pega a lista item a item novamente pois outro fornecedor alterou a quantidade
                If cotacao.IsColumnNull(cotacao.ColumnNames.NumCotG_cot) Then
                    rsItensCotacao = gerItensCotacao.ConsultarItemCot(cotacao.Num_cot,
                                                         cotacao.Empresa_cot,
                                                         -1,
                                                         -1,
                                                         -1,
                                                         "",
                                                         -1,
                                                         "")
                Else
                    rsItensCotacao = gerItensCotacao.ConsultarItemCotAgrupado(cotacao.NumCotG_cot,
                                                                                    -1,
                                                                                    -1,
                                                                                    "")
                End If

                ' The items loaded here keep the largest QtdeCot_item quoted by any listed
                ' supplier for each item. For example, suppliers that quoted 10 and 12 give the
                ' new supplier's row a quoted quantity of 12.
                listaFornecedores = RetornarNumerosFornecedores(rsItensCotacao)
                listaItensCotacao = RetornarListaItensCotacaoPorCotacaoEFornecedores(cotacao.Empresa_cot, cotacao.Num_cot, 0, listaFornecedores)

                ' Each inserted copy gets NForn_item set to the yielded value plus 1, the new
                ' supplier code, and null price and status.
                For Each numeroDeFornecedor As Integer In RetornarNumeroDeFornecedores(cotacao.Empresa_cot, cotacao.Num_cot, 0, TipoCotacao.Material)
                    For Each itensCotacao As ItensCotacaoInfo In listaItensCotacao
                        itensCotacao.CodForn_item = codFornecedor
                        itensCotacao.SetColumnNull("Preco_item")
                        itensCotacao.SetColumnNull("Status_item")
                        itensCotacao.NForn_item = (numeroDeFornecedor + 1)
                        gerItensCotacao.InserirItensCotacao(itensCotacao)
                    Next
                Next
            End If

            resultado.Sucesso = (resultado.Mensagem.Trim = "")
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A numeroCotacaoGeral of 0 means a single quotation checked by company and number; any other
    ''' value checks the grouped quotation. Both use the VinculoDeFornecedor validation type.
    ''' </summary>
    Private Function ValidarVinculoFornecedorACotacao(codFornecedor As Integer, numeroCotacao As Integer, numeroCotacaoGeral As Integer, empresa As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            If numeroCotacaoGeral = 0 Then
                resultado = ValidarExistenciaDadosParaCotacao(empresa, numeroCotacao, codFornecedor, TipoValicacaoCotacao.VinculoDeFornecedor)
            Else
                resultado = ValidarExistenciaDadosParaCotacaoAgrupada(numeroCotacaoGeral, codFornecedor, TipoValicacaoCotacao.VinculoDeFornecedor)
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the supplier map from the first quotation, passing its group number when it has one.
    ''' It rejects an empty map, a supplier already linked, or more than 255 suppliers. It then
    ''' checks each quotation for reused orders and checks the supplier's qualification for all
    ''' companies. On success it also sets primeiroFornecedor. listaCotacao must not be empty,
    ''' because First throws on an empty list.
    ''' </summary>
    Private Function ValidarVinculoFornecedorACotacao(ByVal codFornecedor As String, ByVal listaCotacao As List(Of CotacaoInfo)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim rsFornecedorMapaCotacao As Recordset
        Dim gerPessoa As New GerPessoas
        Dim gerItensSimuladosConf As New GerItensSimuladosConf
        Dim pedidosReaproveitados As String = String.Empty
        Try
            With listaCotacao.First
                rsFornecedorMapaCotacao = RetornarFornecedorMapaCotacao(If(CotacaoServico(.Tipo_cot), TipoCotacao.Servico, TipoCotacao.Material), _
                                                                        .Empresa_cot, .Num_cot, If(.IsColumnNull("NumCotG_cot"), 0, .NumCotG_cot), False)
                ' A map with no rows means the quotation has no items.
                If rsFornecedorMapaCotacao.RecordCount = 0 Then
                    resultado.Mensagem = "A cotação informada não possui itens."
                    Return resultado
                End If

                ' The ADO Filter narrows the recordset to this supplier, and any visible row means
                ' it is already linked. The filter is then cleared so later checks see every row.
                rsFornecedorMapaCotacao.Filter = String.Format("CodForn = {0}", codFornecedor)
                If Not rsFornecedorMapaCotacao.EOF Then
                    resultado.Mensagem = String.Format("O fornecedor {0} já está vinculado à cotação informada.", codFornecedor)
                    Return resultado
                End If

                rsFornecedorMapaCotacao.Filter = ""
                ' Only counts above 255 are rejected, so 255 suppliers pass and 256 fail.
                If RetornarQtdeFornMapa(.Empresa_cot, .Num_cot, If(.IsColumnNull("NumCotG_cot"), 0, .NumCotG_cot), If(CotacaoServico(.Tipo_cot), TipoCotacao.Servico, TipoCotacao.Material)) > 255 Then
                    resultado.Mensagem = "O número máximo de fornecedores para uma cotação foi excedido."
                    Return resultado
                End If
            End With

            ' The first quotation with reused orders stops the loop. The returned message lists
            ' the orders reported by ValidarCotacaoComPedidoReaproveitado.
            For Each itemCotacao In listaCotacao
                resultado = gerItensSimuladosConf.ValidarCotacaoComPedidoReaproveitado(itemCotacao.Empresa_cot, itemCotacao.Num_cot)
                If Not resultado.Sucesso Then
                    pedidosReaproveitados = resultado.Mensagem
                    resultado.LimparMensagem()
                    resultado.Mensagem = "Não é possível inserir novos fornecedores a essa cotação, pois a partir dela foram gerados novos pedidos, referentes às quantidades que não foram cotadas (reaproveitamento de pedidos)."
                    resultado.Mensagem = ""
                    resultado.Mensagem = ""
                    resultado.Mensagem = String.Format("Relação de pedidos reaproveitados {0}{1}", Environment.NewLine, pedidosReaproveitados)
                    Return resultado
                End If
            Next

            ' Every quotation's Empresa_cot is parsed to Integer, and the supplier must be
            ' qualified for all of those companies.
            resultado = gerPessoa.VerificarSeFornecedorEstaQualificado(listaCotacao.Select(Function(x) Integer.Parse(x.Empresa_cot)).ToList(), codFornecedor)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' primeiroFornecedor is true when the map holds no supplier other than COD_FORN_FIXO.
            ' The writers then alter those rows instead of inserting copies.
            rsFornecedorMapaCotacao.Filter = String.Format("CodForn <> '{0}'", COD_FORN_FIXO)
            primeiroFornecedor = (rsFornecedorMapaCotacao.RecordCount = 0)
            rsFornecedorMapaCotacao.Filter = ""

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects distinct CodForn values in first-seen order, reading from the recordset's current
    ''' position to EOF. The recordset is left at EOF, so a second pass must move back first. Each
    ''' row is checked by a linear search of the list.
    ''' </summary>
    Private Function RetornarNumerosFornecedores(ByVal rsItensCotacao As Recordset) As List(Of Integer)
        Dim retorno As New List(Of Integer)

        Try
            Do While Not rsItensCotacao.EOF
                If retorno.FindIndex(Function(x) x = rsItensCotacao.Fields("CodForn").Value) = -1 Then
                    retorno.Add(rsItensCotacao.Fields("CodForn").Value)
                End If
                rsItensCotacao.MoveNext()
            Loop
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the grouped item query and converts the resulting ItensCotacao into a list of
    ''' ItensCotacaoInfo.
    ''' </summary>
    Private Function RetornarListaItensCotacaoPorCotacaoEFornecedores(empresa As Integer, numeroCotacao As Integer, numeroCotacaoGeral As Integer, fornecedores As List(Of Integer)) As List(Of ItensCotacaoInfo)
        Try
            Return RetornarItensCotacaoPorCotacaoEFornecedores(empresa, numeroCotacao, numeroCotacaoGeral, fornecedores).GetToList(Of ItensCotacaoInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per company, quotation, input, payment condition, requested quantity and
    ''' unit among the listed suppliers' rows, with the largest quoted quantity. A non-zero general
    ''' number selects every quotation of that group and ignores empresa and numeroCotacao. Supplier
    ''' codes are joined into the IN list, so [5, 9] becomes IN (5, 9).
    ''' </summary>
    Private Function RetornarItensCotacaoPorCotacaoEFornecedores(empresa As Integer, numeroCotacao As Integer, numeroCotacaoGeral As Integer, fornecedores As List(Of Integer)) As ItensCotacao
        Dim retorno As New ItensCotacao
        Dim sSql As String = String.Empty
        Try
            If numeroCotacaoGeral <> 0 Then
                sSql = String.Format("SELECT Empresa_item, NumCot_item, CodIns_item, CondPag_item, QtdeSolicit_item, MAX(QtdeCot_item) AS QtdeCot_item, Unid_item " & vbCrLf &
                        "                        FROM Cotacao " & vbCrLf &
                        "                        INNER JOIN ItensCotacao " & vbCrLf &
                        "                        ON Empresa_item = Empresa_cot " & vbCrLf &
                        "                        AND NumCot_item = Num_cot " & vbCrLf &
                        "                        WHERE NumCotG_cot =  {0}" & vbCrLf &
                        "                        AND CodForn_item  IN ({1})" & vbCrLf &
                        "                        GROUP BY Empresa_item, NumCot_item, CodIns_item , CondPag_item, QtdeSolicit_item, Unid_item", numeroCotacaoGeral, String.Join(", ", fornecedores.ToArray))
            Else
                sSql = String.Format("SELECT Empresa_item, NumCot_item, CodIns_item, CondPag_item, QtdeSolicit_item, MAX(QtdeCot_item) AS QtdeCot_item, Unid_item " & vbCrLf &
                        "                        FROM ItensCotacao" & vbCrLf &
                        "                        WHERE Empresa_item =  {0}" & vbCrLf &
                        "                        AND NumCot_item =  {1}" & vbCrLf &
                        "                        AND CodForn_item IN ({2})" & vbCrLf &
                        "                        GROUP BY Empresa_item, NumCot_item, CodIns_item , CondPag_item, QtdeSolicit_item, Unid_item", empresa, numeroCotacao, String.Join(", ", fornecedores.ToArray))
            End If

            ' loadDefaultView runs sSql and fills retorno with the rows.
            retorno.loadDefaultView(sSql)

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart: runs the service item query and converts the result into a list of
    ''' ItensCotacaoServInfo.
    ''' </summary>
    Private Function RetornarListaItensCotacaoServPorCotacaoEFornecedores(empresa As Integer, numeroCotacao As Integer, numeroCotacaoGeral As Integer, fornecedores As List(Of Integer)) As List(Of ItensCotacaoServInfo)
        Try
            Return RetornarItensCotacaoServPorCotacaoEFornecedores(empresa, numeroCotacao, numeroCotacaoGeral, fornecedores).GetToList(Of ItensCotacaoServInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
