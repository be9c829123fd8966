' Serves the mobile API for a construction site's cash ledger ("caixa de obra"). It reads a
' supplier's ledger entries through `_Gerenciadora`, turns them into balances, and builds
' dashboard and monthly statement views from them. It also records ledger entries and payment
' requests, and it approves or refuses those requests. Balances follow one rule throughout:
' entries of `Tipo` "C" add to the balance and all other types subtract. `_Gerenciadora` and
' `_MobileSettings` are shared by all calls on an instance; every other helper and repository is
' created fresh inside each method.
Imports Talledex.UAU.Repositorio
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.CaixaDeObra.Model
Imports System.Web.Script.Serialization
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.CaixaDeObra.DTOs
Imports Talledex.UAU.Repositorio.API
Imports Talledex.UAU.DAL

Namespace IntegracaoMobileAPI.CaixaDeObra
<System.Runtime.InteropServices.ComVisible(False)>
Public Class CaixaObraIntegration
    ''' <summary>
    ''' Created once per instance and reused for ledger queries, saves, deletes and balance lookups.
    ''' </summary>
    Private _Gerenciadora As New GerCaixaObra
    ''' <summary>
    ''' Read by `GravarCaixaObra` and `RetornaInsumos` and handed out by `RetornaMobileConfig`. Its
    ''' values are whatever `AppSettingsModel` sets when it is constructed.
    ''' </summary>
    Private _MobileSettings As New AppSettingsModel

    ''' <summary>
    ''' Returns an anonymous object, or Nothing when the supplier has no entries or none fall inside
    ''' the window. `SaldoAtual` covers every entry, while the other totals cover only the window.
    ''' The window starts at the first day of the month (`meses` − 1) months back. For example,
    ''' `meses` = 3 in May starts the window on 1 March.
    ''' </summary>
    Public Function RetornarDadosDashBoard(empresa As Integer, obra As String, codigoFornecedor As Integer, meses As Integer, Optional empresaObra As String = "", Optional limiteMesAtual As Boolean = False) As Object
        Try
            Dim lista = RetornaLancamentosFornecedor(empresa, obra, codigoFornecedor, empresaObra)

            If lista.Count = 0 Then Return Nothing

            ' Computed before any date filtering, so it is the all-time balance. For example, C
            ' 100 and D 30 give 70.
            Dim totalGeral As Object = lista.Sum(Function(x) CDec(IIf(x.Tipo = "C", x.Total, x.Total * -1)))

            ' With `meses` = 1 the offset is 0, so the window starts at the current month. With
            ' `meses` = 0 the offset becomes +1 and the window starts next month.
            Dim dataFiltro As Object = RetornaInicioFimMes(TipoDataRetorno.InicioMes, DateAdd(DateInterval.Month, (meses - 1) * -1, Now))

            lista = lista.FindAll(Function(x) x.DataPagamento.CompareTo(dataFiltro) >= 0)

            ' Drops entries dated after the end of the current month. Without this flag,
            ' future-dated entries stay in.
            If limiteMesAtual Then
                Dim dataFiltroMesAtual As Object = RetornaInicioFimMes(TipoDataRetorno.FinalMes, Now)
                lista = lista.FindAll(Function(x) x.DataPagamento.CompareTo(dataFiltroMesAtual) <= 0)
            End If

            ' Checked a second time because the date filters may have removed every entry.
            If lista.Count = 0 Then Return Nothing

            Dim extratoMes As Object
            ' Groups by `MesReferencia`. `Saidas` sums "D" entries and `Entradas` sums "C"
            ' entries. Entries of any other `Tipo` still appear in `Items` but count toward
            ' neither sum.
            extratoMes = (From i In lista
                          Group By i.MesReferencia
                          Into Saidas = Sum(CDec(IIf(i.Tipo = "D", i.Total, 0))), Entradas = Sum(CDec(IIf(i.Tipo = "C", i.Total, 0))), Items = ToList).ToList

            ' The "D" total is returned as `Saidas` and the "C" total as `Entradas`, with `Saldo`
            ' = `Entradas` − `Saidas`. For example, C 500 and D 200 give `Saldo` 300 and `Total`
            ' 700. Unlike `totalGeral`, types other than C and D are left out here.
            Dim totalCredito = lista.Where(Function(x) x.Tipo = "D").ToList.Sum(Function(i) i.Total)
            Dim totalDebito = lista.Where(Function(x) x.Tipo = "C").ToList.Sum(Function(i) i.Total)

            Return New With {.Saidas = totalCredito, .Entradas = totalDebito, .Saldo = totalDebito - totalCredito, .Total = totalCredito + totalDebito, .Items = lista, .ItemsAgrupadosMensal = extratoMes, .SaldoAtual = totalGeral}
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This is the base entry list that the dashboard, monthly statement and total balance all
    ''' build on. Each DTO from the manager query is wrapped in a `CaixaObraModel`. The fourth query
    ''' argument is fixed at 0.
    ''' </summary>
    Public Function RetornaLancamentosFornecedor(empresa As Integer, obra As String, codigoFornecedor As Integer, Optional empresasObras As String = "") As List(Of CaixaObraModel)
        Try
            Dim repo As New CaixaObra
            Dim dtos = _Gerenciadora.ConsultarCaixaObraFornecedor(empresa, obra, codigoFornecedor, 0, empresasObras).ToList(Of CaixaObraDTO)
            Return dtos.Select(Function(x) New CaixaObraModel(x)).ToList

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' When `despesas` is non-empty, the request is treated as a reimbursement and checked against
    ''' the supplier's total balance before saving. For example, with a balance of −300, `valor` 200
    ''' gives −100 and passes, but 400 gives +100 and is rejected.
    ''' </summary>
    Public Function GravarSolicitacaoCXO(numeroSolicitacao As Integer, empresa As Integer, obra As String, pessoa As Integer, codigoInsumo As String, valor As Double, vencimento As Date, observacao As String, usuarioSolicitacao As String, despesas As List(Of Integer), Optional seReembolso As Boolean = False) As ResultadoExecucao
        Try
            Dim gerenciadora = New GerSolicitacaoCaixaObra
            Dim resultado As New ResultadoExecucao
            Dim info As New SolicitacaoCaixaObraInfo

            If despesas IsNot Nothing AndAlso despesas.Count > 0 Then
                Dim saldoAtualFornecedor = RetornarSaldoTotalFornecedor(pessoa, empresa, obra)
                ' Forced to True whenever `despesas` is given. Otherwise the caller's value is
                ' kept.
                seReembolso = True
                If (valor + saldoAtualFornecedor) > 0 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("O Valor de uma solicitação de reembolso deve ser igual ou menor ao valor do saldo negativo atual.")
                    Return resultado
                End If
            End If

            info.Num_SolCx = numeroSolicitacao
            info.Empresa_SolCx = empresa
            info.Obra_SolCx = obra
            info.CodPes_SolCx = pessoa
            info.CodIns_SolCx = codigoInsumo
            info.Valor_SolCx = valor
            info.DtVencimento_SolCx = vencimento
            info.Observacao_SolCx = observacao
            info.Reembolso_SolCx = seReembolso

            ' The manager's result replaces the local one. `despesas` is passed through even when
            ' it is Nothing or empty.
            resultado = gerenciadora.GravarSolicitacaoCaixaObra(info, usuarioSolicitacao, despesas)

            If resultado.Sucesso Then
                ' `Num_SolCx` is read after the save, so the message carries whatever value `info`
                ' holds at that point.
                resultado.AddMensagem(info.Num_SolCx)
            End If

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lets the manager build the SQL for the period and maps rows straight into `CaixaObraModel`.
    ''' This skips the DTO step used by `RetornaLancamentosFornecedor`.
    ''' </summary>
    Public Function RetornaExtratoCaixaObra(empresa As Integer, obra As String, codigoFornecedor As Integer, pInicial As Date, pFinal As Date, Optional empresasObras As String = "") As List(Of CaixaObraModel)
        Try
            Dim repo As New CaixaObra

            Return repo.ToList(Of CaixaObraModel)(_Gerenciadora.MontaQueryExtratoCaixaObra(empresa, obra, codigoFornecedor, pInicial, pFinal, empresasObras))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes entries up to `finalMes`, then narrows them to the month of `inicioMes`. `SaldoAtual`
    ''' is that month's net movement, not a running balance. For example, a total of 1000 up to the
    ''' end of May with May movements of +150 gives `SaldoAnterior` 850 and `SaldoAtual` 150.
    ''' </summary>
    Public Function RetornaExtratoSaldoMesCaixaObra(empresa As Integer, obra As String, codigoFornecedor As Integer, inicioMes As Date, finalMes As Date, Optional empresasObras As String = "")
        Try
            Dim lancamentos = RetornaLancamentosFornecedor(empresa, obra, codigoFornecedor, empresasObras).FindAll(Function(lanc) lanc.DataPagamento.CompareTo(finalMes) <= 0)

            ' This is the cumulative balance up to `finalMes`. It includes the month itself, which
            ' is subtracted again in the return.
            Dim saldoAnterior As Object = lancamentos.Sum(Function(x) CDec(IIf(x.Tipo = "C", x.Total, x.Total * -1)))

            ' Matches on month and year only, via `SeMesIgual`, so any day of `inicioMes`'s month
            ' qualifies.
            lancamentos = lancamentos.FindAll(Function(x) SeMesIgual(x.DataPagamento, inicioMes))
            Dim saldoTotalMes As Object = lancamentos.Sum(Function(x) CDec(IIf(x.Tipo = "C", x.Total, x.Total * -1)))

            Return New With {.SaldoAnterior = saldoAnterior - saldoTotalMes, .Lancamentos = lancamentos, .SaldoAtual = saldoTotalMes}

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both dates are normalised to the start of their month, so 3 May and 28 May compare equal.
    ''' </summary>
    Private Function SeMesIgual(ByVal data1 As Date, ByVal data2 As Date) As Boolean
        Dim dataMes1 As Date = RetornaInicioFimMes(TipoDataRetorno.InicioMes, data1)
        Dim dataMes2 As Date = RetornaInicioFimMes(TipoDataRetorno.InicioMes, data2)
        Return dataMes1.CompareTo(dataMes2) = 0
    End Function

    ''' <summary>
    ''' Maps the DTO onto a `CaixaObraInfo`, fills in the site's fiscal field and the CAP, then
    ''' saves through the manager. The mobile settings can override CAP, movement category and
    ''' history.
    ''' </summary>
    Public Function GravarCaixaObra(dados As DadosCaixaDTO, usuario As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim insumo As New InsumosGeral
            Dim obra As New Obras

            Dim caixaObra As New CaixaObraInfo() With {
                .Num_Cx = dados.NumeroCaixa,
                .CodPes_Cx = dados.CodigoPessoa,
                .Empresa_Cx = dados.CodigoEmpresa,
                .CodObr_Cx = dados.CodigoObra,
                .CodIns_Cx = dados.CodigoInsumo,
                .Qtde_Cx = dados.Quantidade,
                .Preco_Cx = dados.Preco,
                .DataPgto_Cx = dados.DataPagamento,
                .Tipo_Cx = dados.Tipo,
                .CatIns_Cx = dados.CategoriaInsumo,
                .Obs_Cx = dados.Observacao
            }

            ' The key is passed as (obra, empresa), and `Fisc_obr` is read from the loaded row.
            obra.LoadByPrimaryKey(dados.CodigoObra, dados.CodigoEmpresa)

            caixaObra.ObraFisc_Cx = obra.Fisc_obr

            insumo.LoadByPrimaryKey(caixaObra.CodIns_Cx)

            ' CAP precedence: a non-empty setting wins. Otherwise the input's `Cap_ins` is used
            ' when it is not null. Otherwise `Cap_Cx` keeps whatever the mapping left.
            If Not String.IsNullOrEmpty(_MobileSettings.CAP) Then
                caixaObra.Cap_Cx = _MobileSettings.CAP
            ElseIf Not insumo.IsColumnNull("Cap_ins") Then
                caixaObra.Cap_Cx = insumo.Cap_ins
            End If

            ' Category and history are replaced only when their settings are non-empty, so empty
            ' settings leave the object's own values untouched.
            If Not String.IsNullOrEmpty(_MobileSettings.CategoriaMovimentacao) Then
                caixaObra.CatMovFin_Cx = _MobileSettings.CategoriaMovimentacao
            End If

            If Not String.IsNullOrEmpty(_MobileSettings.Historico) Then
                caixaObra.HistLanc_cx = _MobileSettings.Historico
            End If

            resultado = _Gerenciadora.InsereAlteraCaixaObra(caixaObra, usuario)

            If resultado.Sucesso Then
                ' `Num_Cx` is read after the save and appended as the message.
                resultado.AddMensagem(caixaObra.Num_Cx)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the entry by key and hands it to the manager's delete, returning the manager's result
    ''' unchanged.
    ''' </summary>
    Public Function ExcluirLancamentoCaixaObra(codigo As Integer, usuario As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim lancamento As New CaixaObraInfo

            lancamento = _Gerenciadora.BuscaInfoPorChave(codigo)

            Return _Gerenciadora.DeletaCaixaObra(lancamento, usuario)
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Returns an empty list when the user lacks approval permission. Otherwise pending requests
    ''' are filtered by the user's approval limit and grouped by empresa and obra, with a count and
    ''' a sum. For example, three requests of 100, 200 and 50 for empresa 1, obra "A" become one row
    ''' with `quantidade` 3 and `valor` 350.
    ''' </summary>
    Public Function ConsultaSolicitacaoCaixaObraAgrupada(empresaObra As String, fornecedor As String, dtVencimento As DateTime, usuarioAprovacao As String) As List(Of SolicitacaoCxObraAgrupadaModel)
        Try
            Dim itens As New List(Of SolicitacaoCxObraAgrupadaModel)
            Dim repo As New SolicitacaoCaixaObra
            Dim gerenciadora As New GerSolicitacaoCaixaObra
            Dim permObj As New GerPermissoes
            Dim tela As New ValidadePermissao
            Dim listaRetorno As New List(Of SolicitacaoCxObraAgrupadaModel)

            Dim perm = permObj.UsuarioPossuiPermissao(usuarioAprovacao, "GEASSISTADIANTCXOBRA ", EnumPermissaoUAU.Autorizacao_Aprovacao)

            If perm.TemPermissao Then
                itens = repo.ToList(Of SolicitacaoCxObraAgrupadaModel)(gerenciadora.ConsultaSolicitacaoCaixaObraAgrupada(usuarioAprovacao, empresaObra, dtVencimento, fornecedor))
                ' The approval limit is checked per request value, not per group total, and
                ' `ValidaAlcadaUsuario` is called once for each item.
                Dim itensSolicitacao = itens.FindAll(Function(i) ValidaAlcadaSolitacao(i.codigoEmpresa, i.codigoObra, i.valor, usuarioAprovacao))

                ' The Key fields make the anonymous keys compare by value. Without them every item
                ' would form its own group. Descriptions come from the first item of each group.
                listaRetorno = itensSolicitacao.GroupBy(Function(item) New With {Key item.codigoEmpresa, Key item.codigoObra}).Select(Function(x) New SolicitacaoCxObraAgrupadaModel With {
                                    .codigoEmpresa = x.Key.codigoEmpresa,
                                    .descricaoEmpresa = x.First.descricaoEmpresa,
                                    .codigoObra = x.Key.codigoObra,
                                    .descricaoObra = x.First.descricaoObra,
                                    .quantidade = x.Count,
                                    .valor = x.Sum(Function(y) y.valor)
                                }).ToList
            End If
            Return listaRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the value against the user's payment-request approval limit, passing empty strings
    ''' and 0.0 for the other inputs. Only `Sucesso` is returned, and any messages are dropped.
    ''' </summary>
    Private Function ValidaAlcadaSolitacao(empresa As Integer, obra As String, valor As Double, usuarioAprovacao As String) As Boolean
        Dim alc As New GerAlcada
        Dim resul As New ResultadoExecucao
        Try
            resul = alc.ValidaAlcadaUsuario(empresa, obra, "", "", valor, usuarioAprovacao, GerAlcada.EnumTipoAlcada.SolicitacaoPagamento, 0.0)
            Return resul.Sucesso
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Maps the manager's detailed query into models. The result is typed Object because no return
    ''' type is declared.
    ''' </summary>
    Public Function ConsultarSolicitacaoCxObraDetalhado(empresaObra As String, fornecedor As String, dtVencimento As DateTime)
        Dim itens As New List(Of SolicitacaoCxObraDetalhadoModel)

        Dim repo As New SolicitacaoCaixaObra
        Dim gerenciadora As New GerSolicitacaoCaixaObra
        Try
            Return repo.ToList(Of SolicitacaoCxObraDetalhadoModel)(gerenciadora.ConsultarSolicitacaoCxObraDetalhado(empresaObra, fornecedor, dtVencimento))
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the first pending request matching the key, or Nothing when there is none.
    ''' </summary>
    Public Function ConsultarSolicitacaoCaixaObraPorChave(empresaObra As String, codSolicitacao As String) As SolicitacaoCxObraDetalhadoModel
        Dim itens As New List(Of SolicitacaoCxObraDetalhadoModel)

        Dim repo As New SolicitacaoCaixaObra
        Dim gerenciadora As New GerSolicitacaoCaixaObra
        Try
            itens = repo.ToList(Of SolicitacaoCxObraDetalhadoModel)(gerenciadora.ConsultarSolicitacaoCxObraPorChavePendentes(empresaObra, codSolicitacao))
            If itens.Count = 0 Then
                Return Nothing
            End If

            Return itens.First
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists every request for the supplier. The LEFT JOIN with COALESCE gives `Situacao` −1 when
    ''' no approval row exists. `AprovarSolicitacao` writes 0 and `RecusarSolicitacao` writes 1.
    ''' </summary>
    Public Function ConsultarSolicitacaoCXOPorFornecedor(codigoFornecedor As Integer) As List(Of DetalheSolicitacaoCXO)
        Try
            Dim repo As New SolicitacaoCaixaObra

            ' The inner joins drop any request whose empresa, obra or insumo row is missing.
            Dim query = $"SELECT SolicitacaoCaixaObra.Num_SolCx					AS NumeroSolicitacao,
                                    SolicitacaoCaixaObra.Empresa_SolCx				AS CodigoEmpresa,
                                    Empresas.Desc_emp								AS Empresa,
                                    SolicitacaoCaixaObra.Obra_SolCx					AS CodigoObra,
                                    Obras.descr_obr									AS Obra,
                                    SolicitacaoCaixaObra.Valor_SolCx				AS Valor,
                                    SolicitacaoCaixaObra.DtVencimento_SolCx			AS DataVencimento,
                                    COALESCE(AprovacaoCaixaObra.Status_ApCx, -1)	AS Situacao,
                                    SolicitacaoCaixaObra.CodIns_SolCx		        AS CodigoInsumo,
                                    InsumosGeral.Descr_ins					        AS Insumo,
                                    SolicitacaoCaixaObra.DtAlteracao_SolCx	        AS DataCadastro,
                                    SolicitacaoCaixaObra.Observacao_SolCx	        AS Observacao
                             FROM   SolicitacaoCaixaObra
                                    INNER JOIN Empresas
                                          ON  SolicitacaoCaixaObra.Empresa_SolCx = Empresas.Codigo_emp
                                    INNER JOIN Obras
                                          ON  SolicitacaoCaixaObra.Empresa_SolCx = Obras.Empresa_obr
                                          AND SolicitacaoCaixaObra.Obra_SolCx = Obras.cod_obr
                                    INNER JOIN InsumosGeral
                                          ON  InsumosGeral.Cod_ins = SolicitacaoCaixaObra.CodIns_SolCx
                                    LEFT JOIN AprovacaoCaixaObra
                                          ON  AprovacaoCaixaObra.Num_SolCx = SolicitacaoCaixaObra.Num_SolCx
                             WHERE  CodPes_SolCx = {codigoFornecedor}"

            Return repo.ToList(Of DetalheSolicitacaoCXO)(query)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same projection as the supplier list, narrowed to one request. The obra code has its single
    ''' quotes doubled before it is embedded. If several approval rows exist, the join yields one
    ''' row per approval and only the first is returned. With no rows, the result is Nothing.
    ''' </summary>
    Public Function ConsultarSolicitacaoDetalheCxoPorFornecedor(codigoFornecedor As Integer, codigoEmpresa As Integer, codigoObra As String, codigoSolicitacao As Integer) As DetalheSolicitacaoCXO
        Try
            Dim repo As New SolicitacaoCaixaObra

            Dim query = $"SELECT SolicitacaoCaixaObra.Num_SolCx					AS NumeroSolicitacao,
                                    SolicitacaoCaixaObra.Empresa_SolCx				AS CodigoEmpresa,
                                    Empresas.Desc_emp								AS Empresa,
                                    SolicitacaoCaixaObra.Obra_SolCx					AS CodigoObra,
                                    Obras.descr_obr									AS Obra,
                                    SolicitacaoCaixaObra.Valor_SolCx				AS Valor,
                                    SolicitacaoCaixaObra.DtVencimento_SolCx			AS DataVencimento,
                                    COALESCE(AprovacaoCaixaObra.Status_ApCx, -1)	AS Situacao,
                                    SolicitacaoCaixaObra.CodIns_SolCx		        AS CodigoInsumo,
                                    InsumosGeral.Descr_ins					        AS Insumo,
                                    SolicitacaoCaixaObra.DtAlteracao_SolCx	        AS DataCadastro,
                                    SolicitacaoCaixaObra.Observacao_SolCx	        AS Observacao
                             FROM   SolicitacaoCaixaObra
                                    INNER JOIN Empresas
                                          ON  SolicitacaoCaixaObra.Empresa_SolCx = Empresas.Codigo_emp
                                    INNER JOIN Obras
                                          ON  SolicitacaoCaixaObra.Empresa_SolCx = Obras.Empresa_obr
                                          AND SolicitacaoCaixaObra.Obra_SolCx = Obras.cod_obr
                                    INNER JOIN InsumosGeral
                                          ON  InsumosGeral.Cod_ins = SolicitacaoCaixaObra.CodIns_SolCx
                                    LEFT JOIN AprovacaoCaixaObra
                                          ON  AprovacaoCaixaObra.Num_SolCx = SolicitacaoCaixaObra.Num_SolCx
                             WHERE  CodPes_SolCx = {codigoFornecedor} AND 
                                    Empresa_SolCx = {codigoEmpresa} AND
                                    Obra_SolCx = '{Replace(codigoObra, "'", "''")}' AND
                                    SolicitacaoCaixaObra.Num_SolCx = {codigoSolicitacao}"

            Return repo.ToList(Of DetalheSolicitacaoCXO)(query).FirstOrDefault

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same C-minus-others rule as the dashboard's `SaldoAtual`, with no `empresasObras`
    ''' filter. A negative result means non-C entries exceed C entries, which is what the
    ''' reimbursement check in `GravarSolicitacaoCXO` relies on.
    ''' </summary>
    Public Function RetornarSaldoTotalFornecedor(codigoFornecedor As Integer, empresa As Integer, obra As String) As Double
        Try
            Dim listaLancamentos = RetornaLancamentosFornecedor(empresa, obra, codigoFornecedor)

            Dim saldoAtual = listaLancamentos.Sum(Function(x) CDec(IIf(x.Tipo = "C", x.Total, x.Total * -1)))

            Return CDbl(saldoAtual)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the shared instance, so any change a caller makes is seen by later calls on this
    ''' object.
    ''' </summary>
    Public Function RetornaMobileConfig() As AppSettingsModel
        Try
            Return _MobileSettings
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornaInsumos(Optional textoPesquisa As String = "", Optional page As Integer = 0, Optional pageSize As Integer = 0) As InsumosGeraisResponse
        Try

            Dim repo As New InsumosGeral
            Dim dadosReposta As New List(Of InsumosGeraisModel)
            Dim WhereTxt As String = ""
            Dim whereGeral As String = ""

            If page <> 0 Then
                whereGeral = $"
                    DECLARE @page as int
                    SET @page = {page - 1}
                    SELECT Codigo, Descricao, CodigoCategoria, Categoria, Preco, Unidade, TotalPage, CAP, DescCAP FROM
                    ("
            End If

            ' Keeps active, confirmed items that have a CAP. `Unidade` prefers the item's default
            ' unit from `UnidInsumoGeral` and falls back to `Unid_ins`. `COUNT(*) OVER()` counts
            ' every filtered row, not just one page.
            whereGeral &= $"SELECT Cod_ins	                        AS Codigo,
                                Descr_ins								AS Descricao,
                                Categ_ins								AS CodigoCategoria,
                                COALESCE(ci.Desc_cger, 'SEM CATEGORIA')	AS Categoria,
                                InsumosGeral.preco_ins		            AS Preco,
                                ISNULL(UnidInsumoGeral.CodUn_UnIns, InsumosGeral.Unid_ins)         AS Unidade,
                                ROW_NUMBER()   OVER(ORDER BY ci.Desc_cger, Cod_ins ASC)   AS RowN,
	                            COUNT(*) OVER() AS TotalPage,
                                CAP.Codigo_cger AS CAP,
                                CAP.Desc_cger AS DescCap
                        FROM   InsumosGeral
                               INNER JOIN CAP
                                     ON  CAP.Codigo_cger = InsumosGeral.Cap_ins
                               LEFT  JOIN CategoriasDeInsumo  AS ci
                                     ON  ci.Codigo_cger = InsumosGeral.Categ_ins
                               LEFT JOIN UnidInsumoGeral 
				                     ON InsumosGeral.Cod_ins = CodIns_UnIns 
				                     AND Padrao_UnIns = 1
                        WHERE AtInat_ins = '0' AND Conf_ins = '1' AND CAP.Codigo_cger IS NOT NULL"

            ' In this mode, items without a category are excluded.
            If _MobileSettings.PlanejadoVsRealizado Then
                whereGeral &= " AND ci.Desc_cger IS NOT NULL "
            End If

            ' Single quotes are doubled before embedding. % and _ in the text still act as LIKE
            ' wildcards. The match is on code or description.
            If Not String.IsNullOrEmpty(textoPesquisa) Then
                Dim textoSeguro As String = textoPesquisa.Replace("'", "''")
                WhereTxt = $" AND (Cod_ins LIKE '%{textoSeguro}%' OR Descr_ins LIKE '%{textoSeguro}%') "
            End If

            ' Appended before the closing parenthesis, so the search filters the rows before
            ' `ROW_NUMBER` and `COUNT` are computed.
            If Not String.IsNullOrEmpty(WhereTxt) Then
                whereGeral = $"{whereGeral} {WhereTxt}"
            End If

            ' With `page` set and `pageSize` 0, the range becomes 1 to 0 and no rows come back.
            If page <> 0 Then
                whereGeral &= ") as A WHERE A.RowN >= 1+" & pageSize.ToString & "*@page AND A.RowN <= " & pageSize.ToString & "+" & pageSize.ToString & "*@page"
            End If

            Dim resultado As New InsumosGeraisResponse
            resultado.Lista = repo.ToList(Of InsumosGeraisModel)(whereGeral)
            resultado.Page = page

            ' When nothing is found or paging is off (`pageSize` 0), `TotalPage` is reported as 1.
            If resultado.Lista.Count > 0 AndAlso pageSize > 0 Then
                resultado.TotalPage = Math.Ceiling(resultado.Lista.Item(0).TotalPage / pageSize)
            Else
                resultado.TotalPage = 1
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Delegates to the manager for the period and converts its Double result to Decimal.
    ''' </summary>
    Public Function RetornaSaldo(fornecedor As Integer, empresa As Integer, obra As String, periodoInicio As Date, periodoFim As Date) As Decimal
        Try
            Dim saldo As Double = _Gerenciadora.RetornaSaldo(fornecedor, empresa, obra, periodoInicio, periodoFim)

            Return CDec(saldo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs all refusals in one thread transaction, and any exception rolls them all back. For each
    ''' request it writes a refusal and clears the reimbursement link on the ledger entries tied to
    ''' it. Only the last item's result is returned, and a non-successful result does not stop the
    ''' loop. An empty list commits nothing and returns a default result.
    ''' </summary>
    Public Function RecusarSolicitacao(recusaSolicitacao As List(Of RecusaAprovacaoCaixaObraDTO)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim aprovacao As New AprovacaoCaixaObraInfo
        Dim aprovacaoGer As New GerAprovacaoCaixaObra
        Dim caixaObraGer As New GerSolicitacaoCaixaObra
        Dim listaCaixaObra As New List(Of CaixaObraInfo)

        ' Obtained outside the Try so the Catch can roll it back.
        Dim transacao = TransactionMgr.ThreadTransactionMgr()
        Try
            transacao.BeginTransaction()

            For Each itemRecusa In recusaSolicitacao
                'Iremos buscar o lançamento de caixa de origem, pois caso já exista a recusa
                'e este reembolso for excluido, iremos excluir o vinculo da recusa com o mesmo
                listaCaixaObra = caixaObraGer.BuscarListaCaixaObraVinculadoSolicitacao(itemRecusa.Num_SolCx)

                aprovacao = New AprovacaoCaixaObraInfo
                aprovacao.Num_SolCx = itemRecusa.Num_SolCx
                ' The process fields stay null on a refusal. Only `AprovarSolicitacao` fills them.
                aprovacao.SetColumnNull("NumProc_ApCx")
                aprovacao.SetColumnNull("EmpresaProc_ApCx")
                aprovacao.SetColumnNull("ObraProc_ApCx")
                aprovacao.Usuario_ApCx = itemRecusa.Usuario_ApCx
                ' A status of 1 marks a refusal, which the supplier queries report as `Situacao`
                ' 1.
                aprovacao.Status_ApCx = 1
                aprovacao.Data_ApCx = Date.Now

                resultado = aprovacaoGer.RecusarSolicitacaoCxObra(aprovacao)

                If listaCaixaObra.Count > 0 Then

                    ' A repository is opened per request and disposed once its linked entries have
                    ' been unlinked.
                    Using caixaRepo As New CaixaObra
                        listaCaixaObra.ForEach(Sub(i)
                                                   i.SetColumnNull("SolReembolso_Cx")
                                                   caixaRepo.Alter(i)
                                               End Sub)
                    End Using
                End If
            Next

            transacao.CommitTransaction()

            Return resultado
        Catch ex As Exception
            transacao.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts an approval row with status 0, linked to the payment process, empresa and obra.
    ''' `Num_ApCx` is read after the insert for the message. This runs outside any explicit
    ''' transaction.
    ''' </summary>
    Public Function AprovarSolicitacao(empresa As Integer, obra As String, numeroProcesso As Integer, numeroSolicitacao As Integer, usuarioAprovacao As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim aprovacaoCaixaObraRepo As New AprovacaoCaixaObra
            Dim aprovacaoCaixaObraInfo As New AprovacaoCaixaObraInfo

            aprovacaoCaixaObraInfo.EmpresaProc_ApCx = empresa
            aprovacaoCaixaObraInfo.ObraProc_ApCx = obra
            aprovacaoCaixaObraInfo.Num_SolCx = numeroSolicitacao
            aprovacaoCaixaObraInfo.NumProc_ApCx = numeroProcesso
            aprovacaoCaixaObraInfo.Usuario_ApCx = usuarioAprovacao
            aprovacaoCaixaObraInfo.Status_ApCx = 0
            aprovacaoCaixaObraInfo.Data_ApCx = Date.Now

            aprovacaoCaixaObraRepo.Insert(aprovacaoCaixaObraInfo)

            Return New ResultadoExecucao With {.Sucesso = True, .Mensagem = aprovacaoCaixaObraInfo.Num_ApCx}
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
