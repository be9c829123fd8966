' Wraps the service-tracking endpoints of the remote API: each public function records or deletes
' one tracking entry and returns the server's reply as a string. Every function follows the same
' steps on this instance. It sets the inherited Resource path, copies its arguments into a request
' model, attaches that model as a JSON body, and sends it through the inherited req. A 200 reply
' is read as a JSON string. Any other status is turned into an exception by
' WebApiException.CriarException. Because the path and body are set on the instance itself, each
' call must finish those steps before another call starts on the same object.
Imports UAUApi.Models.AcompanhamentosServicos
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Net
Namespace wsAcompanhamentosServicos
''' <summary>
''' One instance holds the server address and token for all seven endpoints, and each call reuses
''' that connection setup.
''' </summary>
Public Class wsAcompanhamentosServicos
	Inherits UAUApiServRequest

	''' <summary>
	''' The server address and token go straight to the base class, which owns them for every later
	''' request.
	''' </summary>
	Public Sub New(URIApiServer As String, token As String)
		MyBase.New(URIApiServer, token)
	End Sub


	''' <summary>
	''' Posts a measured quantity for one budgeted service item in a period, tagged with the
	''' logged-in user.
	''' </summary>
	Public Function AcompanharServicoOrcado(empresa As Integer, obra As String, servico As String, item As String, orcamento As Integer, periodo As String, quantidade As Double, usuarioLogado As String, sequencia As String) As String
		Dim resposta As RestResponse = Nothing
		Try
			Resource = "AcompanhamentosServicos\AcompanharServicoOrcado"

			Dim requisicao As New AcompanharServicoOrcadoRequest

			requisicao.empresa = empresa
			requisicao.obra = obra
			requisicao.servico = servico
			requisicao.item = item
			requisicao.orcamento = orcamento
			requisicao.periodo = periodo
			requisicao.quantidade = quantidade
			requisicao.usuario_logado = usuarioLogado
			requisicao.sequencia = sequencia

			AddJsonBody(requisicao)
			' Passes this object as the request, so the Resource and body set just above are what
			' get sent.
			resposta = CType(req.Execute(Me), RestResponse)

			' Only an exact 200 counts as success; any other status, 2xx or not, goes to the
			' exception branch.
			If resposta.StatusCode = HttpStatusCode.OK Then
				' The body must be a JSON string literal: a reply of "done" in quotes yields done,
				' while an object or array body fails to deserialize and raises.
				Dim retorno = JsonConvert.DeserializeObject(Of String)(resposta.Content)
				Return retorno
			Else
				Throw WebApiException.CriarException(resposta)
			End If

		Catch ex As System.Exception
			' A bare Throw rethrows with the original stack trace, so both WebApiException and
			' transport errors reach the caller unchanged.
			Throw
		End Try

	End Function
	''' <summary>
	''' Records progress on a contracted service item over a date range, with a quantity and a
	''' percentage. Dates and month are passed through as strings, untouched.
	''' </summary>
	Public Function AcompanharServicoContrato(empresa As Integer, obra As String, contratoServico As Integer, itemContrato As Integer, servico As String, dataInicio As String, dataFim As String, mesPl As String, quantidade As Double, porcentagemAcomp As Double, observacoes As String, etapa As String, codEstrutura As String, sequencia As String, usuarioLogado As String) As String
		Dim resposta As RestResponse = Nothing
		Try
			Resource = "AcompanhamentosServicos\AcompanharServicoContrato"

			Dim requisicao As New AcompanharServicoContratoRequest

			requisicao.empresa = empresa
			requisicao.obra = obra
			requisicao.contrato_servico = contratoServico
			requisicao.item_contrato = itemContrato
			requisicao.servico = servico
			requisicao.data_inicio = dataInicio
			requisicao.data_fim = dataFim
			requisicao.mes_pl = mesPl
			requisicao.quantidade = quantidade
			requisicao.porcentagem_acomp = porcentagemAcomp
			requisicao.observacoes = observacoes
			requisicao.etapa = etapa
			requisicao.cod_estrutura = codEstrutura
			requisicao.sequencia = sequencia
			requisicao.usuario_logado = usuarioLogado

			AddJsonBody(requisicao)
			resposta = CType(req.Execute(Me), RestResponse)

			If resposta.StatusCode = HttpStatusCode.OK Then
				Dim retorno = JsonConvert.DeserializeObject(Of String)(resposta.Content)
				Return retorno
			Else
				Throw WebApiException.CriarException(resposta)
			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Function
	''' <summary>
	''' Unlike the other budget and contract calls, empresa here is a String, so callers must
	''' convert it themselves.
	''' </summary>
	Public Function AcompanharServicoPL(empresa As String, obra As String, produto As Integer, contrato As Integer,
                                  item As String, servico As String, mes As String, usuario As String, qtde As Double, sequencia As String) As String
		Dim resposta As RestResponse = Nothing

		Try
			Resource = "AcompanhamentosServicos\AcompanharServicoPL"

			Dim requisicao As New AcompanharServicoPLRequest

			requisicao.empresa = empresa
			requisicao.obra = obra
			requisicao.produto = produto
			requisicao.contrato = contrato
			requisicao.item = item
			requisicao.servico = servico
			requisicao.mes = mes
			requisicao.usuario = usuario
			requisicao.qtde = qtde
			requisicao.sequencia = sequencia

			AddJsonBody(requisicao)
			resposta = CType(req.Execute(Me), RestResponse)

			If resposta.StatusCode = HttpStatusCode.OK Then
				Dim retorno = JsonConvert.DeserializeObject(Of String)(resposta.Content)
				Return retorno
			Else
				Throw WebApiException.CriarException(resposta)
			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Function
	''' <summary>
	''' Takes the same arguments as AcompanharServicoPL, and those values identify the tracking
	''' entry the server deletes.
	''' </summary>
	Public Function ExcluirAcompanhamentoServicoPL(empresa As String, obra As String, produto As Integer, contrato As Integer,
                                item As String, servico As String, mes As String, usuario As String, qtde As Double, sequencia As String) As String
		Dim resposta As RestResponse = Nothing

		Try
			Resource = "AcompanhamentosServicos\ExcluirAcompanhamentoServicoPL"

			Dim requisicao As New ExcluirAcompanhamentoServicoPLRequest

			requisicao.empresa = empresa
			requisicao.obra = obra
			requisicao.produto = produto
			requisicao.contrato = contrato
			requisicao.item = item
			requisicao.servico = servico
			requisicao.mes = mes
			requisicao.usuario = usuario
			requisicao.qtde = qtde
			requisicao.sequencia = sequencia

			AddJsonBody(requisicao)
			resposta = CType(req.Execute(Me), RestResponse)

			If resposta.StatusCode = HttpStatusCode.OK Then
				Dim retorno = JsonConvert.DeserializeObject(Of String)(resposta.Content)
				Return retorno
			Else
				Throw WebApiException.CriarException(resposta)
			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Function
	''' <summary>
	''' Deletes a budgeted-service entry. Unlike AcompanharServicoOrcado, it sends no logged-in
	''' user.
	''' </summary>
	Public Function ExcluirAcompanhamentoServicoOrcado(empresa As Integer, obra As String, servico As String, item As String, orcamento As Integer, periodo As String, quantidade As Double, sequencia As String) As String
		Dim resposta As RestResponse = Nothing
		Try
			Resource = "AcompanhamentosServicos\ExcluirAcompanhamentoServicoOrcado"

			Dim requisicao As New ExcluirAcompanhamentoServicoOrcadoRequest

			requisicao.empresa = empresa
			requisicao.obra = obra
			requisicao.servico = servico
			requisicao.item = item
			requisicao.orcamento = orcamento
			requisicao.periodo = periodo
			requisicao.quantidade = quantidade
			requisicao.sequencia = sequencia

			AddJsonBody(requisicao)
			resposta = CType(req.Execute(Me), RestResponse)

			If resposta.StatusCode = HttpStatusCode.OK Then
				Dim retorno = JsonConvert.DeserializeObject(Of String)(resposta.Content)
				Return retorno
			Else
				Throw WebApiException.CriarException(resposta)
			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Function
	''' <summary>
	''' The contract deletion is keyed by contract, item and structure code, without obra.
	''' </summary>
	Public Function ExcluirAcompanhamentoServicoDeContrato(empresa As Integer, contratoServico As Integer, itemContrato As Integer, servico As String, quantidade As Double, sequencia As String, codigoEstrutura As String, usuarioLogado As String) As String
		Dim resposta As RestResponse = Nothing
		Try
			Resource = "AcompanhamentosServicos\ExcluirAcompanhamentoServicoDeContrato"

			Dim requisicao As New ExcluirAcompanhamentoServicoDeContratoRequest

			requisicao.empresa = empresa
			requisicao.contrato_servico = contratoServico
			requisicao.item_contrato = itemContrato
			requisicao.servico = servico
			requisicao.quantidade = quantidade
			requisicao.sequencia = sequencia
			requisicao.codigo_estrutura = codigoEstrutura
			requisicao.usuario_logado = usuarioLogado
			AddJsonBody(requisicao)
			resposta = CType(req.Execute(Me), RestResponse)

			If resposta.StatusCode = HttpStatusCode.OK Then
				Dim retorno = JsonConvert.DeserializeObject(Of String)(resposta.Content)
				Return retorno
			Else
				Throw WebApiException.CriarException(resposta)
			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Function
	''' <summary>
	''' Posts to its own resource but reuses the budget deletion model. It selects the entry by
	''' numAcomp instead of by quantity.
	''' </summary>
	Public Function ExcluirAcompanhamentoServicoOrcadoPorChave(empresa As Integer, obra As String, servico As String, item As String, orcamento As Integer, periodo As String, sequencia As String, numAcomp As Integer) As String
		Dim resposta As RestResponse = Nothing
		Try
			Resource = "AcompanhamentosServicos\ExcluirAcompanhamentoServicoOrcadoPorChave"

			Dim requisicao As New ExcluirAcompanhamentoServicoOrcadoRequest

			requisicao.empresa = empresa
			requisicao.obra = obra
			requisicao.servico = servico
			requisicao.item = item
			requisicao.orcamento = orcamento
			requisicao.periodo = periodo
			' quantidade is never assigned here, so the body carries whatever value the model
			' holds by default.
			requisicao.sequencia = sequencia
			requisicao.numAcomp = numAcomp

			AddJsonBody(requisicao)
			resposta = CType(req.Execute(Me), RestResponse)

			If resposta.StatusCode = HttpStatusCode.OK Then
				Dim retorno = JsonConvert.DeserializeObject(Of String)(resposta.Content)
				Return retorno
			Else
				Throw WebApiException.CriarException(resposta)
			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Function

End Class
End Namespace
