' Builds the linked payment processes that go with a main payment request, and records incoming
' invoices against payment processes. The entry builder first reads an invoice emission date from
' the request's parcels. It then calls a discount builder and, for TipoItem 2, a withholding
' builder. Each builder makes one process per entry, with one item, one parcel and one discount
' line, and both share one running discount number. Both read the site's bank data and the company
' provisioning setting before their loop, and both copy every main item's VinculoPL links into
' each process. The public action checks, in order, that the request exists, the site exists, the
' user has access and permission, and the request is valid; only then does it fill an invoice DTO
' and write it.
Imports System.Net
Imports System.Web.Http
Imports System.Web.Http.Description
Imports System.Web.UI
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Core.Injector
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Guardiao.Rest.ProcessoPagamento.Filters
Imports Talledex.UAU.Guardiao.Rest.ProcessoPagamento.Request
Imports Talledex.UAU.Guardiao.Rest.ProcessoPagamento.Response
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio._PVCasamento
Imports System.Linq
Imports UAUADODB
Imports Talledex.UAU.Comp.ProcessoPagamento
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models


Namespace ProcessoPagamento
Partial Public Class ProcessoPagamentoController

    Inherits ApiController

#Region "Processo Vinculado"

    ''' <summary>
    ''' Builds every linked process for a payment request: first the explicit linked discounts,
    ''' then, for TipoItem 2, one process per tax withholding. A Nothing request returns the list of
    ''' a fresh, empty process.
    ''' </summary>
    Private Function MontarDadosProcessoVinculado(oProcessoPagamento As Models.ProcessoPagamento.GravarProcessoRequest, usuario As String, codigoServicoFiscal As Integer, numeroUltimoDesconto As Integer) As List(Of Comp.ProcessoPagamento)
        ' Used only as a holder. Its ListaProcessoVinculado is replaced by the discount builder's
        ' result and then extended with withholdings, and that same list is what the method
        ' returns.
        Dim oCompProcesso As New Comp.ProcessoPagamento
        ' Running discount number. It starts at the caller's last used number and is advanced only
        ' just before the withholding step, by the count of discount links built.
        Dim numDesconto = numeroUltimoDesconto
        ' Process type passed unchanged to both builders, which write it into the header of every
        ' linked process they create.
        Dim tipoProcesso = 3
        ' Stays False unless the request's parameter carries a value, which is then copied below.
        Dim vincularDocFiscalTodosProc As Boolean
        ' One record object is reused for every parcel lookup in the loop below, so only the state
        ' of the latest load counts.
        Dim infoProcessoVinculado As New NotasFiscaisEnt
        Dim gerenciadorProcVinculado As New GerNotaFiscalEntrada
        ' Keeps its initial value unless a parcel's fiscal document is found below. Whatever it
        ' holds is passed on to the withholding calculation.
        Dim dataEmissaoNF = ""
        Try
            If Not IsNothing(oProcessoPagamento) Then
                '-------- Recuperar a data de emissão da NF para validar as retenções -----'
                For Each parcela In oProcessoPagamento.Parcelas
                    ' Parcels without a fiscal document are skipped. A request whose parcels all
                    ' lack one never triggers a lookup.
                    If Not IsNothing(parcela.DocumentoFiscal) Then
                        ' The lookup key is the request's company plus the parcel's note number.
                        ' RowCount is checked right after each load, so only a parcel whose number
                        ' finds a row supplies the date.
                        infoProcessoVinculado.LoadByPrimaryKey(oProcessoPagamento.Empresa, parcela.DocumentoFiscal.NumeroNota)
                        If infoProcessoVinculado.RowCount > 0 Then
                            ' The emission date is kept as text. It goes unchanged to the
                            ' withholding builder, which forwards it to the tax calculation
                            ' together with the gross value.
                            dataEmissaoNF = infoProcessoVinculado.DataEmis_nfe
                            ' The first parcel with a matching document wins, and later parcels
                            ' are never looked up.
                            Exit For
                        End If
                    End If
                Next
                ' Left as False, the Boolean default, when the parameter is not given.
                If Not IsNothing(oProcessoPagamento.Parametro.VincularDocFiscalTodosProcessos) Then
                    ' This flag goes to both builders. Each builder sets it on every linked
                    ' process it creates.
                    vincularDocFiscalTodosProc = oProcessoPagamento.Parametro.VincularDocFiscalTodosProcessos
                End If
                ' When no linked discounts are sent, ListaProcessoVinculado stays as the holder
                ' created it. The withholding step below then adds to that same list.
                If Not IsNothing(oProcessoPagamento.DescontoVinculado) Then
                    ' Linked discounts are numbered from numeroUltimoDesconto + 1, in the order of
                    ' DescontoVinculado.
                    oCompProcesso.ListaProcessoVinculado = MontarDadosProcessoVinculado(oProcessoPagamento.Empresa, oProcessoPagamento.Obra, oProcessoPagamento.CodigoFornecedor, tipoProcesso, oProcessoPagamento.DescontoVinculado, oProcessoPagamento.Itens, usuario, vincularDocFiscalTodosProc, numeroUltimoDesconto)
                End If

                ' Tax withholding processes are built only when TipoItem is 2, on the sum of all
                ' item values.
                If oProcessoPagamento.TipoItem = 2 Then
                    ' Numbering continues after the linked discounts built above, so discount and
                    ' withholding numbers do not collide. For example, if the last discount number
                    ' is 4 and two linked discounts take 5 and 6, numDesconto becomes 4 + 2 = 6
                    ' here and the first withholding takes 7.
                    numDesconto = numDesconto + oCompProcesso.ListaProcessoVinculado.Count
                    ' Withholdings are appended after the linked discounts, so the returned list
                    ' always holds discounts first and taxes second.
                    oCompProcesso.ListaProcessoVinculado.AddRange(
                       MontarDadosProcessoVinculadoItemServico(
                            oProcessoPagamento.Empresa,
                            oProcessoPagamento.Obra,
                            oProcessoPagamento.CodigoFornecedor,
                            codigoServicoFiscal,
                            oProcessoPagamento.Itens.Sum(Function(x)
                                                             ' Gross service value is the sum of quantity times
                                                             ' price. For example, items of 3 x 10.00 and 1 x
                                                             ' 5.50 give 35.50.
                                                             Return x.Quantidade * x.Preco
                                                         End Function),
                            codigoMunicipio:=IIf(IsNothing(oProcessoPagamento.Parametro.CodigoMunicipio), 0, oProcessoPagamento.Parametro.CodigoMunicipio),
                            tipoProcesso,
                            oProcessoPagamento.Itens,
                            usuario,
                            numDesconto,
                            vincularDocFiscalTodosProc,
                            dataEmissaoNF
                        )
                    )
                End If
            End If
            ' One list object covers every outcome. It is filled by the builders, or left as the
            ' holder made it when neither step runs, or returned at once when the request is
            ' Nothing.
            Return oCompProcesso.ListaProcessoVinculado
        Catch ex As Exception
            ' Rethrows with the original stack trace. The public action turns it into a server
            ' error.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one linked process per requested discount. Each has one item, one parcel and one
    ''' discount entry, all carrying the same value.
    ''' </summary>
    Private Function MontarDadosProcessoVinculado(empresa As Short,
                                                  obra As String,
                                                  fornecedor As Integer,
                                                  tipoProcesso As Integer,
                                                  listaDescontoVinculado As List(Of Models.ProcessoPagamento.ProcessoVinculado),
                                                  listaItensProc As List(Of Models.ProcessoPagamento.ItensProcesso),
                                                  usuario As String,
                                                  vincularDocFiscalTodosProc As Boolean,
                                                  numeroUltimoDesconto As Integer) As List(Of Comp.ProcessoPagamento)

        ' Declared without New because each loop pass gives it a fresh instance, and the Finally
        ' block clears it.
        Dim oCompProcesso As Comp.ProcessoPagamento
        ' Gathers every built linked process. Only its ListaProcessoVinculado leaves the method.
        Dim oCompProcessoPrincipal As New Comp.ProcessoPagamento
        Dim oCompObras As New GerObras
        Dim oGerProcessoPagamento As New GerProcessoPagamento
        Dim gerInsumo As New GerInsumosGeral
        ' Replaced by the site lookup below. Its convenio field is read for every parcel, whether
        ' or not the lookup found a row.
        Dim infoObras As New Obras
        Dim oDadosProcInfo As New Dados_ProcInfo
        Dim oDadosProcParamInfo As New DadosProcParamInfo
        Dim oParcelaProcInfo As New Parc_ProcInfo
        Dim oItensProcInfo As New ItensProcessoPagamento
        Dim oOutrosacrescDescontosinfo As New AcrescDesc_ProcInfo
        ' Unit of the current discount's input, looked up again on every pass.
        Dim codUnid = String.Empty
        Dim valorParc As Double
        ' Sent as the retention type for every discount link. It is kept apart from the literal 1
        ' sent as tipoModelo to MontarAcrescDescProc.
        Dim tipoModelo = 12
        ' Local copy, so the caller's value is left as it was. It advances by one for each
        ' discount entry.
        Dim numDesconto = numeroUltimoDesconto
        Dim oConfiguracoes As New GerConfiguracoesUAU
        ' Bank number and account keep their type defaults until the site lookup fills them. Every
        ' parcel built in this method then uses the same pair.
        Dim numeroBancoPg As Integer
        Dim contaBancoPg As String = String.Empty
        ' Provisioning type derived once per call from the company configuration and applied to
        ' every parcel built here.
        Dim tipoProvisao As Byte

        Try
            ' One site lookup serves all discount entries, since every process built here shares
            ' the same company and site.
            infoObras = oCompObras.ConsultarObras(empresa, obra)
            ' If the site is not found, the bank number and account keep their defaults.
            If infoObras.RowCount > 0 Then
                numeroBancoPg = infoObras.NumeroBancoPg_obr
                contaBancoPg = infoObras.ContaBancoPg_obr
            End If

            ' Reads the company setting named WProvisionamento, with an empty default. The
            ' comparisons below match the exact text, so for example a setting of "3" also leads
            ' to type 2.
            Dim ProvisaoPorProcesso = oConfiguracoes.ConsultaConfigEmpresa(empresa, "WProvisionamento", "")
            ' Any value other than "0" or "1", including a missing setting, falls back to
            ' per-parcel provisioning.
            If ProvisaoPorProcesso = "0" Then
                tipoProvisao = 0 ' Por item
            ElseIf ProvisaoPorProcesso = "1" Then
                tipoProvisao = 1 ' Por classificação 
            Else
                tipoProvisao = 2 ' Por Parcela
            End If


            ' Processes are built in the order of listaDescontoVinculado. An empty list returns
            ' the holder's list with nothing added. The list itself must not be Nothing, and the
            ' entry method checks for that before calling.
            For Each item In listaDescontoVinculado
                ' Every working object is made again on each pass, so no item, parcel or discount
                ' from an earlier entry leaks into the next process.
                oCompProcesso = New Comp.ProcessoPagamento()
                oDadosProcInfo = New Dados_ProcInfo()
                oDadosProcParamInfo = New DadosProcParamInfo()
                oParcelaProcInfo = New Parc_ProcInfo()
                oItensProcInfo = New ItensProcessoPagamento()
                oOutrosacrescDescontosinfo = New AcrescDesc_ProcInfo()
                ' This single value feeds the item price, the parcel value and the discount value,
                ' so the three always agree.
                valorParc = MetodosGerais.ArredN(item.Valor, 2)
                ' Incremented before use, so the first discount gets numeroUltimoDesconto + 1.
                numDesconto = numDesconto + 1
                ' The unit comes from the catalog record of the discount's input code, not from
                ' the request, and is written into the item below.
                codUnid = gerInsumo.ConsultarUnidInsumoGeral(item.ItemProcesso)
                ' The header takes its supplier and fiscal site from each discount entry, while
                ' company, site and user come from the caller. Status E, the current time and zero
                ' order, accounting and check numbers are fixed for every link.
                oDadosProcInfo = oGerProcessoPagamento.MontarDadosProc(empresa:=empresa,
                                                                                choqueProv:=0,
                                                                                obra:=obra,
                                                                                usuario:=usuario,
                                                                                codigoFornecedor:=item.CodigoFornecedor,
                                                                                dataProcesso:=Date.Now,
                                                                                numeroPedido:=0,
                                                                                tipoProcesso:=tipoProcesso,
                                                                                status:="E",
                                                                                codigoObraPorFatura:=item.ObraFiscal,
                                                                                indicador:="Null",
                                                                                numeroDocCtb:=0,
                                                                                numeroLoteCtb:=0,
                                                                                numeroChoGerado:=0,
                                                                                codUsuApr:=0)
                ' The header is set first, before parameters, item, parcel and discount are
                ' attached to the same process.
                oCompProcesso.Dados_proc = oDadosProcInfo
                ' Discount links always use tipoModelo as the retention type. Tax links use the
                ' type returned for each withholding.
                oDadosProcParamInfo = oGerProcessoPagamento.MontarDadosProcParam(empresa:=empresa, obra:=obra, tipoRetencao:=tipoModelo)
                ' Parameters carry only company, site and the fixed retention type. No tax rate,
                ' service or tax code is given here.
                oCompProcesso.DadosProcParam = oDadosProcParamInfo
                ' Every linked process carries the caller's flag unchanged.
                oCompProcesso.vincularDocFiscalTodosProcesso = vincularDocFiscalTodosProc

                ' Quantity 1 with the whole value as the unit price makes the item total equal the
                ' parcel value.
                oItensProcInfo.Itens_proc = oGerProcessoPagamento.MontarItensProc(empresa:=empresa,
                                                                                  obra:=obra,
                                                                                  numeroPedido:=0,
                                                                                  codigoInsumo:=item.ItemProcesso,
                                                                                  codigoServico:=-1,
                                                                                  quantidade:=1.0,
                                                                                  totalPrecoUnitario:=valorParc,
                                                                                  cap:=item.Cap,
                                                                                  unidade:=codUnid,
                                                                                  codigoResumo:=0.0,
                                                                                  categoriaMovimentacaoFinanceira:=item.CategoriaMovimentacaoFinanceira)
                ' Every linked item is given item type 2, whatever the main request's TipoItem is.
                oItensProcInfo.tipoItem = 2
                ' Added before the parcel and the discount, so each process holds exactly one
                ' item, one parcel and one discount entry.
                oCompProcesso.AdicionarItensProcesso(oItensProcInfo)

                ' Always a single parcel, number 1, with parcel date and due date both set to the
                ' discount's due date.
                oParcelaProcInfo = oGerProcessoPagamento.MontarParcProc(empresa:=empresa,
                                                                                obra:=obra,
                                                                                numeroPedido:=0,
                                                                                numeroParcela:=1,
                                                                                dataParcela:=item.DataVencimento,
                                                                                dataVencParc:=item.DataVencimento,
                                                                                valor:=valorParc,
                                                                                tipoProv:=tipoProvisao,
                                                                                perDescontoAutorizado:=0.0,
                                                                                ativo:=0,
                                                                                bancoPg:=numeroBancoPg,
                                                                                contaBanco:=contaBancoPg,
                                                                                levarTipoServicoPagto:="",
                                                                                possuiMult:=0,
                                                                                entrCsMult:="",
                                                                                codUsuEntrCsMult:="",
                                                                                saidaCsMult:="",
                                                                                codUsuSaidaCsMult:="",
                                                                                liberada:="",
                                                                                ordem:=0,
                                                                                codChgEspeciais:="",
                                                                                chqNominal:=item.Nominal,
                                                                                porContraParc:=0.0,
                                                                                PercTxAdm:=0.0,
                                                                                tipoTitulo:=0,
                                                                                codBarrasCB:="",
                                                                                mensagemBCB:="",
                                                                                codBarrasLD:="",
                                                                                codigoObraFatura:=item.ObraFiscal,
                                                                                numeroNotaFiscal:="",
                                                                                tipoFatura:="",
                                                                                tipoCategoriaFinanceira:=item.CategoriaMovimentacaoFinanceira,
                                                                                convenioBanco:=infoObras.ConvenioBancoPg_obr,
                                                                                contabilizacaoPagar:=item.HistoricoLancamentoContabilPagar,
                                                                                contabilizacaoPaga:=item.HistoricoLancamentoContabilPago,
                                                                                considerarInadimplencia:=False,
                                                                                dataCriacaoParcela:=Nothing)
                ' Bank number, account and convenio come from the site found before the loop.
                ' Supplier, nominal payee, fiscal site, category and accounting histories come
                ' from the discount entry.
                oCompProcesso.AdicionarParcProc(oParcelaProcInfo)

                ' numParcela 1 ties the discount to the single parcel built above.
                oOutrosacrescDescontosinfo = oGerProcessoPagamento.MontarAcrescDescProc(empresa:=empresa,
                                                                       obra:=obra,
                                                                       numDesconto:=numDesconto,
                                                                       numNota:=0,
                                                                       numParcela:=1,
                                                                       tipoValor:=1,
                                                                       tipoDesc:=1,
                                                                       descricao:=item.Descricao,
                                                                       valor:=valorParc,
                                                                       dataVenc:=item.DataVencimento,
                                                                       cap:=item.Cap,
                                                                       codImposto:=0,
                                                                       taxaImposto:=1,
                                                                       codServico:="",
                                                                       codUsuAlt:=usuario,
                                                                       tipoModelo:=1,
                                                                       dataContabilizacao:=Date.Now,
                                                                       hist:=item.HistoricoLancamentoContabilPagar,
                                                                       entraComposicaoRetencao:=1,
                                                                       ValPorIndicador:=False)
                ' The discount entry uses the running number set at the top of the pass. For
                ' example, with a last used number of 4, the third discount entry gets 7.
                oCompProcesso.AdicionarDescontoProcesso(oOutrosacrescDescontosinfo)
                ' Every linked process gets the VinculoPL links of every item in the main request,
                ' not just those of one item. Each item's VinculoPL must not be Nothing, and
                ' AutoMapper must have a map from VinculoPL to ProcVincInfo, or this line throws.
                For Each processo As Models.ProcessoPagamento.ItensProcesso In listaItensProc
                    oCompProcesso.listaProcVinc.AddRange(processo.VinculoPL.AsEnumerable().Select(Function(x) AutoMapper.Mapper.Map(Of Models.ProcessoPagamento.VinculoPL, ProcVincInfo)(x)).ToList())
                Next
                ' The holder process only gathers the linked processes. Its list is what the
                ' caller receives.
                oCompProcessoPrincipal.AdicionarProcessoVinculado(oCompProcesso)
            Next

            ' The entry method assigns this list over its own holder's list. Anything that list
            ' held before is therefore dropped, and the discounts come first.
            Return oCompProcessoPrincipal.ListaProcessoVinculado

        Catch ex As Exception
            ' Rethrows unchanged, so the entry method, and then the public action, see the
            ' original exception.
            Throw
        Finally
            ' Clearing these locals does not touch the returned list, which belongs to
            ' oCompProcessoPrincipal.
            oCompProcesso = Nothing
            oDadosProcInfo = Nothing
            oDadosProcParamInfo = Nothing
            oParcelaProcInfo = Nothing
            oItensProcInfo = Nothing
            oOutrosacrescDescontosinfo = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds one linked process per tax withholding that the fiscal service code yields for the
    ''' gross service value. numDesconto is the last number already used.
    ''' </summary>
    Private Function MontarDadosProcessoVinculadoItemServico(empresa As Short,
                                                  obra As String,
                                                  fornecedor As Integer,
                                                  codigoServicoFiscal As Integer,
                                                  valorTotalServico As Double,
                                                  codigoMunicipio As Integer,
                                                  tipoProcesso As Integer,
                                                  listaItensProc As List(Of Models.ProcessoPagamento.ItensProcesso),
                                                  usuario As String,
                                                  numDesconto As Integer,
                                                  vincularDocFiscalTodosProc As Boolean,
                                                  dataEmissaoNF As String) As List(Of Comp.ProcessoPagamento)

        ' Computes the withholdings that the fiscal service code yields for the gross value.
        Dim oGerCodigoServicos As New GerCodigoServicos
        Dim oGerProcessoPagamento As New GerProcessoPagamento
        ' Filled by the tax calculation. Each element becomes one linked process.
        Dim infoDescontoImposto As DescontoImpostoCodigoServicoFiscal()
        ' Created with New, unlike in the discount builder, because its list is the result of the
        ' early return below.
        Dim oCompProcesso As New Comp.ProcessoPagamento
        Dim oCompProcessoPrincipal As New Comp.ProcessoPagamento
        Dim oCompObras As New GerObras
        Dim infoObras As New Obras
        Dim gerInsumo As New GerInsumosGeral
        ' Passed into the calculation, which can fill it. A non-empty value stops the method
        ' before any process is built.
        Dim descObra As String = String.Empty
        Dim oDadosProcInfo As New Dados_ProcInfo
        Dim oDadosProcParamInfo As New DadosProcParamInfo
        Dim oParcelaProcInfo As New Parc_ProcInfo
        Dim oItensProcInfo As New ItensProcessoPagamento
        Dim oOutrosacrescDescontosinfo As New AcrescDesc_ProcInfo
        ' Holds the payment code built for the current withholding.
        Dim oCodigoImpostoInfo As New CodigoImpostoInfo
        Dim numBancoPg As Integer
        Dim contaBancoPg As String = String.Empty
        Dim oConfiguracoes As New GerConfiguracoesUAU
        ' Holds the provisioning type 0, 1 or 2 derived below, applied to every parcel built here.
        Dim ProvisaoPorProcesso As Byte

        Try
            ' Company-level switch read once, before the calculation, and passed to it unchanged.
            Dim gerarRetencoesPeloValorDaNotaFiscal = oGerProcessoPagamento.GerarRetencoesPeloValorDaNF(empresa)
            ' The calculation gets the supplier, the gross value summed by the entry method and a
            ' search date text built from the current year. It also gets the municipality, which
            ' is 0 when none was sent, and the emission date. It runs before the site and
            ' configuration lookups, so an early return skips both.
            infoDescontoImposto = oGerCodigoServicos.CalcularDescontoRetencaoImpostoCodigoServico(codEmp:=empresa,
                                                                   codObr:=obra,
                                                                   codFor:=fornecedor,
                                                                   codServ:=codigoServicoFiscal,
                                                                   tpNota:=TipoNotaFiscais.OutraMedicao,
                                                                   vlBruto:=valorTotalServico,
                                                                   stDtPesquisa:="01/01/" + Format(Date.Now, "yyyy"),
                                                                   codMun:=codigoMunicipio,
                                                                   descObr:=descObra,
                                                                   processoBaseado:=False,
                                                                   origem:="",
                                                                   gerarRetencoesPeloValorDaNF:=gerarRetencoesPeloValorDaNotaFiscal,
                                                                   datEmisNF:=dataEmissaoNF)

            ' descObra starts empty and can only be filled by the call above. When it comes back
            ' non-empty, no withholding process is built, and the list of the fresh, untouched
            ' process is returned before any site or configuration lookup.
            If Not String.IsNullOrEmpty(descObra) Then
                Return oCompProcesso.ListaProcessoVinculado
            End If

            ' Same site lookup as in the discount builder. A missing site leaves the bank number
            ' and account at their defaults.
            infoObras = oCompObras.ConsultarObras(empresa, obra)
            If infoObras.RowCount > 0 Then
                numBancoPg = infoObras.NumeroBancoPg_obr
                contaBancoPg = infoObras.ContaBancoPg_obr
            End If

            ' Same WProvisionamento rule as in the discount builder: "0" gives 0, "1" gives 1, any
            ' other text gives 2.
            Dim ProvisaoPorProcesso2 = oConfiguracoes.ConsultaConfigEmpresa(empresa, "WProvisionamento", "")
            If ProvisaoPorProcesso2 = "0" Then
                ProvisaoPorProcesso = 0 ' Por item
            ElseIf ProvisaoPorProcesso2 = "1" Then
                ProvisaoPorProcesso = 1 ' Por classificação 
            Else
                ProvisaoPorProcesso = 2 ' Por Parcela
            End If


            ' infoDescontoImposto must not be Nothing here. An empty array returns the holder's
            ' list with nothing added.
            For Each dadosImposto In infoDescontoImposto
                ' Fresh objects for each withholding, as in the discount builder, so each process
                ' carries only its own tax data.
                oCompProcesso = New Comp.ProcessoPagamento()
                oDadosProcInfo = New Dados_ProcInfo()
                oDadosProcParamInfo = New DadosProcParamInfo()
                oParcelaProcInfo = New Parc_ProcInfo()
                oItensProcInfo = New ItensProcessoPagamento()
                oOutrosacrescDescontosinfo = New AcrescDesc_ProcInfo()

                ' Continues from the number passed in. For example, if the entry method passes 6,
                ' two withholdings take 7 and 8.
                numDesconto = numDesconto + 1

                ' The item's unit and financial category come from the input record, while the
                ' parcel's category comes from dadosImposto.CodigoCmf.
                Dim InsumoGeral = gerInsumo.ConsultarInsumosGeralPorChave(dadosImposto.ItemProcesso)

                ' Supplier and fiscal site come from the calculated withholding. The caller's
                ' supplier is used only as an input to the calculation.
                oDadosProcInfo = oGerProcessoPagamento.MontarDadosProc(empresa:=empresa,
                                                      choqueProv:=0,
                                                      obra:=obra,
                                                      usuario:=usuario,
                                                      codigoFornecedor:=dadosImposto.CodFornecedor,
                                                      dataProcesso:=Date.Now,
                                                      numeroPedido:=0,
                                                      tipoProcesso:=tipoProcesso,
                                                      status:="E",
                                                      codigoObraPorFatura:=dadosImposto.CodObraFiscal,
                                                      indicador:="Null",
                                                      numeroDocCtb:=0,
                                                      numeroLoteCtb:=0,
                                                      numeroChoGerado:=0,
                                                      codUsuApr:=0)
                ' Header first, as in the discount builder, before parameters, item, parcel,
                ' discount and payment code.
                oCompProcesso.Dados_proc = oDadosProcInfo

                ' Unlike the discount links, the parameters carry the tax type, rate, service code
                ' and tax code of this withholding.
                oDadosProcParamInfo = oGerProcessoPagamento.MontarDadosProcParam(empresa:=empresa, obra:=obra, tipoRetencao:=dadosImposto.TipoDesconto, taxaImposto:=dadosImposto.TaxaImposto, codServ:=codigoServicoFiscal, codigoImposto:=dadosImposto.CodImposto)
                ' These parameters are the only place where this link's retention type, rate,
                ' service and tax code are stored.
                oCompProcesso.DadosProcParam = oDadosProcParamInfo
                ' The same flag as on the discount links, so every linked process of one request
                ' agrees on it.
                oCompProcesso.vincularDocFiscalTodosProcesso = vincularDocFiscalTodosProc

                ' The item price equals the tax value with quantity 1. The unit and category come
                ' from the catalog record looked up above.
                oItensProcInfo.Itens_proc = oGerProcessoPagamento.MontarItensProc(empresa:=empresa,
                                                                     obra:=obra,
                                                                     numeroPedido:=0,
                                                                     codigoInsumo:=dadosImposto.ItemProcesso,
                                                                     codigoServico:=-1,
                                                                     quantidade:=1.0,
                                                                     totalPrecoUnitario:=dadosImposto.ValorImposto,
                                                                     cap:=dadosImposto.Cap,
                                                                     unidade:=InsumoGeral.Unid_ins,
                                                                     codigoResumo:=0.0,
                                                                     categoriaMovimentacaoFinanceira:=InsumoGeral.CategMovFin_ins)
                ' Marked with item type 2, like the discount links.
                oItensProcInfo.tipoItem = 2
                ' One item per withholding, added before its parcel and discount.
                oCompProcesso.AdicionarItensProcesso(oItensProcInfo)

                ' A single parcel 1 for the tax value, dated on the withholding's due date. It
                ' uses the bank data and provisioning type read before the loop, and the parcel
                ' category is CodigoCmf from the calculation.
                oParcelaProcInfo = oGerProcessoPagamento.MontarParcProc(empresa:=empresa,
                                                        obra:=obra,
                                                        numeroPedido:=0,
                                                        numeroParcela:=1,
                                                        dataParcela:=dadosImposto.DataVencimento,
                                                        dataVencParc:=dadosImposto.DataVencimento,
                                                        valor:=dadosImposto.ValorImposto,
                                                        tipoProv:=ProvisaoPorProcesso,
                                                        perDescontoAutorizado:=0.0,
                                                        ativo:=0,
                                                        bancoPg:=numBancoPg,
                                                        contaBanco:=contaBancoPg,
                                                        levarTipoServicoPagto:="",
                                                        possuiMult:=0,
                                                        entrCsMult:="",
                                                        codUsuEntrCsMult:="",
                                                        saidaCsMult:="",
                                                        codUsuSaidaCsMult:="",
                                                        liberada:="",
                                                        ordem:=0,
                                                        codChgEspeciais:="",
                                                        chqNominal:=dadosImposto.ChqNominal,
                                                        porContraParc:=0.0,
                                                        PercTxAdm:=0.0,
                                                        tipoTitulo:=0,
                                                        codBarrasCB:="",
                                                        mensagemBCB:="",
                                                        codBarrasLD:="",
                                                        codigoObraFatura:=dadosImposto.CodObraFiscal,
                                                        numeroNotaFiscal:="",
                                                        tipoFatura:="",
                                                        tipoCategoriaFinanceira:=dadosImposto.CodigoCmf,
                                                        convenioBanco:=infoObras.ConvenioBancoPg_obr,
                                                        contabilizacaoPagar:=dadosImposto.HistLancPagar,
                                                        contabilizacaoPaga:=dadosImposto.HistLancPago,
                                                        considerarInadimplencia:=False,
                                                        dataCriacaoParcela:=Nothing)
                ' The parcel value and the discount value below are the same ValorImposto, so the
                ' process nets to the withheld amount.
                oCompProcesso.AdicionarParcProc(oParcelaProcInfo)

                ' The real tax code and rate travel in DadosProcParam. This discount entry always
                ' carries codImposto 0, taxaImposto 1 and the withholding value as a fixed amount
                ' on parcel 1.
                oOutrosacrescDescontosinfo = oGerProcessoPagamento.MontarAcrescDescProc(empresa:=empresa,
                                                           obra:=obra,
                                                           numDesconto:=numDesconto,
                                                           numNota:=0,
                                                           numParcela:=1,
                                                           tipoValor:=1,
                                                           tipoDesc:=1,
                                                           descricao:=dadosImposto.DescricaoDesconto,
                                                           valor:=dadosImposto.ValorImposto,
                                                           dataVenc:=dadosImposto.DataVencimento,
                                                           cap:=dadosImposto.Cap,
                                                           codImposto:=0,
                                                           taxaImposto:=1,
                                                           codServico:="0",
                                                           codUsuAlt:=usuario,
                                                           tipoModelo:=1,
                                                           dataContabilizacao:=Date.Now,
                                                           hist:=dadosImposto.HistLancPagar,
                                                           entraComposicaoRetencao:=1,
                                                           ValPorIndicador:=False)
                ' The discount number increases by one per withholding, after the numbers already
                ' taken by the discount links.
                oCompProcesso.AdicionarDescontoProcesso(oOutrosacrescDescontosinfo)

                ' Attaches the payment code derived from the withholding's TipoPagto.
                oCodigoImpostoInfo = oGerProcessoPagamento.MontarCodigoImposto(dadosImposto.TipoPagto)
                ' Only withholding links get a payment code. Discount links never receive one.
                oCompProcesso.AdicionarCodigoImposto(oCodigoImpostoInfo)

                ' Links of every main-request item are copied, under the same rule as in the
                ' discount builder: each VinculoPL must be set, and a mapping to ProcVincInfo must
                ' exist.
                For Each processo As Models.ProcessoPagamento.ItensProcesso In listaItensProc
                    oCompProcesso.listaProcVinc.AddRange(processo.VinculoPL.AsEnumerable().Select(Function(x) AutoMapper.Mapper.Map(Of Models.ProcessoPagamento.VinculoPL, ProcVincInfo)(x)).ToList())
                Next
                ' The holder collects the processes in calculation order. That order is the order
                ' the entry method appends them after the discounts.
                oCompProcessoPrincipal.AdicionarProcessoVinculado(oCompProcesso)
            Next

            ' The entry method appends this list after the discount links, so withholdings always
            ' come last.
            Return oCompProcessoPrincipal.ListaProcessoVinculado

        Catch ex As Exception
            ' Rethrown unchanged to the entry method, which rethrows it again.
            Throw
        Finally
            oCompProcesso = Nothing
            oDadosProcInfo = Nothing
            oDadosProcParamInfo = Nothing
            oParcelaProcInfo = Nothing
            oItensProcInfo = Nothing
            oOutrosacrescDescontosinfo = Nothing
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Records an incoming invoice against a payment process. Checks run in order: the request
    ''' exists, the company and site exist, the user has access, the user holds permission, then the
    ''' request is validated; only after all pass is anything written.
    ''' </summary>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    <Integracao>
    <Route("GerarNotaFiscal")>
    Public Function GerarNotaFiscal(request As Models.ProcessoPagamento.GerarNotaFiscalRequest) As IHttpActionResult
        ' The authenticated user feeds the access check, the permission check, validation, the DTO
        ' and the write.
        Dim Usuario = AutenticadorHandler.UsuarioAutenticado
        Dim infoObras As New Obras
        Dim oCompObras As New GerObras
        ' Reused: it first holds the access check result and later the write result.
        Dim resp As New Comp.ResultadoExecucao
        Dim oCompServicoPermissoes As New GerPermissoes
        Dim tempPermissaoUsuario As New ValidadePermissao
        Dim oGerNotaFiscalEntrada As New GerNotaFiscalEntrada
        Dim infoDocFiscalEntrada As New DTONotaFiscalEntrada
        Dim strMensagemValidacaoRequest = String.Empty
        Try

            ' A missing body is rejected first, before any lookup reads its fields.
            If request Is Nothing Then
                ' Answered as 400 with a fixed message, and nothing has been looked up yet.
                Return ResponseHandler.BadRequest("Informe os dados para gerar a nota fiscal!")
            End If

            ' An unknown company or site gives 400 before any access check, so it never reports as
            ' unauthorized.
            If oCompObras.ConsultarObraPorChave(request.Empresa, request.Obra).DefaultView.EOF Then
                ' EOF on the lookup's view means no row matched the company and site pair.
                Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.")
            End If

            '-------- Verificar se o usuário tem acesso a empresa e a obra informadas ----------'
            resp = oCompObras.VerificarUsuarioAcessoNaObra(Usuario, request.Empresa, request.Obra)
            ' Lack of access to the company or site is answered as unauthorized, with the message
            ' from the check.
            If Not resp.Sucesso Then
                ' The access check's message is returned as it is, and nothing has been validated
                ' or written.
                Return ResponseHandler.NaoAutorizado(resp.Mensagem)
            End If

            '-------- Verificar se o usuário tem permissão de gerar nota fiscal Obra ----------'
            tempPermissaoUsuario = oCompServicoPermissoes.UsuarioPossuiPermissao(Usuario, request.Empresa, request.Obra, "CLDOCFISC", EnumPermissaoUAU.Inclusao)
            ' Requires include permission on CLDOCFISC for this company and site.
            If Not tempPermissaoUsuario.TemPermissao Then
                ' The permission check's message is returned unchanged.
                Return ResponseHandler.NaoAutorizado(tempPermissaoUsuario.MensValidacao)
            End If

            '-------- Validar model ----------'
            strMensagemValidacaoRequest = ValidarRequestNotaFiscal(request, Usuario)
            ' Any non-empty text from validation is the error message returned to the caller.
            If Not String.IsNullOrEmpty(strMensagemValidacaoRequest) Then
                ' Validation runs only after access and permission pass, so an unauthorized user
                ' never sees field errors.
                Return ResponseHandler.BadRequest(strMensagemValidacaoRequest)
            End If

            '-------- Preencher DTO de documento fiscal para gerar nota fiscal----------'
            infoDocFiscalEntrada = oGerNotaFiscalEntrada.PreencherDadosParaDTONotaFiscalEntrada(empresa:=request.Empresa,
                                                 obra:=request.Obra,
                                                 numeroProcesso:=request.NumeroProcesso,
                                                 numeroNotaFiscal:=request.NumeroNotaFiscal,
                                                 tipoNotaFiscal:=request.TipoNF,
                                                 serieNotaFiscal:=request.Serie,
                                                 dataEmissaoNotaFiscal:=request.DataEmissao,
                                                 dataEntradaNotaFiscal:=request.DataEntrada,
                                                 especie:=request.Especie,
                                                 fornecedor:=request.CodigoRemetente,
                                                 codigoModeloNF:=request.ModeloNF,
                                                 chave:=request.ChaveNfe,
                                                 usuario:=Usuario,
                                                 NFEletronica:=request.NFEletronica,
                                                 origem:=GerNotaFiscalEntrada.OrigemNFEntrada.Custom)

            '--------- Gerar nota fiscal da API ----------'
            resp = oGerNotaFiscalEntrada.GravarNotaFiscalAPI(infoDocFiscalEntrada,
                                                     usuario:=Usuario,
                                                     empresa:=request.Empresa,
                                                     obra:=request.Obra,
                                                     numeroProcesso:=request.NumeroProcesso,
                                                     numeroParcela:=request.Parcela,
                                                     nomeDoArquivo:=request.NomeArquivo,
                                                     caminhoOrigemArquivo:=request.CaminhoOrigemArquivoLocal,
                                                     caminhoDestinoArquivo:=request.CaminhoDestinoArquivo,
                                                     arquivoNotaFiscal:=request.ArqNotaFiscal,
                                                     copiarArquivo:=request.CopiarArquivo,
                                                     vincularADescontos:=request.VincularADescontos)


            ' Parcel, file name, paths, file content, copy flag and VincularADescontos reach only
            ' the write above, not the DTO. The outcome is judged by resp.Sucesso alone.
            If resp.Sucesso Then
                ' The summary is read from the DTO filled before the write, so it reflects the
                ' values that were sent.
                Return Ok("Documento fiscal:" & infoDocFiscalEntrada.infoNotasFiscaisEnt.NumNfAux_nfe &
                        " Empresa:" & infoDocFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe &
                        "   Fornecedor:" & infoDocFiscalEntrada.infoNotasFiscaisEnt.CodPes_nfe &
                        "   Chave NF-e:" & infoDocFiscalEntrada.infoNotasFiscaisEnt.ChaveNFe_nfe &
                        "   Série:" & infoDocFiscalEntrada.infoNotasFiscaisEnt.Serie_nfe &
                        "   Espécie:" & infoDocFiscalEntrada.infoNotasFiscaisEnt.Especie_nfe &
                        "   Tipo NF:" & infoDocFiscalEntrada.infoNotasFiscaisEnt.Tipo_nfe
                        )
            Else
                ' A failed write is reported as 400 with the message from the write, not as a
                ' server error.
                Return ResponseHandler.BadRequest(resp.Mensagem)
            End If
        Catch ex As Exception
            ' Any exception, including those rethrown by the helpers, becomes a 500 response.
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

End Class
End Namespace
