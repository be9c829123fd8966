' Serves HTTP endpoints that read ModeloVenda records and their child rows, and that turn
' installment parameters into generated installments. Most actions ask a GerModeloVenda instance
' for a recordset, wrap it with MetodosGerais.RetornaDataSet and answer through
' RetornaDataSetJson; exceptions caught in their Try blocks become ResponseHandler.ServerError.
' ConsultarModeloVenda copies one record and six child recordsets into a nested object.
' GerarParcelasProposta loads request rows into a DataTable and validates them. It then lets
' GerVenda.GerarParcelas fill a shared result table and can push rounding gaps onto one row per
' type. MontarModeloRenegociacao checks a sale and builds parameters, installments and CAPs
' through a private helper.
Imports System.Net.Http
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports UAUApi.Utilitarios
Imports UAUADODB
Imports UAUApi.Models.ModeloVenda
Imports FluentValidation.WebApi
Imports Newtonsoft.Json
Imports System.Web
Imports System.Web.Http.Description
Imports System.Net
Imports System.Web.Http.Routing
Imports Swashbuckle.Swagger
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Http.Results
Imports Comp = Talledex.UAU.Comp
Imports Repositorio = Talledex.UAU.Repositorio
Imports Gerenciadores = Talledex.UAU.Vendas.Gerenciadores

Namespace ModeloVenda
	''' <summary>
	''' Every action below is addressed relative to this versioned prefix. No action carries an HTTP
	''' verb attribute, and none of the public method names starts with a verb. Web API's naming
	''' convention therefore admits them as POST, and each complex request parameter is bound from
	''' the message body.
	''' </summary>
	<RoutePrefix("api/v{version:apiVersion}/ModeloVenda")>
	Public Class ModeloVendaController
		Inherits ApiController

		''' <summary>
		''' Returns the record selected by request.nummodelo_venda as a one-table data set named
		''' ModeloVenda. ConsultarModeloVenda uses the same manager call but maps the fields by hand
		''' instead of returning the raw columns.
		''' </summary>
		<RouteAttribute("ConsultarModeloDeVendaPorChave")>
		Public Function ConsultarModeloDeVendaPorChave(request As ConsultarModeloDeVendaPorChaveRequest) As IHttpActionResult
			Dim mvenda As New GerModeloVenda
			Dim mven As New Repositorio.ModeloVenda
			Try
				' Only the recordset's DefaultView is handed to RetornaDataSet, together with the
				' name to give the resulting table.
				Dim result = MetodosGerais.RetornaDataSet(mvenda.ConsultarModeloVendaPorChave(request.nummodelo_venda).DefaultView, "ModeloVenda")

				Return RetornaDataSetJson(result)
			Catch ex As Exception
				' Any exception from the query or the conversion becomes
				' ResponseHandler.ServerError with an empty message.
				Return ResponseHandler.ServerError(ex, "")
			End Try
		End Function

		''' <summary>
		''' Lists one model's installment rows filtered by request.tipo_parcelamento, using the
		''' two-argument ConsultarParcelasModeloVenda, and names the table ModeloVenda. The
		''' single-argument overload used further down takes only the model number.
		''' </summary>
		<RouteAttribute("ConsultarParcelasModeloVendaTipoParc")>
		Public Function ConsultarParcelasModeloVendaTipoParc(request As ConsultarParcelasModeloVendaTipoParcRequest) As IHttpActionResult
			Dim mven = New GerModeloVenda
			Dim mvenc = New Repositorio.ModVenParcela
			Try
				Dim result = MetodosGerais.RetornaDataSet(mven.ConsultarParcelasModeloVenda(request.nummodelo_venda, request.tipo_parcelamento).DefaultView, "ModeloVenda")

				Return RetornaDataSetJson(result)
			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try
		End Function

		''' <summary>
		''' Makes the same two-argument ConsultarParcelasModeloVenda call as
		''' ConsultarParcelasModeloVendaTipoParc. The only difference is that RetornaDataSet
		''' receives no table name here, so any name the table gets comes from that helper.
		''' </summary>
		<RouteAttribute("BuscarModeloVendaParcelas")>
		Public Function BuscarModeloVendaParcelas(request As BuscarModeloVendaParcelasRequest) As IHttpActionResult
			Dim mven As GerModeloVenda
			Dim mvenc As Repositorio.ModVenParcela
			Try
				mven = New GerModeloVenda
				mvenc = New Repositorio.ModVenParcela
				Dim result = MetodosGerais.RetornaDataSet(mven.ConsultarParcelasModeloVenda(request.nummodelo_venda, request.tipo_parcelamento).DefaultView)
				Return RetornaDataSetJson(result)
			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try
		End Function

		''' <summary>
		''' Sums Valor_pg over the generated installment rows whose TipoParcelamento_pg equals tipo.
		''' GerarParcelasProposta calls it for types 0, 1 and 2 and compares each sum with the
		''' requested total before redistributing rounding differences. Example: rows (0, 100),
		''' (DBNull, 50) and (1, 30) with tipo 0 give 150, and the DBNull row is left holding 0.
		''' </summary>
		Private Function CalculaTotalPropostaDepoisGerarParcelas(TabelaGerarParcelas As DataTable, tipo As Byte) As Double
			Dim DblSoma As Double = 0.0
			For Each Row As DataRow In TabelaGerarParcelas.Rows
				' A missing type is written back into the row as 0, not just treated as 0. As a
				' result the first call already clears every DBNull, and the later per-row type
				' comparisons in the redistribution loops never meet a null.
				If IsDBNull(Row("TipoParcelamento_pg")) Then
					Row("TipoParcelamento_pg") = 0
				End If
				' This is a late-bound comparison of the stored Short with the Byte argument; a
				' row of any other type contributes nothing to the sum.
				If Row("TipoParcelamento_pg") = tipo Then
					DblSoma += Double.Parse(Row("Valor_pg"))
				End If
			Next
			Return DblSoma
		End Function

		''' <summary>
		''' Returns the text before the first double space. InStr gives 0 when there is none, the
		''' IIf turns that into 1 and the minus one into 0, so Left returns an empty string.
		''' Example: "12  Descricao" finds the gap at position 3 and returns "12". "ABC" returns an
		''' empty string, as does a text that starts with two spaces.
		''' </summary>
		Private Function SeparaCodigo(sCompleta As String) As String
			SeparaCodigo = Left(sCompleta, CInt(IIf(InStr(sCompleta, "  ") = 0, 1, InStr(sCompleta, "  ")) - 1))
		End Function

		''' <summary>
		''' Returns the double computed by GerModeloVenda from nummodelo_venda, empresa, obra and
		''' mdt_venda. Like the two boolean checks after it, this action has no Try block, so an
		''' exception from the manager is not turned into ResponseHandler.ServerError and is left to
		''' the framework's own error handling.
		''' </summary>
		<RouteAttribute("CalculaValorTotalParcelasFixasModeloDeVendas")>
		Public Function CalculaValorTotalParcelasFixasModeloDeVendas(request As CalculaValorTotalParcelasFixasModeloDeVendasRequest) As IHttpActionResult
			Dim mvenda As New GerModeloVenda
			Dim resultado As Double = mvenda.CalculaValorTotalParcelasFixasModeloDeVendas(request.nummodelo_venda, request.empresa, request.obra, request.mdt_venda)
			Return Ok(resultado)
		End Function

		''' <summary>
		''' Answers with the boolean from GerModeloVenda.VerificarDatasModeloVenda for
		''' request.codmodelo_venda, serialized as a bare true or false body with status 200.
		''' </summary>
		<RouteAttribute("VerificarDatasModeloVenda")>
		Public Function VerificarDatasModeloVenda(request As VerificarDatasModeloVendaRequest) As IHttpActionResult
			Dim mven As New GerModeloVenda
			Dim resultado As Boolean = mven.VerificarDatasModeloVenda(request.codmodelo_venda)
			Return Ok(resultado)
		End Function

		''' <summary>
		''' Has the same shape as VerificarDatasModeloVenda: the manager's boolean for
		''' codmodelo_venda is returned directly, with no Try block around the call.
		''' </summary>
		<RouteAttribute("VerificarSegundaTaxaJuros")>
		Public Function VerificarSegundaTaxaJuros(request As VerificarSegundaTaxaJurosRequest) As IHttpActionResult
			Dim mven As New GerModeloVenda
			Dim resultado As Boolean = mven.VerificarSegundaTaxaJuros(request.codmodelo_venda)
			Return Ok(resultado)
		End Function

		''' <summary>
		''' Queries the model's CAP rows through the by-model-and-type manager method with the type
		''' fixed at 0, so callers cannot choose another type. ConsultarModeloVenda instead uses
		''' ConsultarCapsDoModeloDeVendaPorModelo, which takes no type. No Try block surrounds this
		''' call.
		''' </summary>
		<RouteAttribute("ConsultarCapsDoModeloDeVenda")>
		Public Function ConsultarCapsDoModeloDeVenda(request As ConsultarCapsDoModeloDeVendaRequest) As IHttpActionResult
			Dim mven As New GerModeloVenda
			Dim resultad As New Repositorio.ModVenCap

			Dim result = MetodosGerais.RetornaDataSet(mven.ConsultarCapsDoModeloDeVendaPorModeloTipoParc(request.codmodelo_venda, 0).DefaultView)
			Return RetornaDataSetJson(result)

		End Function


		''' <summary>
		''' Reads installments through ConsultarParcModeloVenda, which is a different manager method
		''' from the ConsultarParcelasModeloVenda used by the endpoints above. The rows are filtered
		''' by codmodelo_venda and tipo_parcelamento, and the table gets no explicit name.
		''' </summary>
		<RouteAttribute("ConsultarParcelasModVenda")>
		Public Function ConsultarParcelasModVenda(request As ConsultarParcelasModVendaRequest) As IHttpActionResult
			Dim mven As GerModeloVenda
			Dim mvenda As Repositorio.ModeloVenda
			Try
				mven = New GerModeloVenda
				mvenda = New Repositorio.ModeloVenda
				Dim result = MetodosGerais.RetornaDataSet(mven.ConsultarParcModeloVenda(request.codmodelo_venda, request.tipo_parcelamento).DefaultView)
				Return RetornaDataSetJson(result)
			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try
		End Function


		''' <summary>
		''' Builds one ConsultarDadosModeloVenda object from the main record's fields plus six child
		''' lists. Each list is filled by walking a separate recordset that GerModeloVenda returns
		''' for request.codModeloVenda. A missing model yields status 200 with no body rather than
		''' an error.
		''' </summary>
		<RouteAttribute("ConsultarModeloVenda")>
		<Integracao>
		<SwaggerResponse(HttpStatusCode.OK, "Consultar modelo de venda", GetType(ConsultarDadosModeloVenda))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Public Function ConsultarModeloVenda(request As ConsultarModeloVendaRequest) As IHttpActionResult
			Dim mvenda As New GerModeloVenda
			Dim mven As New Repositorio.ModeloVenda
			Dim mvenpc As New Repositorio.ModVenParcela
			Dim mvenseguro As New Repositorio.ModeloVendaSeguro
			Dim mvenPlanoIdx As New Repositorio.ModVenPlanoIdx
			Dim mvencap As New Repositorio.ModVenCap
			Dim mvenImpost As New Repositorio.ModeloVendaImposto
			Dim mvenobr As New Repositorio.ModVenObr

			Dim modelo As New Models.ModeloVenda.ModeloVenda
			Dim consultamodelovenda As New ConsultarDadosModeloVenda

			Try
				' The New instance declared above is replaced here by the manager's result, and
				' only this returned object's DefaultView is read afterwards.
				mven = mvenda.ConsultarModeloVendaPorChave(request.codModeloVenda)
				' EOF right after the query means no row matched, and execution falls through to
				' the plain Ok() at the end. Fields are read once, without MoveNext, so only the
				' row the cursor stands on is mapped.
				If Not mven.DefaultView.EOF Then
					' These columns are read without an IsDBNull guard. CInt, CShort, CDbl and
					' CStr throw on DBNull, so a null in any of them ends in the Catch and a
					' ServerError response instead of a partial object.
					modelo.numModeloVenda = CInt(mven.DefaultView.Fields("Num_Mven").Value)
					modelo.descricao = CStr(mven.DefaultView.Fields("Descricao_Mven").Value)
					modelo.gerarResiduo = mven.DefaultView.Fields("GerarResiduo_MVen").Value
					modelo.reajusteAnual = mven.DefaultView.Fields("ReajusteAnual_Mven").Value
					modelo.correcaoAtraso = mven.DefaultView.Fields("CorrecaoAtr_Mven").Value
					modelo.qtdDiasRetroagir = CShort(mven.DefaultView.Fields("RetroagirIdx_Mven").Value)
					modelo.cobrarJurosContrato = mven.DefaultView.Fields("JurContrato_Mven").Value
					modelo.correcaoProRata = mven.DefaultView.Fields("CorrecaoProRata_Mven").Value
					modelo.tipoAntecipacao = mven.DefaultView.Fields("Adiantamento_Mven").Value
					modelo.multa = CDbl(mven.DefaultView.Fields("Multa_Mven").Value)
					modelo.juros = CDbl(mven.DefaultView.Fields("Juros_Mven").Value)
					modelo.diasCarencia = CShort(mven.DefaultView.Fields("CarenciaAtraso_Mven").Value)
					modelo.planoIndexador = mven.DefaultView.Fields("PlanoIndexador_Mven").Value
					modelo.usuarioCad = CStr(mven.DefaultView.Fields("UsrCad_Mven").Value)
					modelo.dataCadastro = mven.DefaultView.Fields("DataCad_Mven").Value
					modelo.statusModeloVenda = mven.DefaultView.Fields("Atinat_Mven").Value
					modelo.possuiAniversarioContrato = mven.DefaultView.Fields("AniversarioContr_Mven").Value
					modelo.cobrarTaxaBoleto = mven.DefaultView.Fields("CobrarTaxaBol_Mven").Value
					modelo.capProvisaoCurtoPrazo = CStr(mven.DefaultView.Fields("CapProvisaoCurto_Mven").Value)
					modelo.capProvisaoLongoPrazo = CStr(mven.DefaultView.Fields("CapProvisaoLongo_Mven").Value)
					modelo.cobrarCorrecaoAtrasoCarencia = CShort(mven.DefaultView.Fields("CarenciaAtrasoCorrecao_Mven").Value)
					modelo.antecipaCorrecao = mven.DefaultView.Fields("AntecipaCorrecao_Mven").Value
					modelo.cobrarJurosRecebidaDataJuros = mven.DefaultView.Fields("CobrarJurosRecPosChave_Mven").Value
					modelo.multaFracionada = mven.DefaultView.Fields("MultaFracionada_Mven").Value
					modelo.antecipaJurosLinear = mven.DefaultView.Fields("AntecipaJurosLinear_mven").Value
					modelo.periodoMesReajuste = CShort(mven.DefaultView.Fields("PeriodoMesReajuste_Mven").Value)

					modelo.zerarCorrecaoNegativa = mven.DefaultView.Fields("ZerarCorrecaoNegativa_Mven").Value
					modelo.juroAtrasoMensal = mven.DefaultView.Fields("JuroAtrasoMensal_mven").Value

					modelo.correcaoCrescente = mven.DefaultView.Fields("CorrecaoCrescente_Mven").Value
					modelo.correcaoAtrasoPerson = mven.DefaultView.Fields("CorrecaoAtrasoPerson_mven").Value
					' Columns guarded like this are optional. On DBNull the assignment is skipped,
					' and the property keeps the value it had when the model object was
					' constructed.
					If Not IsDBNull(mven.DefaultView.Fields("DiaRepasse_Mven").Value) Then
						modelo.diaRepasseAluguel = mven.DefaultView.Fields("DiaRepasse_Mven").Value
					End If
					If Not IsDBNull(mven.DefaultView.Fields("Anexos_mven").Value) Then
						modelo.anexos = mven.DefaultView.Fields("Anexos_mven").Value
					End If
					modelo.modeloVendaAprovado = mven.DefaultView.Fields("PendAprov_mven").Value
					modelo.jurosAnual = mven.DefaultView.Fields("JurosAnual_Mven").Value
					modelo.periodoMesJuros = CShort(mven.DefaultView.Fields("PeriodoMesJuros_Mven").Value)
					modelo.buscarDataBaseResiduo = mven.DefaultView.Fields("BuscaDtContrDataBaseResiduo_mven").Value
					If Not IsDBNull(mven.DefaultView.Fields("DataBaseResiduo_mven").Value) Then
						modelo.dataBaseResiduo = mven.DefaultView.Fields("DataBaseResiduo_mven").Value
					End If
					modelo.difMesesBaseResiduo = CInt(mven.DefaultView.Fields("QtdDifMesesDataBaseResiduo_mven").Value)
					modelo.correcaoAntecProxAnivContrato = mven.DefaultView.Fields("AnteciparCorrecaoProxPer_Mven").Value
					If Not IsDBNull(mven.DefaultView.Fields("HistLancVenda_mven").Value) Then
						modelo.histLancVenda = CStr(mven.DefaultView.Fields("HistLancVenda_mven").Value)
					End If
					If Not IsDBNull(mven.DefaultView.Fields("HistLancRecebidas_mven").Value) Then
						modelo.histLancRecebidas = CStr(mven.DefaultView.Fields("HistLancRecebidas_mven").Value)
					End If
					If Not IsDBNull(mven.DefaultView.Fields("HistLancProvJurosCorre_mven").Value) Then
						modelo.histLancProvJurosCorrecao = CStr(mven.DefaultView.Fields("HistLancProvJurosCorre_mven").Value)
					End If
					If Not IsDBNull(mven.DefaultView.Fields("HistLancImposto_mven").Value) Then
						modelo.histLancImposto = CStr(mven.DefaultView.Fields("HistLancImposto_mven").Value)
					End If
					modelo.cobrarHonorario = mven.DefaultView.Fields("CobrarHonorario_Mven").Value
					If Not IsDBNull(mven.DefaultView.Fields("PercentHonorario_Mven").Value) Then
						modelo.percentHonorarioRenegociacao = CDbl(mven.DefaultView.Fields("PercentHonorario_Mven").Value)
					End If
					If Not IsDBNull(mven.DefaultView.Fields("TipoContrato_Mven").Value) Then
						modelo.TipoContratoRec = mven.DefaultView.Fields("TipoContrato_Mven").Value
					End If
					If Not IsDBNull(mven.DefaultView.Fields("MetodoAmortizacao_Mven").Value) Then
						modelo.MetodoAmortizacao = mven.DefaultView.Fields("MetodoAmortizacao_Mven").Value
					End If
					If Not IsDBNull(mven.DefaultView.Fields("IndicePrecoPreObra_Mven").Value) Then
						modelo.IndicePrecoPreObra = mven.DefaultView.Fields("IndicePrecoPreObra_Mven").Value
					End If
					If Not IsDBNull(mven.DefaultView.Fields("IndicePrecoPosObra_Mven").Value) Then
						modelo.IndicePrecoPosObra = mven.DefaultView.Fields("IndicePrecoPosObra_Mven").Value
					End If
					' The model is attached before its child lists are created. The lists are then
					' set through consultamodelovenda.modeloVenda, which refers to the same object
					' as modelo.
					consultamodelovenda.modeloVenda = modelo

					' Each child list is created before its loop, so a model with no rows of that
					' kind returns an empty list instead of Nothing.
					consultamodelovenda.modeloVenda.modeloVendaParcela = New List(Of ModVenParcela)
					' This single-argument overload takes only the model number, unlike the
					' endpoints above that also pass tipo_parcelamento.
					mvenpc = mvenda.ConsultarParcelasModeloVenda(request.codModeloVenda)
					' Every child loop follows the same pattern: test EOF, map the current row
					' into a new item, add it, then call MoveNext at the end. Dropping the
					' MoveNext would repeat the first row forever.
					While Not mvenpc.DefaultView.EOF
						Dim modvenparc As New ModVenParcela

						modvenparc.numModeloVenda = mvenpc.DefaultView.Fields("NumMven_MvPar").Value
						modvenparc.numParcela = mvenpc.DefaultView.Fields("Num_MvPar").Value
						modvenparc.tipoParcela = mvenpc.DefaultView.Fields("TipoPar_MvPar").Value
						modvenparc.qtdParcela = mvenpc.DefaultView.Fields("Qtde_MvPar").Value
						modvenparc.reajusteParcela = mvenpc.DefaultView.Fields("Reajuste_MvPar").Value
						modvenparc.planoIdxParcela = mvenpc.DefaultView.Fields("PlanoIdx_MvPar").Value
						modvenparc.jurosParcela = CDbl(mvenpc.DefaultView.Fields("Juros_MvPar").Value)
						modvenparc.amortizacaoParcela = CShort(mvenpc.DefaultView.Fields("Amortizacao_MvPar").Value)
						modvenparc.beginEndParcela = CShort(mvenpc.DefaultView.Fields("BegEndParc_MvPar").Value)
						modvenparc.possuiCorrecaoParcela = mvenpc.DefaultView.Fields("PossuiCorrecao_MvPar").Value
						modvenparc.frequenciaParcela = CStr(mvenpc.DefaultView.Fields("Frequencia_MvPar").Value)
						modvenparc.porcentagemParcela = CDbl(mvenpc.DefaultView.Fields("PorcParc_MvPar").Value)
						modvenparc.dtJurosComJurosParcela = mvenpc.DefaultView.Fields("DtJurosComJuros_MvPar").Value
						' An installment's optional dates and percentages are assigned only when
						' present; otherwise the ModVenParcela values stay as constructed. The
						' counters converted with CShort and CInt further down have no such guard
						' and must hold values.
						If Not IsDBNull(mvenpc.DefaultView.Fields("DataIniParc_MvPar").Value) Then
							modvenparc.dataParcela = mvenpc.DefaultView.Fields("DataIniParc_MvPar").Value
						End If
						modvenparc.buscaDtContratoParcela = mvenpc.DefaultView.Fields("BuscaDtContrParc_MvPar").Value
						If Not IsDBNull(mvenpc.DefaultView.Fields("DataIniReaj_MvPar").Value) Then
							modvenparc.dataReajusteParcela = mvenpc.DefaultView.Fields("DataIniReaj_MvPar").Value
						End If
						modvenparc.buscaDtReajusteContrato = mvenpc.DefaultView.Fields("BuscaDtContrReaj_MvPar").Value
						modvenparc.tipoValorParcela = mvenpc.DefaultView.Fields("TipoValor_MvPar").Value
						modvenparc.qtdParcelaCalculado = mvenpc.DefaultView.Fields("QtdeParcelaCalculado_MvPar").Value
						If Not IsDBNull(mvenpc.DefaultView.Fields("DataIniJuros_MvPar").Value) Then
							modvenparc.dataJurosParcela = mvenpc.DefaultView.Fields("DataIniJuros_MvPar").Value
						End If
						modvenparc.buscaDtJurosContrato = mvenpc.DefaultView.Fields("BuscaDtContrJuros_MvPar").Value
						If Not IsDBNull(mvenpc.DefaultView.Fields("PorcSegJuros_MvPar").Value) Then
							modvenparc.porcSegundoJuros = mvenpc.DefaultView.Fields("PorcSegJuros_MvPar").Value
						End If
						If Not IsDBNull(mvenpc.DefaultView.Fields("DataSegJuros_MvPar").Value) Then
							modvenparc.dataSegundoJuros = mvenpc.DefaultView.Fields("DataSegJuros_MvPar").Value
						End If
						modvenparc.diasCarenciaJurosMulta = CShort(mvenpc.DefaultView.Fields("CarenciaAtraso_mvpar").Value)
						modvenparc.diasCarenciaAtrasoCorrecao = CShort(mvenpc.DefaultView.Fields("CarenciaAtrasoCorrecao_mvpar").Value)
						modvenparc.cobrarJurosProRata = CShort(mvenpc.DefaultView.Fields("CobrarJurosProRata_mvpar").Value)
						modvenparc.qtdDifMesesReajusteContrato = CInt(mvenpc.DefaultView.Fields("QtdDifMesesDtContrReaj_MvPar").Value)
						modvenparc.qtdDifMesesJurosContrato = CInt(mvenpc.DefaultView.Fields("QtdDifMesesDtContrJuros_MvPar").Value)
						modvenparc.qtdDifMesesContrato = CInt(mvenpc.DefaultView.Fields("QtdDifMesesDtContrParc_MvPar").Value)
						modvenparc.cobrarJurosProRataPrimeiroMes = mvenpc.DefaultView.Fields("CobrarJurosProRataPrimeiroMes_MvPar").Value
						modvenparc.competenciaParcela = mvenpc.DefaultView.Fields("Competencia_MvPar").Value
						modvenparc.tipoParcelamentoContrato = mvenpc.DefaultView.Fields("TipoParcContrato_MvPar").Value
						If Not IsDBNull(mvenpc.DefaultView.Fields("NumCtp_MvPar").Value) Then
							modvenparc.tipoCusta = mvenpc.DefaultView.Fields("NumCtp_MvPar").Value
						End If
						If Not IsDBNull(mvenpc.DefaultView.Fields("OrigemCusta_MvPar").Value) Then
							modvenparc.origemCusta = mvenpc.DefaultView.Fields("OrigemCusta_MvPar").Value
						End If
						modvenparc.cobrarMulta = mvenpc.DefaultView.Fields("CobrarMulta_MvPar").Value
						modvenparc.cobrarJurosAtraso = mvenpc.DefaultView.Fields("CobrarJurosAtr_MvPar").Value
						modvenparc.cobrarTaxaAdm = mvenpc.DefaultView.Fields("CobrarTxAdm_MvPar").Value
						modvenparc.cobrarImposto = mvenpc.DefaultView.Fields("CobrarImposto_MvPar").Value
						modvenparc.cobrarCorrecao = mvenpc.DefaultView.Fields("CobrarCorrecao_MvPar").Value
						modvenparc.cobrarCpmf = mvenpc.DefaultView.Fields("CobrarCPMF_MvPar").Value
						modvenparc.repassarLocador = mvenpc.DefaultView.Fields("RepassarLocador_MvPar").Value

						consultamodelovenda.modeloVenda.modeloVendaParcela.Add(modvenparc)
						mvenpc.DefaultView.MoveNext()
					End While

					consultamodelovenda.modeloVenda.modeloVendaSeguro = New List(Of ModeloVendaSeguro)
					' Insurance rows are read by the same model number. Valor_mvseg goes through
					' CDbl and UsrCad_mvseg and Cap_mvseg through CStr, so none of those three
					' columns may be null.
					mvenseguro = mvenda.ConsultarModeloVendaSeguro(request.codModeloVenda)
					While Not mvenseguro.DefaultView.EOF
						Dim modvenc As New ModeloVendaSeguro

						modvenc.numModeloVenda = CInt(mvenseguro.DefaultView.Fields("Num_mvseg").Value)
						modvenc.tipoSeguro = mvenseguro.DefaultView.Fields("Tipo_mvseg").Value
						modvenc.taxaSaldoDevedor = mvenseguro.DefaultView.Fields("PorTaxa_mvseg").Value
						modvenc.valorSeguro = CDbl(mvenseguro.DefaultView.Fields("Valor_mvseg").Value)
						modvenc.usuario = CStr(mvenseguro.DefaultView.Fields("UsrCad_mvseg").Value)
						modvenc.data = mvenseguro.DefaultView.Fields("DataCad_mvseg").Value

						modvenc.codCap = CStr(mvenseguro.DefaultView.Fields("Cap_mvseg").Value)
						consultamodelovenda.modeloVenda.modeloVendaSeguro.Add(modvenc)

						mvenseguro.DefaultView.MoveNext()
					End While

					consultamodelovenda.modeloVenda.modeloVendaImposto = New List(Of ModeloVendaImposto)
					' Tax rows carry only the model number, a discount code and a CAP code, all
					' converted, so none of the three may be DBNull.
					mvenImpost = mvenda.ConsultarModeloVendaImposto(request.codModeloVenda)
					While Not mvenImpost.DefaultView.EOF
						Dim modvenimp As New ModeloVendaImposto

						modvenimp.numModeloVenda = CInt(mvenImpost.DefaultView.Fields("NumMven_mvi").Value)
						modvenimp.codDesconto = CStr(mvenImpost.DefaultView.Fields("CodDescCon_mvi").Value)
						modvenimp.codCap = CStr(mvenImpost.DefaultView.Fields("CAP_mvi").Value)
						consultamodelovenda.modeloVenda.modeloVendaImposto.Add(modvenimp)
						mvenImpost.DefaultView.MoveNext()
					End While

					consultamodelovenda.modeloVenda.modeloVendaPlanoIdx = New List(Of ModVenPlanoIdx)
					' In the index-plan rows, DataIni_MvIdx is the only column with an IsDBNull
					' guard. QtdDifMesesDtContr_MvIdx goes through CInt and must hold a value.
					mvenPlanoIdx = mvenda.ConsultarModeloVendaPlanoIdx(request.codModeloVenda)
					While Not mvenPlanoIdx.DefaultView.EOF
						Dim mvenIdx As New ModVenPlanoIdx

						mvenIdx.numModeloVenda = CInt(mvenPlanoIdx.DefaultView.Fields("NumMven_MvIdx").Value)
						mvenIdx.numPlanoIdx = CInt(mvenPlanoIdx.DefaultView.Fields("NumPlano_MvIdx").Value)
						mvenIdx.codPlanoIdx = CStr(mvenPlanoIdx.DefaultView.Fields("CodIdx_MvIdx").Value)
						mvenIdx.buscaDataContrato = mvenPlanoIdx.DefaultView.Fields("BuscaDtContr_MvIdx").Value
						If Not IsDBNull(mvenPlanoIdx.DefaultView.Fields("DataIni_MvIdx").Value) Then
							mvenIdx.data = mvenPlanoIdx.DefaultView.Fields("DataIni_MvIdx").Value
						End If
						mvenIdx.difQtdMesDataContrato = CInt(mvenPlanoIdx.DefaultView.Fields("QtdDifMesesDtContr_MvIdx").Value)

						consultamodelovenda.modeloVenda.modeloVendaPlanoIdx.Add(mvenIdx)
						mvenPlanoIdx.DefaultView.MoveNext()
					End While

					consultamodelovenda.modeloVenda.modeloVendaCap = New List(Of ModVenCap)
					' CAP rows come from the by-model method without a type argument, unlike
					' ConsultarCapsDoModeloDeVenda above, which fixes the type at 0.
					mvencap = mvenda.ConsultarCapsDoModeloDeVendaPorModelo(request.codModeloVenda)
					While Not mvencap.DefaultView.EOF
						Dim modVenCapItem As New ModVenCap

						modVenCapItem.numModeloVenda = CInt(mvencap.DefaultView.Fields("NumMven_mvc").Value)
						modVenCapItem.tipoCap = mvencap.DefaultView.Fields("TipoCap_mvc").Value
						modVenCapItem.tipoParcelamento = mvencap.DefaultView.Fields("TipoParcelamento_mvc").Value
						modVenCapItem.codCap = CStr(mvencap.DefaultView.Fields("Cap_mvc").Value)

						consultamodelovenda.modeloVenda.modeloVendaCap.Add(modVenCapItem)
						mvencap.DefaultView.MoveNext()
					End While

					consultamodelovenda.modeloVenda.modeloVendaObra = New List(Of ModVenObr)
					' Work rows pair the model with Empresa_MvObr and Obra_MvObr. Obs_MvObr goes
					' through CStr, so a null observation raises an exception that the Catch
					' reports as ServerError.
					mvenobr = mvenda.ConsultarObraDoModeloDeVendaPorModelo(request.codModeloVenda)
					While Not mvenobr.DefaultView.EOF
						Dim modvenobra As New ModVenObr

						modvenobra.numModeloVenda = CInt(mvenobr.DefaultView.Fields("NumMven_MvObr").Value)
						modvenobra.empresa = CShort(mvenobr.DefaultView.Fields("Empresa_MvObr").Value)
						modvenobra.obra = CStr(mvenobr.DefaultView.Fields("Obra_MvObr").Value)
						modvenobra.usuario = CStr(mvenobr.DefaultView.Fields("UsrCad_MvObr").Value)
						modvenobra.data = mvenobr.DefaultView.Fields("DataCad_MvObr").Value
						modvenobra.observacao = CStr(mvenobr.DefaultView.Fields("Obs_MvObr").Value)
						modvenobra.tipo = mvenobr.DefaultView.Fields("Tipo_MvObr").Value

						consultamodelovenda.modeloVenda.modeloVendaObra.Add(modvenobra)
						mvenobr.DefaultView.MoveNext()
					End While

					' This line is reached only when the model row existed; the object then
					' carries the record and all six lists.
					Return Ok(consultamodelovenda)
				End If

				' Returned when the first query hit EOF: status 200 with an empty body, so an
				' absent body is how callers see that no model matched.
				Return Ok()
			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try

		End Function

		''' <summary>
		''' Turns a list of installment parameters into generated installments. The request rows are
		''' copied into TabelaParametrosProposta and checked by ValidarDadosGerarParcelas. Each
		''' accepted row is then passed to GerVenda.GerarParcelas together with the shared
		''' TabelaGerarParcelas. When redistribuirValor is set, the rounding gap between requested
		''' and generated totals is moved onto one row per contract type before the table is mapped
		''' to the response.
		''' </summary>
		<RouteAttribute("GerarParcelasProposta")>
		<Integracao>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of Models.ModeloVenda.PropostaParcelasGeradas)))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Public Function GerarParcelasProposta(request As GerarParcelasPropostaRequest) As IHttpActionResult
			Dim GerModVenda As GerModeloVenda
			Dim GerVenda As Gerenciadores.GerVenda
			Dim DblValorTotalContrato As Double
			Dim DblValorTotalCustas As Double
			Dim DblValorTotalCorrecao As Double
			Dim DblValorTotalContratoGerada As Double
			Dim DblValorTotalContratoParcela As Double
			Dim DblValorTotalCustasParcela As Double
			Dim DblValorTotalCorrecaoGerado As Double
			Dim DblDifTotalContratoGerado As Double
			Dim DblDifTotalCustasGerado As Double
			Dim DblDifTotalCorrecaoGerado As Double
			Dim ContReg As Integer
			Dim rsCaps As UAUADODB.Recordset

			Dim MensagemDeValidacao As String = ""
			Dim gertpvenc As New GerTipoVencimento, Tipovenc As New Repositorio.TipoVenc
			Dim gerMeiosRecebimentos = New Gerenciadores.GerMeiosRecebimento()
			Dim ListaMeioDeRecebimentoPadraoDaParcela As List(Of Repositorio.ParcelasMeioRecebimentoInfo)

			'Criar as colunas da tabela de parcelas geradas
			Dim TabelaGerarParcelas As New DataTable("ParcelasGeradas")
			' Defines the schema of the generated-installment table handed to
			' GerVenda.GerarParcelas. The response mapping and
			' CalculaTotalPropostaDepoisGerarParcelas read these columns by name, so the names and
			' types here must stay in step with both.
			With TabelaGerarParcelas
				.Columns.Add(New DataColumn("NumParcGer_pg", GetType(Integer)))
				.Columns.Add(New DataColumn("NumParc_pg", GetType(Integer)))
				.Columns.Add(New DataColumn("Data_pg", GetType(DateTime)))
				.Columns.Add(New DataColumn("Valor_pg", GetType(Double)))
				.Columns.Add(New DataColumn("Tipo_pg", GetType(String)))
				.Columns.Add(New DataColumn("IdxReaj_pg", GetType(String)))
				.Columns.Add(New DataColumn("JurosParc_pg", GetType(Double)))
				.Columns.Add(New DataColumn("DtJurParc_pg", GetType(DateTime)))
				.Columns.Add(New DataColumn("DtIdxParc_pg", GetType(DateTime)))
				.Columns.Add(New DataColumn("ValReaj_pg", GetType(Double)))
				.Columns.Add(New DataColumn("ComoParc_pg", GetType(String)))
				.Columns.Add(New DataColumn("AmortParc_pg", GetType(Integer)))
				.Columns.Add(New DataColumn("BeginEndParc_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("TotParc_pg", GetType(Integer)))
				.Columns.Add(New DataColumn("DtParc_pg", GetType(DateTime)))
				.Columns.Add(New DataColumn("GrupoIdx_pg", GetType(Integer)))
				.Columns.Add(New DataColumn("GrupoParc_pg", GetType(Integer)))
				.Columns.Add(New DataColumn("TotParcGrupo_pg", GetType(Double)))
				.Columns.Add(New DataColumn("DtJurosComJuros_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("DataSegJuros_pg", GetType(DateTime)))
				.Columns.Add(New DataColumn("PorcSegJuros_pg", GetType(Double)))
				.Columns.Add(New DataColumn("CarenciaAtraso_pg", GetType(Integer)))
				.Columns.Add(New DataColumn("CarenciaAtrasoCorrecao_pg", GetType(Integer)))
				.Columns.Add(New DataColumn("CobrarJurosProRata_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarJurosProRataPrimeiroMes_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("DataIniPeriodoAluguel_pg", GetType(DateTime)))
				.Columns.Add(New DataColumn("Cap_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapCorrecaoAtr_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapJuros_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapCorrecao_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapMulta_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapJurosAtr_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapAcrescimo_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapDesconto_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapDescontoAntec_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapTaxaBol_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapDescontoCusta_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapRepasse_pg", GetType(String)))
				.Columns.Add(New DataColumn("CapDescontoCondicional_pg", GetType(String)))
				.Columns.Add(New DataColumn("NumCtp_pg", GetType(Integer)))
				.Columns("NumCtp_pg").AllowDBNull = True
				.Columns.Add(New DataColumn("OrigemCusta_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarMulta_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarJurosAtr_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarTxAdm_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarImposto_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarCorrecao_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarCPMF_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("RepassarLocador_pg", GetType(Byte)))
				.Columns.Add(New DataColumn("TipoParcelamento_pg", GetType(Short)))
				.Columns.Add(New DataColumn("Competencia_pg", GetType(DateTime)))
				.Columns.Add(New DataColumn("TipoSeguro_pg", GetType(Short)))
				.Columns.Add(New DataColumn("MeioPreferencialRecebimento_pg", GetType(Integer)))
			End With

			'Criar as colunas de tabela temporária de parametros de parcela da proposta
			Dim TabelaParametrosProposta As New DataTable("TabelaParamProposta")
			' Defines the schema of the parameter table, which holds one row per request
			' parameter. ValidarDadosGerarParcelas reads it directly, and the generation loop
			' reads it through a copy. NumParc_pp is a Double, which the loop compares and divides
			' after CDbl.
			With TabelaParametrosProposta
				.Columns.Add(New DataColumn("NumParam_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("NumParc_pp", GetType(Double)))
				.Columns.Add(New DataColumn("ValorParc_pp", GetType(Double)))
				.Columns.Add(New DataColumn("ValorTotal_pp", GetType(Double)))
				.Columns.Add(New DataColumn("PorcParc_pp", GetType(Double)))
				.Columns.Add(New DataColumn("TipoValor_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("DtParc_pp", GetType(DateTime)))
				.Columns.Add(New DataColumn("DtReaj_pp", GetType(DateTime)))
				.Columns.Add(New DataColumn("DtJuros_pp", GetType(DateTime)))
				.Columns.Add(New DataColumn("DataSegJuros_pp", GetType(DateTime)))
				.Columns("DataSegJuros_pp").AllowDBNull = True
				.Columns.Add(New DataColumn("Juros_pp", GetType(Double)))
				.Columns.Add(New DataColumn("PorcSegJuros_pp", GetType(Double)))
				.Columns("PorcSegJuros_pp").AllowDBNull = True
				.Columns.Add(New DataColumn("Tipo_pp", GetType(String)))
				.Columns.Add(New DataColumn("Como_pp", GetType(String)))
				.Columns.Add(New DataColumn("BeginEnd_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("Amort_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("IdxReaj_pp", GetType(String)))
				.Columns.Add(New DataColumn("DtJurosComJuros_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("GrupoIdx_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("CarenciaAtraso_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("CarenciaAtrasoCorrecao_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("CobrarJurosProRata_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("CobrarJurosProRataPrimeiroMes_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("Competencia_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("NumMVen_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("TipoParcContrato_pp", GetType(Integer)))
				.Columns.Add(New DataColumn("NumCtp_pp", GetType(Integer)))
				.Columns("NumCtp_pp").AllowDBNull = True
				.Columns.Add(New DataColumn("OrigemCusta_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarMulta_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarJurosAtr_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarTxAdm_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarImposto_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarCorrecao_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("CobrarCPMF_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("RepassarLocador_pp", GetType(Byte)))
				.Columns.Add(New DataColumn("TipoParcelamento_pp", GetType(Short)))
				.Columns.Add(New DataColumn("TipoSeguro_pp", GetType(Short)))
			End With

			Try
				'Preencher a tabela temporária de parametros da proposta através dos parametros informados
				Dim valoresTabela As DataRow
				' Each request parameter becomes one row in request order, so ContReg later
				' matches the parameter's position. A Nothing parametromodelovenda makes For Each
				' throw, which ends in ServerError.
				For Each linhaTabela In request.parametromodelovenda
					valoresTabela = TabelaParametrosProposta.NewRow

					valoresTabela("NumParam_pp") = linhaTabela.numParametro
					valoresTabela("NumParc_pp") = linhaTabela.numParcela
					valoresTabela("ValorParc_pp") = linhaTabela.valorParcela
					valoresTabela("ValorTotal_pp") = linhaTabela.valorTotalParcela
					valoresTabela("PorcParc_pp") = linhaTabela.percentualParcela
					valoresTabela("TipoValor_pp") = linhaTabela.tipoValor
					valoresTabela("DtParc_pp") = linhaTabela.dataParcela
					valoresTabela("DtReaj_pp") = linhaTabela.dataReajuste
					valoresTabela("DtJuros_pp") = linhaTabela.dataJuros
					' Optional request values are written only when present; otherwise the row
					' keeps DBNull, which the nullable columns accept.
					If Not IsNothing(linhaTabela.dataSegundoJuros) Then
						valoresTabela("DataSegJuros_pp") = linhaTabela.dataSegundoJuros
					End If
					valoresTabela("Juros_pp") = linhaTabela.juros
					If Not IsNothing(linhaTabela.percentualSegundoJuros) Then
						valoresTabela("PorcSegJuros_pp") = linhaTabela.percentualSegundoJuros
					End If
					valoresTabela("Tipo_pp") = linhaTabela.tipoParcela
					valoresTabela("Como_pp") = linhaTabela.frequencia
					valoresTabela("BeginEnd_pp") = linhaTabela.beginEnd
					valoresTabela("Amort_pp") = linhaTabela.amortizacao
					valoresTabela("IdxReaj_pp") = linhaTabela.reajuste
					valoresTabela("DtJurosComJuros_pp") = linhaTabela.JurosComJuros
					valoresTabela("GrupoIdx_pp") = linhaTabela.planoIndexParcela
					valoresTabela("CarenciaAtraso_pp") = linhaTabela.carenciaAtraso
					valoresTabela("CarenciaAtrasoCorrecao_pp") = linhaTabela.carenciaAtrasoCorrecao
					valoresTabela("CobrarJurosProRata_pp") = linhaTabela.cobrarJurosProRata
					valoresTabela("CobrarJurosProRataPrimeiroMes_pp") = linhaTabela.cobrarJurosProRataPrimeiroMes
					valoresTabela("Competencia_pp") = linhaTabela.competencia
					' NumMVen_pp and TipoParcContrato_pp can stay DBNull here. The generation
					' loop, however, converts TipoParcContrato_pp with CInt for every accepted
					' row, and NumMVen_pp too when utilizarCap is set. Such a row would therefore
					' raise an exception and end in ServerError.
					If Not IsNothing(linhaTabela.numModeloVenda) Then
						valoresTabela("NumMVen_pp") = linhaTabela.numModeloVenda
					End If
					If Not IsNothing(linhaTabela.tipoContrato) Then
						valoresTabela("TipoParcContrato_pp") = linhaTabela.tipoContrato
					End If
					valoresTabela("NumCtp_pp") = linhaTabela.NumCtp
					valoresTabela("OrigemCusta_pp") = linhaTabela.OrigemCusta
					valoresTabela("CobrarMulta_pp") = linhaTabela.cobrarMulta
					valoresTabela("CobrarJurosAtr_pp") = linhaTabela.cobrarJurosAtraso
					valoresTabela("CobrarTxAdm_pp") = linhaTabela.CobrarTaxaAdm
					valoresTabela("CobrarImposto_pp") = linhaTabela.cobrarImposto
					valoresTabela("CobrarCorrecao_pp") = linhaTabela.cobrarCorrecao
					valoresTabela("CobrarCPMF_pp") = linhaTabela.cobrarCPMF
					valoresTabela("RepassarLocador_pp") = linhaTabela.repassarLocador
					valoresTabela("TipoSeguro_pp") = linhaTabela.tipoSeguro

					TabelaParametrosProposta.Rows.Add(valoresTabela)
				Next

				GerModVenda = New GerModeloVenda
				GerVenda = New Gerenciadores.GerVenda

				' The validator receives the parameter table itself. An empty returned message
				' means the data passed; any other text is sent back as BadRequest without
				' generating anything.
				MensagemDeValidacao = GerModVenda.ValidarDadosGerarParcelas(request.codigoEmpresa, request.codigoObra, TabelaParametrosProposta, True)
				If MensagemDeValidacao = "" Then
					'Consultar tipos de vencimentos
					Tipovenc = gertpvenc.ConsultarTipoVencimentoAtivoPorStatus(enumStatusTipoVenc.Ativo)

					'Buscar configuração de feriado
					Dim status = GerModVenda.RetornarConfiguracaoFeriado(request.codigoEmpresa, request.codigoObra)

					' The active due-date types, the holiday configuration and the default
					' receiving methods are loaded once. They are passed unchanged to every
					' GerarParcelas call for this request.
					ListaMeioDeRecebimentoPadraoDaParcela = gerMeiosRecebimentos.RetornarListaMeioDeRecebimentoPadraoDaParcela(request.codigoEmpresa, request.codigoObra)

					' GerarParcelas works on rows of this copy, so whatever it does to RowsAux
					' leaves TabelaParametrosProposta untouched. Because the data set holds only
					' this one table, the outer loop runs once.
					Dim DsAux As New DataSet
					DsAux.Tables.Add(TabelaParametrosProposta.Copy)

					For Each DtAux In DsAux.Tables
						Dim ContParcGer As Integer = 0

						' The totals are reset per table. ContReg starts at 1 and is incremented
						' for every parameter row, including skipped ones, so it always equals the
						' row's 1-based position in the table.
						ContReg = 1
						DblValorTotalContrato = 0.0
						DblValorTotalContratoGerada = 0.0
						DblValorTotalCustas = 0.0
						DblValorTotalContratoParcela = 0.0
						DblValorTotalCustasParcela = 0.0
						DblValorTotalCorrecao = 0.0
						DblValorTotalCorrecaoGerado = 0.0
						DblDifTotalContratoGerado = 0.0
						DblDifTotalCustasGerado = 0.0
						DblDifTotalCorrecaoGerado = 0.0

						For Each RowsAux As DataRow In DtAux.Rows
							' A row generates installments only if it passes every test: a
							' positive count, a positive total, a juros date, a reajuste date, and
							' either a start date or Tipo_pp equal to "0". Rows that fail any test
							' are skipped without an error.
							If RowsAux("NumParc_pp") IsNot DBNull.Value AndAlso RowsAux("ValorTotal_pp") IsNot DBNull.Value Then
								If CDbl(RowsAux("NumParc_pp")) > 0 AndAlso CDbl(RowsAux("ValorTotal_pp")) > 0 Then
									If Not (RowsAux("DtParc_pp").Equals(System.DBNull.Value) AndAlso RowsAux("Tipo_pp") <> "0") AndAlso Not RowsAux("DtJuros_pp").Equals(System.DBNull.Value) AndAlso Not RowsAux("DtReaj_pp").Equals(System.DBNull.Value) Then
										' The requested total is accumulated by
										' TipoParcContrato_pp: 0 goes into the contract total, 1
										' into the custas total and 2 into the correcao total. A
										' row with any other value still generates installments
										' but joins no total and is never redistributed.
										If CInt(RowsAux("TipoParcContrato_pp")) = 0 Then
											DblValorTotalContrato += Double.Parse(RowsAux("ValorTotal_pp"))
										End If
										If CInt(RowsAux("TipoParcContrato_pp")) = 1 Then
											DblValorTotalCustas += Double.Parse(RowsAux("ValorTotal_pp"))
										End If
										If CInt(RowsAux("TipoParcContrato_pp")) = 2 Then
											DblValorTotalCorrecao += Double.Parse(RowsAux("ValorTotal_pp"))
										End If

										' The per-installment value is rounded to cents, so the
										' generated sum can miss the requested total. Example:
										' 1000 over 3 installments gives 333.33 each, 999.99 in
										' all, while 1200 over 12 gives exactly 100.
										DblValorTotalContratoParcela = Math.Round(Double.Parse(RowsAux("ValorTotal_pp")) / RowsAux("NumParc_pp"), 2)

										' With utilizarCap, the CAP accounts for this row's model
										' and type are fetched row by row. Otherwise rsCaps is
										' Nothing, and the response mapping below also skips every
										' CAP column.
										If request.utilizarCap = True Then
											rsCaps = GerModVenda.ConsultarCapsModeloVendaPorTipoParcelamento(CInt(RowsAux("NumMVen_pp")), CShort(RowsAux("TipoParcContrato_pp")))
										Else
											rsCaps = Nothing
										End If

										' GerarParcelas receives the running counter, the rounded
										' per-installment value, the shared result table, the row
										' position, the CAPs, the source row and the settings
										' loaded above. The rows it leaves in TabelaGerarParcelas
										' are what the rest of the method totals and returns.
										GerVenda.GerarParcelas(ContParcGer, DblValorTotalContratoParcela, TabelaGerarParcelas, ContReg,
																   rsCaps, RowsAux, status, Tipovenc, ListaMeioDeRecebimentoPadraoDaParcela,
																   request.codigoEmpresa, request.codigoObra,
																   request.utilizarCap, request.tipoVenda, True)
									End If
								End If
							End If

							ContReg += 1
						Next

						' Redistribution runs only if something was generated and the caller asked
						' for it; otherwise the rounded values are returned as they are.
						If TabelaGerarParcelas.Rows.Count > 0 And request.redistribuirValor Then

							' Generated and requested totals are both rounded to cents before
							' comparing. The first call, with type 0, also replaces every DBNull
							' TipoParcelamento_pg with 0, which the loops below depend on.
							DblValorTotalContratoGerada = Math.Round(CalculaTotalPropostaDepoisGerarParcelas(TabelaGerarParcelas, 0), 2)
							DblValorTotalContrato = Math.Round(DblValorTotalContrato, 2)
							DblValorTotalCustasParcela = Math.Round(CalculaTotalPropostaDepoisGerarParcelas(TabelaGerarParcelas, 1), 2)
							DblValorTotalCustas = Math.Round(DblValorTotalCustas, 2)
							DblValorTotalCorrecaoGerado = Math.Round(CalculaTotalPropostaDepoisGerarParcelas(TabelaGerarParcelas, 2), 2)
							DblValorTotalCorrecao = Math.Round(DblValorTotalCorrecao, 2)
							' When the contract totals differ, the whole difference goes onto the
							' first generated row of type 0 and the loop stops. Example: requested
							' 1000, generated 3 × 333.33 = 999.99, difference 0.01, so the first
							' row becomes 333.34. With 200 over 3 the rows sum to 200.01, so the
							' first row drops to 66.66.
							If MetodosGerais.ArredN(DblValorTotalContrato, 2) <> MetodosGerais.ArredN(DblValorTotalContratoGerada, 2) Then
								DblDifTotalContratoGerado = Math.Round(DblValorTotalContrato - DblValorTotalContratoGerada, 2)
								For Each dta In TabelaGerarParcelas.Rows
									If dta("TipoParcelamento_pg") = 0 Then
										dta("Valor_pg") = MetodosGerais.ArredN(dta("Valor_pg") + DblDifTotalContratoGerado, 2)
										Exit For
									End If
								Next
							End If

							' The custas correction repeats the contract pattern, adjusting only
							' the first row of type 1.
							DblDifTotalCustasGerado = 0
							If MetodosGerais.ArredN(DblValorTotalCustas, 2) <> MetodosGerais.ArredN(DblValorTotalCustasParcela, 2) Then
								DblDifTotalCustasGerado = Math.Round(DblValorTotalCustas - DblValorTotalCustasParcela, 2)
								For Each dta In TabelaGerarParcelas.Rows
									If dta("TipoParcelamento_pg") = 1 Then
										dta("Valor_pg") = MetodosGerais.ArredN(dta("Valor_pg") + DblDifTotalCustasGerado, 2)
										Exit For
									End If
								Next
							End If

							' Type 2 rows get the same treatment against the correcao total. A
							' type with no generated rows is left alone, because the loop finds no
							' row to adjust.
							DblDifTotalCorrecaoGerado = 0
							If MetodosGerais.ArredN(DblValorTotalCorrecao, 2) <> MetodosGerais.ArredN(DblValorTotalCorrecaoGerado, 2) Then
								DblDifTotalCorrecaoGerado = Math.Round(DblValorTotalCorrecao - DblValorTotalCorrecaoGerado, 2)
								For Each dta In TabelaGerarParcelas.Rows
									If dta("TipoParcelamento_pg") = 2 Then
										dta("Valor_pg") = MetodosGerais.ArredN(dta("Valor_pg") + DblDifTotalCorrecaoGerado, 2)
										Exit For
									End If
								Next
							End If

						End If
					Next

					'Criar uma lista e preencher com dados da tabela de parcelas geradas
					Dim response = New List(Of Models.ModeloVenda.PropostaParcelasGeradas)

					' Each generated row becomes one PropostaParcelasGeradas, in table order. Only
					' DataSegJuros_pg, DataIniPeriodoAluguel_pg and CobrarTxAdm_pg are
					' null-guarded; the remaining columns are assigned directly.
					Dim valorLinhaResponse As Models.ModeloVenda.PropostaParcelasGeradas
					For Each tabelaLinhas In TabelaGerarParcelas.Rows
						valorLinhaResponse = New Models.ModeloVenda.PropostaParcelasGeradas

						valorLinhaResponse.chaveParcelaGerada = tabelaLinhas("NumParcGer_pg")
						valorLinhaResponse.numeroParcela = tabelaLinhas("NumParc_pg")
						valorLinhaResponse.dataVencimento = tabelaLinhas("Data_pg")
						valorLinhaResponse.valorParcela = tabelaLinhas("Valor_pg")
						valorLinhaResponse.tipoParcela = tabelaLinhas("Tipo_pg")
						valorLinhaResponse.planoIndexReajuste = tabelaLinhas("IdxReaj_pg")
						valorLinhaResponse.jurosParcela = tabelaLinhas("JurosParc_pg")
						valorLinhaResponse.dataJurosParcela = tabelaLinhas("DtJurParc_pg")
						valorLinhaResponse.dataPlanoIndexParcela = tabelaLinhas("DtIdxParc_pg")
						valorLinhaResponse.valorReajustadoParcela = tabelaLinhas("ValReaj_pg")
						valorLinhaResponse.tipoVencimentoParcela = tabelaLinhas("ComoParc_pg")
						valorLinhaResponse.amortizacaoParcela = tabelaLinhas("AmortParc_pg")
						valorLinhaResponse.beginEndParcela = tabelaLinhas("BeginEndParc_pg")
						valorLinhaResponse.qtdTotalParcela = tabelaLinhas("TotParc_pg")
						valorLinhaResponse.dataIncioParcela = tabelaLinhas("DtParc_pg")
						valorLinhaResponse.planoIndexParcela = tabelaLinhas("GrupoIdx_pg")
						valorLinhaResponse.grupoParcela = tabelaLinhas("GrupoParc_pg")
						valorLinhaResponse.qtdTotalGrupo = tabelaLinhas("TotParcGrupo_pg")
						valorLinhaResponse.jurosComJuros = tabelaLinhas("DtJurosComJuros_pg")
						If Not IsDBNull(tabelaLinhas("DataSegJuros_pg")) Then valorLinhaResponse.dataSegundoJuros = tabelaLinhas("DataSegJuros_pg")
						valorLinhaResponse.percentualSegundoJuros = tabelaLinhas("PorcSegJuros_pg")
						valorLinhaResponse.carenciaAtraso = tabelaLinhas("CarenciaAtraso_pg")
						valorLinhaResponse.carenciaAtrasoCorrecao = tabelaLinhas("CarenciaAtrasoCorrecao_pg")
						valorLinhaResponse.cobrarJurosProRata = tabelaLinhas("CobrarJurosProRata_pg")
						valorLinhaResponse.cobrarJurosProRataPrimeiroMes = tabelaLinhas("CobrarJurosProRataPrimeiroMes_pg")
						If Not IsDBNull(tabelaLinhas("DataIniPeriodoAluguel_pg")) Then valorLinhaResponse.dataInicioAluguel = tabelaLinhas("DataIniPeriodoAluguel_pg")
						If Not IsDBNull(tabelaLinhas("CobrarTxAdm_pg")) Then valorLinhaResponse.cobrarTaxaAdministrativa = tabelaLinhas("CobrarTxAdm_pg")
						valorLinhaResponse.meioPreferencialRecebimento = tabelaLinhas("MeioPreferencialRecebimento_pg")
						' The CAP codes, the charge flags, NumCtp, OrigemCusta, tipoSeguro and
						' tipoParcelamento are copied only when utilizarCap is set. Without it,
						' those response properties keep their defaults.
						If request.utilizarCap Then
							valorLinhaResponse.cap = tabelaLinhas("Cap_pg")
							valorLinhaResponse.capCorrecaoAtraso = tabelaLinhas("CapCorrecaoAtr_pg")
							valorLinhaResponse.capJuros = tabelaLinhas("CapJuros_pg")
							valorLinhaResponse.capCorrecao = tabelaLinhas("CapCorrecao_pg")
							valorLinhaResponse.capMulta = tabelaLinhas("CapMulta_pg")
							valorLinhaResponse.capJurosAtraso = tabelaLinhas("CapJurosAtr_pg")
							valorLinhaResponse.capAcrescimo = tabelaLinhas("CapAcrescimo_pg")
							valorLinhaResponse.capDesconto = tabelaLinhas("CapDesconto_pg")
							valorLinhaResponse.capDescontoAntecipado = tabelaLinhas("CapDescontoAntec_pg")
							valorLinhaResponse.capTaxaBoleto = tabelaLinhas("CapTaxaBol_pg")
							valorLinhaResponse.capDescontoCusta = tabelaLinhas("CapDescontoCusta_pg")
							valorLinhaResponse.capRepasse = tabelaLinhas("CapRepasse_pg")
							valorLinhaResponse.capDescontoCondicional = tabelaLinhas("CapDescontoCondicional_pg")
							valorLinhaResponse.NumCtp = tabelaLinhas("NumCtp_pg")
							valorLinhaResponse.OrigemCusta = tabelaLinhas("OrigemCusta_pg")
							valorLinhaResponse.cobrarMulta = tabelaLinhas("CobrarMulta_pg")
							valorLinhaResponse.cobrarJurosAtraso = tabelaLinhas("CobrarJurosAtr_pg")
							valorLinhaResponse.cobrarImposto = tabelaLinhas("CobrarImposto_pg")
							valorLinhaResponse.cobrarCorrecao = tabelaLinhas("CobrarCorrecao_pg")
							valorLinhaResponse.cobrarCPMF = tabelaLinhas("CobrarCPMF_pg")
							valorLinhaResponse.repassarLocador = tabelaLinhas("RepassarLocador_pg")
							valorLinhaResponse.tipoSeguro = tabelaLinhas("TipoSeguro_pg")
							valorLinhaResponse.tipoParcelamento = tabelaLinhas("TipoParcelamento_pg")
						End If
						response.Add(valorLinhaResponse)
					Next

					Return Ok(response)
				Else
					' A validation failure returns the manager's message as the BadRequest body.
					Return BadRequest(MensagemDeValidacao)
				End If
			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try

		End Function


		''' <summary>
		''' Returns the model's index-plan rows as a data set, from the same query that
		''' ConsultarModeloVenda maps into modeloVendaPlanoIdx.
		''' </summary>
		<RouteAttribute("BuscarPlanoIndexador")>
		<Integracao>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Public Function BuscarPlanoIndexador(request As BuscarPlanoIndexadorRequest) As IHttpActionResult
			Dim GerModVenda As GerModeloVenda
			Dim ModVenPlanoIdx As Repositorio.ModVenPlanoIdx

			Try
				GerModVenda = New GerModeloVenda
				ModVenPlanoIdx = New Repositorio.ModVenPlanoIdx
				Dim result = MetodosGerais.RetornaDataSet(GerModVenda.ConsultarModeloVendaPlanoIdx(request.nummodelo_venda).DefaultView)
				Return RetornaDataSetJson(result)
			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try
		End Function

		''' <summary>
		''' Forwards the request filters to GerModeloVenda.ConsultarModeloVenda with
		''' adicionaDadosDeAluguel False, chavePrimaria Nothing and the approval filter set to
		''' Ambos. Unlike the other data-set endpoints, it passes the returned object itself to
		''' RetornaDataSet rather than its DefaultView, with the table named ModeloVenda.
		''' </summary>
		<RouteAttribute("ConsultarModeloDeVenda")>
		<Integracao>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Public Function ConsultarModeloDeVenda(request As ConsultarModeloDeVendaRequest) As IHttpActionResult
			Dim adicionaDadosDeAluguel As Boolean = False
			Dim chavePrimaria As String = Nothing
			Try
				Dim GerModeloVenda As New GerModeloVenda
				Dim rsAux As New RecordsetClass
				Dim result = MetodosGerais.RetornaDataSet(GerModeloVenda.ConsultarModeloVenda(request.obra, request.empresa, request.nummodelo_venda, request.eat_inat, request.campos_retornados, adicionaDadosDeAluguel, chavePrimaria, request.tipo,
																 EnumStatusPendenteAprovadoFiltro.Ambos), "ModeloVenda")
				Return RetornaDataSetJson(result)
			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try
		End Function

		''' <summary>
		''' Returns one model's insurance rows as a data set named ModeloVendaSeguro;
		''' ConsultarModeloVenda reads the same query into modeloVendaSeguro.
		''' </summary>
		<RouteAttribute("ConsultarModeloDeVendaSeguroPorChave")>
		<Integracao>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Public Function ConsultarModeloDeVendaSeguroPorChave(request As ConsultarModeloDeVendaSeguroPorChaveRequest) As IHttpActionResult
			Dim mvenda As New GerModeloVenda
			Dim mvenseguro As New Repositorio.ModeloVendaSeguro
			Try
				Dim result = MetodosGerais.RetornaDataSet(mvenda.ConsultarModeloVendaSeguro(request.nummodelo_venda).DefaultView, "ModeloVendaSeguro")

				Return RetornaDataSetJson(result)
			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try
		End Function

		''' <summary>
		''' Uses the single-argument ConsultarParcelasModeloVenda, the same call that fills
		''' modeloVendaParcela in ConsultarModeloVenda, with no tipo_parcelamento filter.
		''' </summary>
		<RouteAttribute("ConsultarParcelasModeloVenda")>
		<Integracao>
		<SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Public Function ConsultarParcelasModeloVenda(request As ConsultarParcelasModeloVendaRequest) As IHttpActionResult
			Dim mven As New GerModeloVenda
			Dim mvenc As New Repositorio.ModVenParcela

			Try
				Dim result = MetodosGerais.RetornaDataSet(mven.ConsultarParcelasModeloVenda(request.nummodelo_venda).DefaultView, "ModeloVenda")

				Return RetornaDataSetJson(result)
			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try
		End Function

		''' <summary>
		''' Builds renegotiation parameters and installments for an existing sale. The request must
		''' be present and the sale must exist. A sale with TipoVenda_Ven 5 also needs a model
		''' accepted by PodeUsarModeloDeVendaParaAluguelShopping, and ValidarModeloRenegociacao must
		''' succeed. Each failure returns a BadRequest with its own message.
		''' </summary>
		<RouteAttribute("MontarModeloRenegociacao")>
		<Integracao>
		<SwaggerResponse(HttpStatusCode.OK, "Modelo de renegociação gerado com sucesso.", GetType(Models.ModeloRenegociacao.ModeloRenegociacao))>
		<SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
		<SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
		Public Function MontarModeloRenegociacao(request As MontarModeloRenegociacaoRequest) As IHttpActionResult
			Dim objGerModeloVenda = New GerModeloVenda
			Dim resultado As ResultadoExecucao = New ResultadoExecucao
			Dim parametroProposta As Comp.PropostaParamModeloVenda = New Comp.PropostaParamModeloVenda
			Dim parametros As New List(Of Comp.PropostaParamModeloVenda)
			Dim parcelasGeradas As New List(Of Comp.PropostaParcelasGeradas)
			Dim modeloRetorno As Models.ModeloRenegociacao.ModeloRenegociacao = New Models.ModeloRenegociacao.ModeloRenegociacao
			Dim gerAssistente As New GerAssistenteDocumentos
			Dim gVenda = New GerVenda
			Dim objVendas = New Repositorio.Vendas

			' This check sits before the Try because every later step reads request fields.
			If IsNothing(request) Then Return BadRequest("Dados da requisição de devem ser preenchidos.")

			Try
				objVendas = gVenda.ConsultarVendaPorChave(request.empresa, request.obra, request.numVenda)

				' A sale with no record gives BadRequest; the test runs before TipoVenda_Ven is
				' read from the sale.
				If objVendas.DefaultView.RecordCount = 0 Then Return BadRequest("Não foi possível encontrar a venda informada. Verifique os dados informados. empresa, obra e código da venda.")
				If objVendas.TipoVenda_Ven = 5 Then
					If Not objGerModeloVenda.PodeUsarModeloDeVendaParaAluguelShopping(request.codModeloVenda) Then
						Return BadRequest("Este modelo de venda não é válido para ser utilizado para renegociação de aluguel shopping.")
					End If
				End If

				' The manager checks the four requested amounts against the model and the sale,
				' and its Mensagem is returned unchanged when Sucesso is False.
				resultado = objGerModeloVenda.ValidarModeloRenegociacao(request.ValorRenegContrato,
					request.ValorRenegCustas, request.ValorRenegSeguroDFI, request.ValorRenegSeguroMIP, request.codModeloVenda, request.empresa, request.obra, request.numVenda)

				If resultado.Sucesso = False Then Return BadRequest(resultado.Mensagem)

				modeloRetorno = GerarParametrosParcelasEParcelasRenegociacao(request.codModeloVenda, request.obra, request.empresa,
																			 request.numVenda, request.ValorRenegContrato,
																			 request.ValorRenegCustas, request.ValorRenegSeguroMIP,
																			 request.ValorRenegSeguroDFI)

				' The helper returns a fresh ModeloRenegociacao without its lists assigned when
				' the remaining custas go negative, and that case becomes this BadRequest. On
				' success, Parc_Geradas is always assigned.
				If IsNothing(modeloRetorno.Parc_Geradas) Then Return BadRequest("O valor inserido é menor que o valor cadastrado no modelo de venda.")

				Return Ok(modeloRetorno)

			Catch ex As Exception
				Return ResponseHandler.ServerError(ex, "")
			End Try
		End Function

		''' <summary>
		''' Derives renegotiation parameters from the model's installment rows. Fixed-value rows
		''' contribute their own amount, and percentage rows take a share of what remains of the
		''' requested amount for their contract type. Only types with a non-zero requested amount
		''' are kept. The parameters go to GerVenda.GerarParcelasProposta, and both lists are then
		''' mapped to API models with CAPs looked up per type.
		''' </summary>
		Private Function GerarParametrosParcelasEParcelasRenegociacao(codModeloVenda As Integer, obra As String, empresa As Integer,
																	  numVenda As Integer, valorRenegContrato As Double, valorRenegCustas As Double,
																	  valorRenegSeguroMIP As Double, valorRenegSeguroDFI As Double) As Models.ModeloRenegociacao.ModeloRenegociacao

			Dim DblValorInformadoRenegociacaoContrato As Double
			Dim DblValorInformadoRenegociacaoCustas As Double
			Dim DblValorInformadoRenegociacaoSeguro As Double
			Dim gerTipoVenc = New GerTipoVencimento
			Dim objGerModeloVenda = New GerModeloVenda
			Dim GerVenda = New Gerenciadores.GerVenda
			Dim mvenda = New Repositorio.ModeloVenda
			Dim mvenparc = New Repositorio.ModVenParcela
			Dim paramModVenda = New Comp.PropostaParamModeloVenda
			Dim parametros As List(Of Comp.PropostaParamModeloVenda) = New List(Of Comp.PropostaParamModeloVenda)
			Dim parcelasGeradas = New List(Of Comp.PropostaParcelasGeradas)
			Dim modeloRetorno = New Models.ModeloRenegociacao.ModeloRenegociacao
			Dim gerDocs = New GerAssistenteDocumentos
			Dim vendas = New Repositorio.Vendas
			Dim adicionouSeguroMIP = False
			Dim adicionouSeguroDFI = False
			' Parameters are numbered 1, 2, 3 in the order they are added; skipped rows consume no
			' number.
			Dim controleParametro As Integer = 1
			Dim gerModVenda = New GerModeloVenda
			' Holds the remaining amount for the current row's type and is reassigned by the
			' Select Case on each iteration. Custas rows that are fixed-value, or whose requested
			' amount is zero, leave it holding the previous row's value.
			Dim valorNaoInformadoNaRenegociacao As Double = 0

			Try
				mvenparc = objGerModeloVenda.ConsultarParcelasModeloVenda(codModeloVenda)
				mvenparc.DefaultView.MoveFirst()
				' Sorting TipoValor_MvPar in descending order puts the rows where it is set, the
				' fixed-value rows, before the percentage rows. Their amounts are therefore
				' already in the DblValorInformado totals when a percentage row computes what
				' remains.
				mvenparc.DefaultView.Sort = "TipoValor_MvPar Desc"

				While Not mvenparc.DefaultView.EOF
					Select Case mvenparc.TipoParcContrato_MvPar
						Case 0
							' Example: requested contract 10000, with a fixed row of 2 × 500
							' already counted as 1000, so a 60 percent row later works from 9000.
							valorNaoInformadoNaRenegociacao = valorRenegContrato - DblValorInformadoRenegociacaoContrato
							Exit Select
						Case 1
							' For a percentage custas row, the requested custas amount itself is
							' reduced by the fixed custas already counted. The reduced value is
							' what the later custas checks and formulas use.
							If mvenparc.TipoValor_MvPar = False And Not valorRenegCustas = 0 Then
								'calcula subtração dos valores não informados na renegociação
								valorRenegCustas = valorRenegCustas - DblValorInformadoRenegociacaoCustas
								' A negative remainder means the fixed custas exceed the requested
								' amount. The method then stops and returns an empty model, which
								' MontarModeloRenegociacao reports as a value below the model's.
								' Example: custas 300 against fixed custas of 2 × 200 leaves -100.
								valorNaoInformadoNaRenegociacao = valorRenegCustas
								'joga para o proximo parametro o valor que falta ser distribuido
								If valorRenegCustas < 0 Then Return New Models.ModeloRenegociacao.ModeloRenegociacao
							End If
							Exit Select
						Case 2
							' Insurance rows share one remainder: MIP plus DFI, less the fixed
							' insurance already counted.
							valorNaoInformadoNaRenegociacao = valorRenegSeguroMIP + valorRenegSeguroDFI - DblValorInformadoRenegociacaoSeguro
							If valorRenegSeguroMIP = 0 Then adicionouSeguroMIP = True
							If valorRenegSeguroDFI = 0 Then adicionouSeguroDFI = True
							Exit Select
					End Select

					' A new parameter is built for every model row, but it is kept only if the
					' matching type test at the end of the loop adds it.
					paramModVenda = New Comp.PropostaParamModeloVenda
					paramModVenda.numParametro = controleParametro
					paramModVenda.tipoValor = mvenparc.TipoValor_MvPar
					paramModVenda.frequencia = mvenparc.Frequencia_MvPar
					paramModVenda.amortizacao = mvenparc.Amortizacao_MvPar
					paramModVenda.beginEnd = mvenparc.BegEndParc_MvPar
					paramModVenda.reajuste = mvenparc.Reajuste_MvPar
					paramModVenda.JurosComJuros = mvenparc.DtJurosComJuros_MvPar
					paramModVenda.planoIndexParcela = mvenparc.PlanoIdx_MvPar
					paramModVenda.carenciaAtraso = mvenparc.CarenciaAtraso_mvpar
					paramModVenda.carenciaAtrasoCorrecao = mvenparc.CarenciaAtrasoCorrecao_mvpar
					paramModVenda.cobrarJurosProRata = mvenparc.CobrarJurosProRata_mvpar
					paramModVenda.cobrarJurosProRataPrimeiroMes = mvenparc.CobrarJurosProRataPrimeiroMes_MvPar
					paramModVenda.competencia = mvenparc.Competencia_MvPar

					' For fixed-value rows PorcParc_MvPar holds the installment amount, so the
					' total is amount × quantity and the percentage is 0. Example: 500 × 2 = 1000.
					If mvenparc.TipoValor_MvPar = True Then
						paramModVenda.valorTotalParcela = Math.Round(CDbl(mvenparc.PorcParc_MvPar) * mvenparc.Qtde_MvPar, 2)
						paramModVenda.percentualParcela = 0
					Else
						If mvenparc.TipoParcContrato_MvPar = 2 Then
							If adicionouSeguroMIP = True And valorRenegSeguroMIP > 0 Then
								valorNaoInformadoNaRenegociacao = valorRenegSeguroMIP
							End If

							If adicionouSeguroDFI = True And valorRenegSeguroDFI > 0 Then
								valorNaoInformadoNaRenegociacao = valorRenegSeguroDFI
							End If
						End If

						' A percentage row takes PorcParc_MvPar percent of the remainder: 9000 ×
						' 60 / 100 = 5400.
						paramModVenda.valorTotalParcela = Math.Round(Math.Round(valorNaoInformadoNaRenegociacao * (mvenparc.PorcParc_MvPar / 100), 2), 2)
						paramModVenda.percentualParcela = mvenparc.PorcParc_MvPar
					End If

					' Each of the three dates follows its BuscaDtContr selector. Value 0 takes the
					' model's fixed date when present, 1 takes today, and 2 takes today plus the
					' matching QtdDifMeses months. With any other value, or a null selector, the
					' parameter keeps its default. Formatting to dd/MM/yyyy and converting back
					' keeps only the date part.
					If Not IsDBNull(mvenparc.BuscaDtContrReaj_MvPar) Then
						Select Case mvenparc.BuscaDtContrReaj_MvPar
							Case 0
								If Not IsDBNull(mvenparc.DataIniReaj_MvPar) Then
									paramModVenda.dataReajuste = CDate(Format(mvenparc.DataIniReaj_MvPar, "dd/MM/yyyy"))
								End If
							Case 1
								paramModVenda.dataReajuste = CDate(Format(Today(), "dd/MM/yyyy"))
							Case 2
								paramModVenda.dataReajuste = DateAdd("m", mvenparc.QtdDifMesesDtContrReaj_MvPar, Today())
						End Select
					End If

					If Not IsDBNull(mvenparc.BuscaDtContrParc_MvPar) Then
						Select Case mvenparc.BuscaDtContrParc_MvPar
							Case 0
								If Not IsDBNull(mvenparc.DataIniParc_MvPar) Then
									' A fixed installment start earlier than the sale's DATA_VENDA
									' is moved up to DATA_VENDA. ConsultarVenda is queried
									' separately for the test, the comparison and the assignment.
									paramModVenda.dataParcela = CDate(Format(mvenparc.DataIniParc_MvPar, "dd/MM/yyyy"))
									If Not IsNothing(gerDocs.ConsultarVenda(empresa, obra, numVenda).DefaultView.Fields("DATA_VENDA").Value) Then
										If paramModVenda.dataParcela < gerDocs.ConsultarVenda(empresa, obra, numVenda).DefaultView.Fields("DATA_VENDA").Value Then
											paramModVenda.dataParcela = CDate(Format(gerDocs.ConsultarVenda(empresa, obra, numVenda).DefaultView.Fields("DATA_VENDA").Value, "dd/MM/yyyy"))
										End If
									End If
								End If

							Case 1
								paramModVenda.dataParcela = CDate(Format(Today(), "dd/MM/yyyy"))
							Case 2
								paramModVenda.dataParcela = DateAdd("m", mvenparc.QtdDifMesesDtContrParc_MvPar, Today())
						End Select
					End If

					If Not IsDBNull(mvenparc.BuscaDtContrJuros_MvPar) Then
						Select Case mvenparc.BuscaDtContrJuros_MvPar
							Case 0
								If Not IsDBNull(mvenparc.DataIniJuros_MvPar) Then
									paramModVenda.dataJuros = CDate(Format(mvenparc.DataIniJuros_MvPar, "dd/MM/yyyy"))
								End If

							Case 1
								paramModVenda.dataJuros = CDate(Format(Today(), "dd/MM/yyyy"))
							Case 2
								paramModVenda.dataJuros = DateAdd("m", mvenparc.QtdDifMesesDtContrJuros_MvPar, Today())
						End Select
					End If

					paramModVenda.juros = mvenparc.Juros_MvPar
					paramModVenda.tipoParcela = mvenparc.TipoPar_MvPar
					' When QtdeParcelaCalculado_MvPar is set, the count comes from
					' CalculaQuantidadeDeParcelasPorTipoDeVencimento, using the start and juros
					' dates just derived, so those dates must be resolved first. Otherwise the
					' model's Qtde_MvPar is used.
					If mvenparc.QtdeParcelaCalculado_MvPar Then
						paramModVenda.numParcela = gerTipoVenc.CalculaQuantidadeDeParcelasPorTipoDeVencimento(CShort(empresa), obra, paramModVenda.dataParcela, paramModVenda.dataJuros, CDate(mvenparc.Frequencia_MvPar))
					Else
						paramModVenda.numParcela = mvenparc.Qtde_MvPar
					End If

					' A zero count gives a zero installment value. The divisions below use
					' Qtde_MvPar, not the computed numParcela. Example for a percentage row: 5400
					' / 12 = 450.
					If IsDBNull(paramModVenda.numParcela) Or CInt(paramModVenda.numParcela) = 0 Then
						paramModVenda.valorParcela = 0
					Else
						' Fixed rows use the stored amount per installment and recompute the total
						' without rounding, replacing the rounded total set above.
						If mvenparc.TipoValor_MvPar = True Then
							paramModVenda.valorParcela = mvenparc.PorcParc_MvPar
							paramModVenda.valorTotalParcela = (paramModVenda.valorParcela * mvenparc.Qtde_MvPar)
						Else
							paramModVenda.valorParcela = Math.Round(CDbl(paramModVenda.valorTotalParcela) / mvenparc.Qtde_MvPar, 2)
						End If
					End If

					' A contract parameter is kept only if a contract amount was requested. A
					' fixed row adds its amount to the contract total that later percentage rows
					' subtract. A percentage row's total is recomputed with the same formula as
					' before, and its valorParcela stays as derived above.
					If mvenparc.TipoParcContrato_MvPar = 0 And Not valorRenegContrato = 0 Then
						If mvenparc.TipoValor_MvPar = True Then
							DblValorInformadoRenegociacaoContrato += (mvenparc.PorcParc_MvPar * mvenparc.Qtde_MvPar)
						Else
							'calcular porcentagem sobre valor informado
							paramModVenda.valorTotalParcela = Math.Round(Math.Round(valorNaoInformadoNaRenegociacao * (mvenparc.PorcParc_MvPar / 100), 2), 2)
						End If
						paramModVenda.TipoParcContrato = mvenparc.TipoParcContrato_MvPar
						parametros.Add(paramModVenda)
						controleParametro += 1
					End If

					' Custas parameters are kept only while the possibly reduced custas amount is
					' positive. A percentage row spreads its share over Qtde_MvPar and rebuilds
					' the total from the rounded installment. Example: 300 at 100 percent over 3
					' gives 100 each, 300 in all.
					If mvenparc.TipoParcContrato_MvPar = 1 And valorRenegCustas > 0 Then
						If mvenparc.TipoValor_MvPar = True Then
							DblValorInformadoRenegociacaoCustas += (mvenparc.PorcParc_MvPar * mvenparc.Qtde_MvPar)
						Else
							'calcular porcentagem sobre valor informado
							paramModVenda.valorParcela = Math.Round(Math.Round(valorRenegCustas * (mvenparc.PorcParc_MvPar / 100) / mvenparc.Qtde_MvPar, 2), 2)
							paramModVenda.valorTotalParcela = paramModVenda.valorParcela * mvenparc.Qtde_MvPar
						End If
						paramModVenda.TipoParcContrato = mvenparc.TipoParcContrato_MvPar
						parametros.Add(paramModVenda)
						controleParametro += 1
					End If

					' Insurance parameters are kept when MIP or DFI is non-zero, and a percentage
					' row's total becomes installment × quantity. Rows of any other
					' TipoParcContrato_MvPar are never kept.
					If mvenparc.TipoParcContrato_MvPar = 2 And (Not valorRenegSeguroDFI = 0 Or Not valorRenegSeguroMIP = 0) Then
						If mvenparc.TipoValor_MvPar = True Then
							DblValorInformadoRenegociacaoSeguro += (mvenparc.PorcParc_MvPar * mvenparc.Qtde_MvPar)
						Else
							'calcular porcentagem sobre valor informado
							paramModVenda.valorTotalParcela = paramModVenda.valorParcela * mvenparc.Qtde_MvPar
						End If
						paramModVenda.TipoParcContrato = mvenparc.TipoParcContrato_MvPar
						parametros.Add(paramModVenda)
						controleParametro += 1
					End If

					' Advancing last is required; without it the loop would process the same row
					' forever.
					mvenparc.DefaultView.MoveNext()
				End While

				' All kept parameters are generated in a single call for the sale's empresa and
				' obra, with 0 and False passed as fixed arguments.
				parcelasGeradas = GerVenda.GerarParcelasProposta(parametros, empresa, obra, 0, False)


				Dim itemParcela As Models.Venda.RenegociarVenda.ParcelaRenegociacaoRequest = New Models.Venda.RenegociarVenda.ParcelaRenegociacaoRequest
				Dim rsCaps As UAUADODB.Recordset = New UAUADODB.Recordset
				Dim listaParcelas = New List(Of Models.Venda.RenegociarVenda.ParcelaRenegociacaoRequest)

				' Each generated installment becomes a ParcelaRenegociacaoRequest, in the order
				' returned.
				For Each parcelaPropostaRequest In parcelasGeradas
					itemParcela = New Models.Venda.RenegociarVenda.ParcelaRenegociacaoRequest
					itemParcela.NumParc_pg = parcelaPropostaRequest.numeroParcela
					itemParcela.NumParcGer_pg = parcelaPropostaRequest.chaveParcelaGerada
					itemParcela.Data_pg = parcelaPropostaRequest.dataVencimento
					itemParcela.Valor_pg = parcelaPropostaRequest.valorParcela
					itemParcela.Tipo_pg = parcelaPropostaRequest.tipoParcela
					itemParcela.CarenciaAtraso_pg = parcelaPropostaRequest.carenciaAtraso
					itemParcela.CobrarTxAdm_pg = parcelaPropostaRequest.cobrarTaxaAdministrativa
					itemParcela.CarenciaAtrasoCorrecao_pg = parcelaPropostaRequest.carenciaAtrasoCorrecao
					itemParcela.CobrarJurosProRataPrimeiroMes_pg = parcelaPropostaRequest.cobrarJurosProRataPrimeiroMes
					itemParcela.CobrarJurosProRata_pg = parcelaPropostaRequest.cobrarJurosProRata
					itemParcela.GrupoParc_pg = parcelaPropostaRequest.grupoParcela
					itemParcela.DtParc_pg = parcelaPropostaRequest.dataIncioParcela
					itemParcela.BeginEndParc_pg = parcelaPropostaRequest.beginEndParcela
					itemParcela.AmortParc_pg = parcelaPropostaRequest.amortizacaoParcela
					itemParcela.TotParcGrupo_pg = parcelaPropostaRequest.qtdTotalGrupo
					itemParcela.TotParc_pg = parcelaPropostaRequest.qtdTotalParcela
					itemParcela.DtJurosComJuros_pg = parcelaPropostaRequest.jurosComJuros
					itemParcela.DtJurParc_pg = parcelaPropostaRequest.dataJurosParcela
					' A juros date left at the default Date value or Nothing is replaced by the
					' current date and time; the index date below gets the same fallback.
					If itemParcela.DtJurParc_pg = #12:00:00 AM# Or itemParcela.DtJurParc_pg Is Nothing Then
						itemParcela.DtJurParc_pg = Date.Now
					End If
					' The second juros date becomes Nothing unless it is later than Date.MinValue,
					' and the second juros percentage becomes Nothing unless it is greater than 0.
					itemParcela.DataSegJuros_pg = IIf(parcelaPropostaRequest.dataSegundoJuros > Date.MinValue, parcelaPropostaRequest.dataSegundoJuros, Nothing)
					itemParcela.DataCompetencia_pg = parcelaPropostaRequest.dataInicioAluguel
					itemParcela.JurosParc_pg = parcelaPropostaRequest.jurosParcela
					itemParcela.PorcSegJuros_pg = IIf(parcelaPropostaRequest.percentualSegundoJuros > 0, parcelaPropostaRequest.percentualSegundoJuros, Nothing)
					itemParcela.DtIdxParc_pg = parcelaPropostaRequest.dataPlanoIndexParcela
					If itemParcela.DtIdxParc_pg = #12:00:00 AM# Or itemParcela.DtIdxParc_pg Is Nothing Then
						itemParcela.DtIdxParc_pg = Date.Now
					End If
					itemParcela.ComoParc_pg = parcelaPropostaRequest.tipoVencimentoParcela
					itemParcela.IdxReaj_pg = parcelaPropostaRequest.planoIndexReajuste
					' These charge flags, OrigemCusta_pg, RepassarLocador_pg and GrupoIdx_pg are
					' fixed for every renegotiated installment and do not come from the generated
					' data.
					itemParcela.CobrarMulta_pg = CByte(1)
					itemParcela.CobrarJurosAtr_pg = CByte(1)
					itemParcela.CobrarCorrecao_pg = CByte(1)
					itemParcela.CobrarImposto_pg = CByte(0)
					itemParcela.CobrarCPMF_pg = CByte(0)
					itemParcela.OrigemCusta_pg = 0
					itemParcela.RepassarLocador_pg = 1
					itemParcela.GrupoIdx_pg = 1
					' CAP accounts are looked up once per installment by model and
					' TipoParcContrato; an empty result leaves every Cap field at its default.
					rsCaps = gerModVenda.ConsultarCapsModeloVendaPorTipoParcelamento(codModeloVenda, parcelaPropostaRequest.TipoParcContrato)
					If Not rsCaps.EOF Then
						itemParcela.Cap_pg = rsCaps.Fields("CapPrinicipal_MVen").Value
						itemParcela.CapCorrecaoAtr_pg = rsCaps.Fields("CapCorrecaoAtr_MVen").Value
						itemParcela.CapJuros_pg = rsCaps.Fields("CapJuros_MVen").Value
						itemParcela.CapCorrecao_pg = rsCaps.Fields("CapCorrecao_MVen").Value
						itemParcela.CapMulta_pg = rsCaps.Fields("CapMulta_MVen").Value
						itemParcela.CapJurosAtr_pg = rsCaps.Fields("CapJurosAtr_MVen").Value
						itemParcela.CapAcrescimo_pg = rsCaps.Fields("CapAcrescimo_MVen").Value
						itemParcela.CapDesconto_pg = rsCaps.Fields("CapDesconto_MVen").Value
						itemParcela.CapDescontoAntec_pg = rsCaps.Fields("CapDescontoAntec_MVen").Value
						itemParcela.CapTaxaBol_pg = rsCaps.Fields("CapTaxaBol_MVen").Value
						itemParcela.CapDescontoCusta_pg = rsCaps.Fields("CapDescontoCusta_MVen").Value
						itemParcela.CapRepasse_pg = rsCaps.Fields("CapRepasse_MVen").Value
						itemParcela.CapDescontoCondicional_pg = rsCaps.Fields("CapDescontoCondicional_MVen").Value
					End If
					listaParcelas.Add(itemParcela)
				Next

				Dim tabelaParam = New UAUADODB.Recordset
				Dim listaParam = New List(Of Models.ModeloVenda.PropostaParamModeloVenda)
				Dim itemParam = New Models.ModeloVenda.PropostaParamModeloVenda
				' Every kept parameter is mapped with numModeloVenda set to the requested model,
				' and with the same per-type CAP lookup as the installments.
				For Each paramPropostaRequest In parametros
					itemParam = New Models.ModeloVenda.PropostaParamModeloVenda
					itemParam.numParametro = paramPropostaRequest.numParametro
					itemParam.numParcela = paramPropostaRequest.numParcela
					itemParam.valorParcela = paramPropostaRequest.valorParcela
					itemParam.valorTotalParcela = paramPropostaRequest.valorTotalParcela
					itemParam.percentualParcela = paramPropostaRequest.percentualParcela
					itemParam.dataParcela = paramPropostaRequest.dataParcela
					itemParam.dataReajuste = paramPropostaRequest.dataReajuste
					itemParam.dataJuros = paramPropostaRequest.dataJuros
					itemParam.juros = paramPropostaRequest.juros
					itemParam.percentualSegundoJuros = paramPropostaRequest.percentualSegundoJuros
					itemParam.tipoParcela = paramPropostaRequest.tipoParcela
					itemParam.frequencia = paramPropostaRequest.frequencia
					itemParam.amortizacao = paramPropostaRequest.amortizacao
					itemParam.beginEnd = paramPropostaRequest.beginEnd
					itemParam.reajuste = paramPropostaRequest.reajuste
					itemParam.JurosComJuros = paramPropostaRequest.JurosComJuros
					itemParam.planoIndexParcela = paramPropostaRequest.planoIndexParcela
					itemParam.tipoValor = paramPropostaRequest.tipoValor
					itemParam.carenciaAtraso = paramPropostaRequest.carenciaAtraso
					itemParam.carenciaAtrasoCorrecao = paramPropostaRequest.carenciaAtrasoCorrecao
					itemParam.cobrarJurosProRata = paramPropostaRequest.cobrarJurosProRata
					itemParam.cobrarJurosProRataPrimeiroMes = paramPropostaRequest.cobrarJurosProRataPrimeiroMes
					itemParam.competencia = paramPropostaRequest.competencia
					itemParam.numModeloVenda = codModeloVenda
					tabelaParam = gerModVenda.ConsultarCapsModeloVendaPorTipoParcelamento(codModeloVenda, paramPropostaRequest.TipoParcContrato)
					If Not tabelaParam.EOF Then
						itemParam.cap = tabelaParam.Fields("CapPrinicipal_MVen").Value
						itemParam.capCorrecaoAtraso = tabelaParam.Fields("CapCorrecaoAtr_MVen").Value
						itemParam.capJuros = tabelaParam.Fields("CapJuros_MVen").Value
						itemParam.capCorrecao = tabelaParam.Fields("CapCorrecao_MVen").Value
						itemParam.capMulta = tabelaParam.Fields("CapMulta_MVen").Value
						itemParam.capJurosAtraso = tabelaParam.Fields("CapJurosAtr_MVen").Value
						itemParam.capAcrescimo = tabelaParam.Fields("CapAcrescimo_MVen").Value
						itemParam.capDesconto = tabelaParam.Fields("CapDesconto_MVen").Value
						itemParam.capDescontoAntecipado = tabelaParam.Fields("CapDescontoAntec_MVen").Value
						itemParam.capTaxaBoleto = tabelaParam.Fields("CapTaxaBol_MVen").Value
						itemParam.capDescontoCusta = tabelaParam.Fields("CapDescontoCusta_MVen").Value
						itemParam.capRepasse = tabelaParam.Fields("CapRepasse_MVen").Value
						itemParam.capDescontoCondicional = tabelaParam.Fields("CapDescontoCondicional_MVen").Value
					End If
					listaParam.Add(itemParam)
				Next

				' Both lists are assigned together, and a non-Nothing Parc_Geradas is how
				' MontarModeloRenegociacao recognizes success.
				modeloRetorno.parametroParcelas = listaParam
				modeloRetorno.Parc_Geradas = listaParcelas

				Return modeloRetorno
			Catch ex As Exception

				' Rethrowing keeps the original exception and stack trace, so the Catch in
				' MontarModeloRenegociacao turns it into ServerError.
				Throw
			End Try
		End Function
	End Class
End Namespace
