' Serves the purchase-order screens. Lookup endpoints query supply items, categories, units,
' depreciation, works and contracts through the Ger* service classes. Each returns the raw value
' or a DataSet serialized as JSON, and every public endpoint turns an exception into a
' server-error response. GravarPedidoCompra walks the request's "Itens" table and builds one
' ItensCot_tempInfo per row, plus one ItemPedSIInfo per quantity slice of each matching "Vinculo"
' row, then hands the header to GerCotacao.InserirPedidoDeCompra. Slices come from
' MontaVetTransfCusto, which spreads a requested quantity over pending planning months in a
' two-column string array grown by AumentaVetAux, while RedimVetor grows the item arrays one slot
' at a time.
Imports System.Web.Http
Imports UAUApi.Models.PedidoCompra
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Net.Http
Imports UAUADODB
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models
Imports UAU.Repositorio

Namespace PedidoCompra

    Partial Public Class PedidoCompraController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' byttipo_consulta 0 puts request.insumo in the code argument of ConsultarInsumosGeral and
        ''' 1 puts it in the description argument; campos_ret is passed through unchanged in both
        ''' cases.
        ''' </summary>
        <Route("BuscarInsumosGeralLike")>
        Public Function BuscarInsumosGeralLike(request As BuscarInsumosGeralLikeRequest) As IHttpActionResult

            Dim rst As Recordset
            Try

                Dim cnsGerInsGeral As New GerInsumosGeral

                Select Case request.byttipo_consulta
                    Case 0 'Código do Insumo
                        rst = cnsGerInsGeral.ConsultarInsumosGeral(request.insumo, "", request.campos_ret).DefaultView
                    Case 1 'Descrição do Insumo
                        rst = cnsGerInsGeral.ConsultarInsumosGeral("", request.insumo, request.campos_ret).DefaultView
                End Select

                ' The ADO recordset is first converted to a DataSet by
                ' MetodosGerais.RetornaDataSet, because RetornaDataSetJson takes a DataSet.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(rst))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Looks the insumo up by its key and returns its Cap_ins, or an empty string when no row
        ''' matches, so the caller always gets a string body.
        ''' </summary>
        <Route("BuscarCapInsGeral")>
        Public Function BuscarCapInsGeral(request As BuscarCapInsGeralRequest) As IHttpActionResult

            Try

                Dim insumo As Talledex.UAU.Repositorio.InsumosGeral
                Dim cnsGerInsGeral As New GerInsumosGeral
                insumo = cnsGerInsGeral.ConsultarInsumosGeralPorChave(request.cod_ins)

                If insumo.RowCount > 0 Then
                    Return Me.Ok(insumo.Cap_ins)
                End If

                Return Me.Ok("")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Returns the CAP rows matching request.filtro as a JSON DataSet.
        ''' </summary>
        <Route("BuscarCap")>
        Public Function BuscarCap(request As BuscarCapRequest) As IHttpActionResult


            Try

                Dim rst As DataSet

                Dim cnsGerCat As New GerCategorias

                rst = cnsGerCat.ConsultarCAP(request.filtro).GetDataSet

                Return Utilitarios.RetornaDataSetJson(rst)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            End Try

        End Function
        ''' <summary>
        ''' Same shape as BuscarCap, but queries insumo categories with request.filtro.
        ''' </summary>
        <Route("BuscarCategoriaDeInsumos")>
        Public Function BuscarCategoriaDeInsumos(request As BuscarCategoriaDeInsumosRequest) As IHttpActionResult
            Try
                Dim rst As DataSet
                Dim cnsGerCat As New GerCategorias
                rst = cnsGerCat.ConsultarCategInsumos(request.filtro).GetDataSet

                Return Utilitarios.RetornaDataSetJson(rst)


            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Grows vetVetor to lnglength1 slots, copying old elements to the same indexes, and ByRef
        ''' makes the caller's variable point at the new array. blnItensVinc picks ItemPedSIInfo as
        ''' the element type, otherwise ItensCot_tempInfo. lnglength1 must be at least the old
        ''' length for the copy loop to fit. An empty array has upper bound -1, so growing it from 0
        ''' to 1 copies nothing and only allocates.
        ''' </summary>
        Private Sub RedimVetor(ByRef vetVetor As System.Array, lnglength1 As Long, Optional blnItensVinc As Boolean = False)

            Try
                Dim vetAux As System.Array
                vetAux = vetVetor
                Dim intA As Integer

                If blnItensVinc Then
                    vetVetor = System.Array.CreateInstance(GetType(ItemPedSIInfo), lnglength1)
                    For intA = 0 To vetAux.GetUpperBound(0)
                        vetVetor(intA) = vetAux(intA)
                    Next
                Else
                    vetVetor = System.Array.CreateInstance(GetType(ItensCot_tempInfo), lnglength1)
                    For intA = 0 To vetAux.GetUpperBound(0)
                        vetVetor(intA) = vetAux(intA)
                    Next
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Rewrites characters in free text before it is stored: a single quote becomes a backtick,
        ''' a double quote becomes two backticks and a pipe becomes a space, so "a'b|c" turns into
        ''' "a`b c".
        ''' </summary>
        Private Function ValidaDescricao(ByVal strDescr As String) As String

            Try
                strDescr = Replace(strDescr, "'", "`")
                strDescr = Replace(strDescr, Chr(34), "``")
                strDescr = Replace(strDescr, "|", " ")
                Return strDescr
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the units registered for request.insumo, with False passed as the service's
        ''' second argument.
        ''' </summary>
        <Route("BuscarUnidadesInsumo")>
        Public Function BuscarUnidadesInsumo(request As BuscarUnidadesInsumoRequest) As IHttpActionResult

            Try

                Dim rst As DataSet
                Dim cnsGerUnid As New GerUnidade

                rst = cnsGerUnid.ConsultarUnidadePorInsumo(request.insumo, False).GetDataSet

                Return Utilitarios.RetornaDataSetJson(rst)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            End Try

        End Function
        ''' <summary>
        ''' ConsultarDepreciacao yields a recordset, which is converted to a DataSet before JSON
        ''' serialization.
        ''' </summary>
        <Route("BuscarDepreciacao")>
        Public Function BuscarDepreciacao() As IHttpActionResult
            Dim rst As New RecordsetClass
            Dim cnsGerPat As New GerPatrimonio

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(cnsGerPat.ConsultarDepreciacao))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Returns the description for request.cod_dep exactly as the service gives it.
        ''' </summary>
        <Route("BuscarDescricaoDepreciacao")>
        Public Function BuscarDescricaoDepreciacao(request As BuscarDescricaoDepreciacaoRequest) As IHttpActionResult
            Dim cnsGerPat As New GerPatrimonio

            Try
                Return Me.Ok(cnsGerPat.ConsultarDescricaoDepreciacao(request.cod_dep))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function
        ''' <summary>
        ''' Forwards every conversion parameter to GerConversaoUnid.Converter in order and returns
        ''' its result unchanged.
        ''' </summary>
        <Route("ConverteUnid")>
        Public Function ConverteUnid(request As ConverteUnidRequest) As IHttpActionResult

            Try

                Dim cnsUnid As New GerConversaoUnid
                Return Me.Ok(cnsUnid.Converter(request.tipo_conv, request.valor, request.valor_conv,
                                                                           request.unid, request.unid_conv,
                                                                           request.validar, request.validar_volta,
                                                                           request.msg_ret))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            End Try
        End Function
        ''' <summary>
        ''' Returns the fiscal work code linked to a work, as text.
        ''' </summary>
        <Route("BuscarObraFiscal")>
        Public Function BuscarObraFiscal(request As BuscarObraFiscalRequest) As IHttpActionResult

            Try
                Dim rsObra As Recordset
                Dim cnsObra As New GerObras
                rsObra = cnsObra.ConsultarObraChave(request.codigo_empresa, request.codigo_obra).DefaultView

                ' For works of type 5, a Fisc_obr equal to the trimmed requested code means the
                ' work is its own fiscal work, and an empty string is returned; for example work
                ' "OB01" with Fisc_obr "OB01" gives "".
                If rsObra.Fields("TipoObra_obr").Value = 5 Then
                    If rsObra.Fields("Fisc_obr").Value = request.codigo_obra.Trim Then
                        Return Me.Ok("")
                    Else
                        ' Concatenating with "" turns a DBNull Fisc_obr into an empty string
                        ' instead of failing.
                        Return Me.Ok(rsObra.Fields("Fisc_obr").Value & "")
                    End If
                Else
                    Return Me.Ok(rsObra.Fields("Fisc_obr").Value & "")
                End If

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try


        End Function
        ''' <summary>
        ''' Checks each "Vinculo" row of type "QT" with VerificarPlPendente. The first failing row
        ''' returns the message that call filled and leaves later rows unchecked. An empty string
        ''' means every QT row passed or none existed.
        ''' </summary>
        <Route("VerificarContratoCotacao")>
        Public Function VerificarContratoCotacao(request As VerificarContratoCotacaoRequest) As IHttpActionResult

            Try
                Dim cnsPl As New GerPlanejamento
                Dim dtrPl As DataRow
                Dim Msg As String = ""

                For Each dtrPl In request.ds_dados.Tables("Vinculo").Rows
                    If dtrPl.Item("Tipo") = "QT" Then
                        If Not cnsPl.VerificarPlPendente(request.codigo_empresa,
                                                         request.codigo_obra,
                                                         dtrPl.Item("Mes"),
                                                         dtrPl.Item("Servico"),
                                                         dtrPl.Item("Insumo"),
                                                         dtrPl.Item("Item"),
                                                         dtrPl.Item("Contrato"),
                                                         dtrPl.Item("Produto"),
                                                         dtrPl.Item("Qtde"),
                                                         Msg) Then

                            Return Me.Ok(Msg)

                        End If
                    End If
                Next

                Return Me.Ok("")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Returns the approved and in-progress contracts of the company and work as a JSON
        ''' DataSet.
        ''' </summary>
        <Route("ConsultarContratos")>
        Public Function ConsultarContratos(request As ConsultarContratosRequest) As IHttpActionResult

            Dim cnsCont As New GerContratos
            Dim rstCont As New Contratos
            Try
                Return Utilitarios.RetornaDataSetJson(cnsCont.ConsultarContratosAprovadosAndamento(request.codigo_empresa, request.codigo_obra).GetDataSet)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Builds a purchase order from the request's "Itens" and "Vinculo" tables and saves it
        ''' through GerCotacao.InserirPedidoDeCompra, returning that call's result.
        ''' </summary>
        <Route("GravarPedidoCompra")>
        Public Function GravarPedidoCompra(request As GravarPedidoCompraRequest) As IHttpActionResult

            Try

                Dim info As New GerPedidos.InfoPedido
                Dim dtrGrid As DataRow
                Dim cnsGerConfig As New GerConfiguracoesUAU
                Dim intCont As Integer, intCont2 As Integer, icontAux As Integer = 0
                Dim Vet() As ItensCot_tempInfo
                Dim VetSI() As ItemPedSIInfo
                Dim dtrVinc As DataRow
                Dim VetAux As System.Array
                Dim intLibPed As Integer

                ' Header defaults: order date is the server's current time, type 0, no
                ' attachments, and the observation passes through ValidaDescricao.
                info.Pedido.Empresa_ped = request.codigo_empresa
                info.Pedido.Obra_ped = request.codigo_obra
                info.Pedido.DtPedido_ped = Date.Now
                info.Pedido.Tipo_ped = 0
                info.Pedido.Quem_ped = request.usuario
                info.Pedido.ObsPedido_ped = ValidaDescricao(request.observacao)
                ' Decimal places for quantity and price come from general config; Rows(0) needs
                ' the config row to exist, otherwise the exception becomes a server error.
                info.Pedido.CasaDecQtde_Ped = cnsGerConfig.ConsultarConfigGeraisPorChave("ConfGeral", "WQtdeCasasDec").GetDataSet.Tables(0).Rows(0)("Valor_cfg")
                info.Pedido.CasaDecPreco_Ped = cnsGerConfig.ConsultarConfigGeraisPorChave("ConfGeral", "WPreUnitCasasDec").GetDataSet.Tables(0).Rows(0)("Valor_cfg")
                info.Pedido.Anexos_ped = 0

                ' Val reads only a leading number, so empty or non-numeric config gives 0. With 0,
                ' items are created confirmed and the user is passed to InserirPedidoDeCompra.
                ' Otherwise items stay unconfirmed and an empty user is passed.
                intLibPed = Int(Val(cnsGerConfig.ConsultaConfigEmpresa(request.codigo_empresa, "WstrConfirmaCot")))

                ' Both arrays start empty with upper bound -1, so the first RedimVetor call has
                ' nothing to copy.
                ReDim Vet(-1)
                ReDim VetSI(-1)

                intCont = 0
                icontAux = 0
                ' intCont counts items and gives the 1-based ItemPed number in row order; icontAux
                ' counts linked rows across all items together.
                For Each dtrGrid In request.ds_dados.Tables("Itens").Rows
                    Dim it As New ItensCot_tempInfo

                    it.Empresa_temp = request.codigo_empresa
                    it.Obra_temp = request.codigo_obra
                    it.Cotacao_temp = 0
                    it.Insumo_temp = dtrGrid.Item("Insumo")
                    it.Categ_temp = dtrGrid.Item("Categ")
                    it.Cotada_temp = 0
                    it.Qtde_temp = dtrGrid.Item("Qtde")
                    it.QtdeCot_temp = dtrGrid.Item("Qtde")
                    it.Estagio_temp = 0
                    it.Confirmado_temp = IIf(intLibPed = 0, 1, 0)
                    it.OBS_temp = ValidaDescricao(dtrGrid.Item("Observacao"))
                    ' Entrega is parsed with the current culture, and the original delivery date
                    ' starts equal to it; the original stock flag below is set the same way.
                    it.DtEntrega_temp = DateTime.Parse(dtrGrid.Item("Entrega").ToString)
                    it.Preco_temp = 0
                    ' Only the exact text "False" gives 0; any other value, including "True",
                    ' gives 1.
                    it.Estoque_temp = IIf(dtrGrid.Item("Estoque") = "False", 0, 1)
                    it.Unid_temp = dtrGrid.Item("Unid")
                    it.ObraFisc_temp = request.obra_fiscal
                    it.PrecoOrc_temp = 0
                    it.ItemPed_Temp = intCont + 1
                    it.DtEntregaOrig_temp = DateTime.Parse(dtrGrid.Item("Entrega").ToString)
                    it.EstoqueOrig_temp = IIf(dtrGrid.Item("Estoque") = "False", 0, 1)
                    it.Excluido_temp = 0
                    it.Capins_temp = dtrGrid.Item("Cap")

                    ' The array is grown before the assignment because index intCont does not
                    ' exist yet.
                    RedimVetor(Vet, intCont + 1, False)

                    Vet(intCont) = it

                    ' The item's NumItem is inserted unquoted into the DataTable filter
                    ' expression, selecting the links of this item only.
                    For Each dtrVinc In request.ds_dados.Tables("Vinculo").Select("NumItem = " & dtrGrid.Item("NumItem"))
                        ' Links of Tipo "1" have their quantity split across pending planning
                        ' months by MontaVetTransfCusto. Any other type gets a single row holding
                        ' the requested quantity and month.
                        If dtrVinc.Item("Tipo") = "1" Then
                            MontaVetTransfCusto(
                                                request.codigo_empresa,
                                                request.codigo_obra,
                                                dtrVinc.Item("Qtde"),
                                                "01/" & dtrVinc.Item("Mes"),
                                                dtrVinc.Item("Insumo"),
                                                dtrVinc.Item("Servico"),
                                                dtrVinc.Item("Item"),
                                                dtrVinc.Item("Contrato"),
                                                dtrVinc.Item("Produto"),
                                                VetAux)
                        Else
                            VetAux = System.Array.CreateInstance(GetType(String), 1, 2)
                            VetAux(0, 0) = dtrVinc.Item("Qtde")
                            ' The "01/" prefix supplies a day so the month value can be parsed as
                            ' a date by the TryParse below.
                            VetAux(0, 1) = "01/" & dtrVinc.Item("Mes")
                        End If

                        ' One ItemPedSIInfo is created per slice row; if MontaVetTransfCusto found
                        ' no pending balance, VetAux has zero rows and nothing is linked for that
                        ' Vinculo row.
                        For intCont2 = 0 To VetAux.GetUpperBound(0)
                            Dim itVinc As New ItemPedSIInfo

                            itVinc.Empresa_pedsi = request.codigo_empresa
                            itVinc.Obra_pedsi = request.codigo_obra
                            itVinc.Insumo_pedsi = dtrGrid.Item("Insumo")
                            itVinc.Contrato_pedsi = dtrVinc.Item("Contrato")
                            itVinc.Produto_pedsi = dtrVinc.Item("Produto")
                            itVinc.Servico_pedsi = dtrVinc.Item("Servico")

                            ' Slices are held as strings in VetAux and converted back to Double
                            ' here.
                            itVinc.Qtde_pedsi = Convert.ToDouble(VetAux(intCont2, 0))

                            itVinc.Item_pedsi = dtrVinc.Item("Item")
                            ' An unparsable month does not raise; TryParse leaves PlMes_pedsi at
                            ' DateTime.MinValue.
                            DateTime.TryParse(VetAux(intCont2, 1), itVinc.PlMes_pedsi)
                            itVinc.InsVinc_pedsi = dtrVinc.Item("Insumo")
                            ' Uses the same 1-based number as the item's ItemPed_Temp, which ties
                            ' the linked row to its item.
                            itVinc.ItemPed_pedsi = intCont + 1

                            RedimVetor(VetSI, icontAux + 1, True)

                            VetSI(icontAux) = itVinc

                            icontAux += 1
                        Next
                    Next
                    intCont += 1
                Next

                Dim cnsCot As New GerCotacao

                ' IIf evaluates both branches before choosing, which is harmless here because both
                ' are plain values.
                Return Me.Ok(cnsCot.InserirPedidoDeCompra(info, "", IIf(intLibPed = 0, request.usuario, "")))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Splits dblQtdeSol across the pending SI rows of one link and returns the slices ByRef in
        ''' VetAux as rows of quantity text and planning month. Each row's available balance is its
        ''' pending quantity minus what is already in quotation for that month. Rows are consumed in
        ''' recordset order until the request is covered.
        ''' </summary>
        Private Sub MontaVetTransfCusto(shrEmpresa As Short,
                                       strObra As String,
                                       dblQtdeSol As Double,
                                       strMesVinc As String,
                                       strInsVinc As String,
                                       strServVinc As String,
                                       strItemVinc As String,
                                       intContVinc As Integer,
                                       intProdVinc As Integer,
                                       ByRef VetAux As System.Array)

            Try

                Dim rstSIp As Recordset
                Dim intCont As Integer
                Dim dblQtdePend As Double, dblQtdePI As Double, dblSaldoQtdePend As Double
                Dim cnsGerPL As New GerPlanejamento

                ' Fetches the pending SI rows for this link; the constant arguments are passed
                ' exactly as shown.
                rstSIp = cnsGerPL.ConsultarSiPend(shrEmpresa,
                                              strObra,
                                              intContVinc,
                                              intProdVinc,
                                              strItemVinc,
                                              strMesVinc,
                                              strServVinc,
                                              strInsVinc,
                                              1,
                                              "E", 3, 0, False, False,
                                              WhereParameter.Operand.DifDe)

                Dim cnsGerCot As New GerCotacao
                intCont = 0
                ' VetAux starts with zero rows, so a link with no usable balance returns an empty
                ' array and AumentaVetAux has nothing to copy on first growth.
                VetAux = System.Array.CreateInstance(GetType(String), 0, 2)
                ' Example: requesting 10 against rows with pending 6 and 2 in quotation, then
                ' pending 8 and 0 in quotation. The first row gives a slice of 4 and leaves 6 to
                ' go. The second row has balance 8, which covers 6, so a slice of 6 is added and
                ' the loop ends with two rows.
                Do Until rstSIp.EOF

                    dblQtdePend = rstSIp.Fields("Qdade_si").Value

                    ' Quantity already committed in quotation for this month is subtracted so it
                    ' is not allocated twice.
                    dblQtdePI = cnsGerCot.BuscarQtEmCotacaoPorInsumoPL(shrEmpresa,
                                                                         strObra,
                                                                         rstSIp.Fields("PlMes_si").Value & "",
                                                                         strServVinc,
                                                                         strInsVinc,
                                                                         strItemVinc,
                                                                         intContVinc,
                                                                         intProdVinc,
                                                                         1)


                    'Quantidade atual -  Qtde em PI 
                    dblSaldoQtdePend = dblQtdePend - dblQtdePI

                    'A quantidade pendente é maior ou igual a quantidade solicitada
                    If dblSaldoQtdePend >= dblQtdeSol Then
                        ' The remaining request fits in this month, so it becomes the final slice
                        ' and the loop stops.
                        VetAux = AumentaVetAux(VetAux, intCont + 1)
                        VetAux(intCont, 0) = dblQtdeSol.ToString
                        VetAux(intCont, 1) = rstSIp.Fields("PlMes_si").Value
                        Exit Do
                    ElseIf dblSaldoQtdePend > 0 Then
                        ' Only part of the request fits, so this month's whole balance becomes a
                        ' slice; intCont advances only here, so the next slice goes in a new row.
                        VetAux = AumentaVetAux(VetAux, intCont + 1)
                        VetAux(intCont, 0) = dblSaldoQtdePend.ToString
                        VetAux(intCont, 1) = rstSIp.Fields("PlMes_si").Value
                        intCont += 1
                    End If

                    ' A zero or negative balance contributes nothing and leaves the remaining
                    ' request unchanged; a positive one reduces it.
                    If dblSaldoQtdePend <= 0 Then
                        dblQtdeSol = dblQtdeSol
                    Else
                        dblQtdeSol = dblQtdeSol - dblSaldoQtdePend
                    End If

                    ' If rows run out before the request is covered, the uncovered rest is simply
                    ' not allocated, and VetAux holds only the slices found.
                    rstSIp.MoveNext()
                Loop

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Returns a new intLinhas-by-2 string array holding every row of vetAnt at the same index;
        ''' a zero-row vetAnt has upper bound -1, so nothing is copied.
        ''' </summary>
        Private Function AumentaVetAux(vetAnt As System.Array, intLinhas As Integer) As System.Array
            Dim vetNovo As System.Array = System.Array.CreateInstance(GetType(String), intLinhas, 2)
            Dim intA As Integer
            For intA = 0 To vetAnt.GetUpperBound(0)
                vetNovo.SetValue(vetAnt.GetValue(intA, 0), intA, 0)
                vetNovo.SetValue(vetAnt.GetValue(intA, 1), intA, 1)
            Next
            Return vetNovo
        End Function

    End Class
End Namespace
