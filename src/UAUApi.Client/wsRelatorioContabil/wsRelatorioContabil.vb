' Wraps the accounting-report endpoints of the remote API as blocking calls that each return a
' DataSet, a Boolean or a String. Every method follows the same order on this same instance: set
' the base Resource to the endpoint path, fill a request model from its arguments, attach it with
' AddJsonBody, run it through the inherited req.Execute(Me), then deserialize Content. Only an
' HTTP 200 is read as success; any other status becomes the exception built by
' WebApiException.CriarException. Because Resource and the body live on the instance, each call
' overwrites the endpoint left by the previous one.
Imports UAUApi.Models
Imports UAUApi.Models.RelatorioContabil
Imports RestSharp
Imports Newtonsoft.Json

Namespace wsRelatorioContabil
	''' <summary>
	''' The instance is itself the request handed to req.Execute, so the arguments of each call
	''' travel only through the properties and body set on Me.
	''' </summary>
	Public Class wsRelatorioContabil : Inherits UAUApiServRequest

		''' <summary>
		''' Passes the server URI and token unchanged to UAUApiServRequest; this class keeps no
		''' fields of its own and relies on the inherited Resource, AddJsonBody and req.
		''' </summary>
		Public Sub New(URIApiServer As String, token As String)
			MyBase.New(URIApiServer, token)

		End Sub

		''' <summary>
		''' Sends the fiscal year, user and company list and returns the server's rows as a DataSet;
		''' empresas goes out as one string exactly as the caller formats it.
		''' </summary>
		Public Function ConsultarMascaraPorEmpresa(anoFiscal As Integer, usuario As String, empresas As String) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				' Resource must be set before Execute, since the request object carries the
				' endpoint it is sent to.
				MyBase.Resource = "RelatorioContabil\ConsultarMascaraPorEmpresa"
				Dim oRequestJson As New ConsultarMascaraPorEmpresaRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.usuario = usuario
				oRequestJson.empresas = empresas
				' Serializes the model into the body of this instance; the property names of the
				' model become the JSON field names the server receives.
				MyBase.AddJsonBody(oRequestJson)

				' Runs synchronously and returns the RestResponse, which is then inspected instead
				' of relying on Execute to throw for HTTP errors.
				Rest = req.Execute(Me)

				' Only an exact 200 counts as success, so a 204 or 201 with valid content still
				' goes to the exception branch.
				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					' Turns the JSON content into a DataSet through the project's own converter
					' rather than plain JsonConvert.
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					' Builds the exception from the whole response, so status and content reach
					' the caller.
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				' Rethrows the same exception with its stack intact, so transport, deserialization
				' and CriarException errors all reach the caller unchanged.
				Throw
			End Try
		End Function

		''' <summary>
		''' Same flow as the per-company query, but the body carries only year and user, with no
		''' company filter.
		''' </summary>
		Public Function ConsultarMascaraPorPeriodo(anoFiscal As Integer, usuario As String) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarMascaraPorPeriodo"
				Dim oRequestJson As New ConsultarMascaraPorPeriodoRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.usuario = usuario

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Same year-and-user request as the per-period mask query, sent to the endpoint for masks
		''' that have links.
		''' </summary>
		Public Function ConsultarMascaraComVinculoPorPeriodo(anoFiscal As Integer, usuario As String) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarMascaraComVinculoPorPeriodo"
				Dim oRequestJson As New ConsultarMascaraComVinculoPorPeriodoRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.usuario = usuario

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Narrows the linked-mask query to one mask number, sent as an integer.
		''' </summary>
		Public Function ConsultarMascaraComVinculoPorPeriodoEMascara(anoFiscal As Integer, usuario As String, numeroMascara As Integer) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarMascaraComVinculoPorPeriodoEMascara"
				Dim oRequestJson As New ConsultarMascaraComVinculoPorPeriodoEMascaraRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.usuario = usuario
				oRequestJson.numero_mascara = numeroMascara

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Returns companies for the year and user; the request has no mask or company filter.
		''' </summary>
		Public Function ConsultarEmpresasPorPeriodo(anoFiscal As Integer, usuario As String) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarEmpresasPorPeriodo"
				Dim oRequestJson As New ConsultarEmpresasPorPeriodoRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.usuario = usuario

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Unlike the other mask-filtered calls, numeroMascara here is a String, so it is passed on
		''' as text and not as a number.
		''' </summary>
		Public Function ConsultarEmpresasPorPeriodoEMascara(anoFiscal As Integer, usuario As String, numeroMascara As String) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarEmpresasPorPeriodoEMascara"
				Dim oRequestJson As New ConsultarEmpresasPorPeriodoEMascaraRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.usuario = usuario
				oRequestJson.numero_mascara = numeroMascara

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Filters the per-period company query by the caller-supplied company list string.
		''' </summary>
		Public Function ConsultarEmpresasPorPeriodoEEmpresa(anoFiscal As Integer, usuario As String, empresas As String) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarEmpresasPorPeriodoEEmpresa"
				Dim oRequestJson As New ConsultarEmpresasPorPeriodoEEmpresaRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.usuario = usuario
				oRequestJson.empresas = empresas

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Takes a single company code as Long instead of the list string used elsewhere, and sends
		''' no year or user.
		''' </summary>
		Public Function ConsultarResponsaveisPorAssinarPelaEmpresa(empresa As Long) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarResponsaveisPorAssinarPelaEmpresa"
				Dim oRequestJson As New ConsultarResponsaveisPorAssinarPelaEmpresaRequest()
				oRequestJson.empresa = empresa

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Every argument is copied one-to-one into the request, so the Byte codes for closing and
		''' entry type and the month reach the server unchanged.
		''' </summary>
		Public Function ConsultarGrupoDRE(anoFiscal As Integer,numeroMascara As Integer,empresas As String, tipoFechamento As Byte, tipoLancamento As Byte, buscarAgrupadores As Boolean, mes As Integer) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarGrupoDRE"
				Dim oRequestJson As New ConsultarGrupoDRERequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.numero_mascara = numeroMascara
				oRequestJson.empresas = empresas
				oRequestJson.tipo_fechamento = tipoFechamento
				oRequestJson.tipo_lancamento = tipoLancamento
				oRequestJson.buscar_agrupadores = buscarAgrupadores
				oRequestJson.mes = mes

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		Public Function ConsultarDescricaoGrupos(anoFiscal As Integer, numeroMascara As Integer) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarDescricaoGrupos"
				Dim oRequestJson As New ConsultarDescricaoGruposRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.numero_mascara = numeroMascara

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' The widest request here: ten arguments mapped field by field, including a Grupo string
		''' and the flags for zero-balance accounts and previous balance.
		''' </summary>
		Public Function ConsultarDadosBalancoPatrimonial(anoFiscal As Integer, numeroMascara As Integer, empresas As String, TipoFechamento As Byte, ConfiguraManual As Boolean, Grupo As String, tipoLancamento As Byte, mes As Integer, mostrarContasComSaldoZerado As Boolean, mostrarSaldoAnterior As Boolean) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarDadosBalancoPatrimonial"
				Dim oRequestJson As New ConsultarDadosBalancoPatrimonialRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.numero_mascara = numeroMascara
				oRequestJson.empresas = empresas
				oRequestJson.tipo_fechamento = TipoFechamento
				oRequestJson.configura_manual = ConfiguraManual
				oRequestJson.grupo = Grupo
				oRequestJson.tipo_lancamento = tipoLancamento
				oRequestJson.mes = mes
				oRequestJson.mostrarcontascomsaldo_zerado = mostrarContasComSaldoZerado
				oRequestJson.mostrarsaldo_anterior = mostrarSaldoAnterior

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Returns a Boolean read straight from the JSON body instead of a DataSet.
		''' </summary>
		Public Function ExisteBalancoNoPeriodo(anoFiscal As Integer, numeroMascara As Integer) As Boolean
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ExisteBalancoNoPeriodo"
				Dim oRequestJson As New ExisteBalancoNoPeriodoRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.numero_mascara = numeroMascara

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					' The content must be a JSON boolean literal; for example a body of true
					' yields True, while anything that is not valid JSON for a Boolean throws from
					' the deserializer and is rethrown.
					Return JsonConvert.DeserializeObject(Of Boolean)(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' Same year-and-mask body as ExisteBalancoNoPeriodo, but the result comes back as a
		''' DataSet.
		''' </summary>
		Public Function ConsultarBalanco(anoFiscal As Integer, numeroMascara As Integer) As DataSet
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ConsultarBalanco"
				Dim oRequestJson As New ConsultarBalancoRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.numero_mascara = numeroMascara

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					Return JsonConvertCustom.DeserializeDataSet(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

		''' <summary>
		''' The result is a single String, not a table.
		''' </summary>
		Public Function ValidarValorDoBalanco(anoFiscal As Integer, numeroMascara As Integer, empresas As String, mes As Integer, tipoDeBalanco As Integer) As String
			Dim Rest As RestResponse = Nothing
			Try
				MyBase.Resource = "RelatorioContabil\ValidarValorDoBalanco"
				Dim oRequestJson As New ValidarValorDoBalancoRequest()
				oRequestJson.ano_fiscal = anoFiscal
				oRequestJson.numero_mascara = numeroMascara
				oRequestJson.empresas = empresas
				oRequestJson.mes = mes
				oRequestJson.tipode_balanco = tipoDeBalanco

				MyBase.AddJsonBody(oRequestJson)

				Rest = req.Execute(Me)

				If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
					Dim JsonResponse As String = Rest.Content
					' The content is parsed as a JSON string literal, so a body of "abc" with its
					' quotes returns abc, and a body of null returns Nothing.
					Return JsonConvert.DeserializeObject(Of String)(JsonResponse)
				Else
					Throw WebApiException.CriarException(Rest)
				End If
			Catch ex As Exception
				Throw
			End Try
		End Function

	End Class
End Namespace
