Imports Talledex.UAU.Api.Client.Core.Base
Imports Talledex.UAU.Api.Client.Core.Enumeradores
Imports Talledex.UAU.Api.Client.Core.Servicos.RestSharp
Imports System.Runtime.Serialization
Imports Newtonsoft.Json

	''' <summary> 
''' Configurações para envio de SMS
''' </summary>
Public Class EnvioSMS_TorpedoSmsFacil
	Implements IEnvioSMS


	''' <summary>
	''' Supplies the user sent in the Produto header and the password sent in the Hash header on
	''' every request.
	''' </summary>
	Public Property ConfiguracaoSMSTorpedoSmsFacil As ConfiguraSMS

	Sub New(configSMSTorpedoSmsFacil As ConfiguraSMS)
		ConfiguracaoSMSTorpedoSmsFacil = configSMSTorpedoSmsFacil
	End Sub

	''' <summary> 
	''' Envia uma mensagem SMS para o número informado.
	''' </summary>
	Public Function EnviarSMS(infoUauSMS As Repositorio.InfoUAUSMSInfo) As Mensagem Implements IEnvioSMS.EnviarSMS
		' Any failure, including a reply that parses neither as an object nor as an array, reaches
		' the outer catch and is rethrown as a plain Exception whose text joins the message and
		' the innermost message.
		Try
			Dim SMS_TorpedoSmsFacil As New EnviarSMSBase
			Dim MsgRetorno As New Mensagem
			' This overload prepends 55 to NumCelular_psms as it stands, so the number must
			' already be digits only, with no leading zero or country code.
			Dim responseapi As ApiResponse = SMS_TorpedoSmsFacil.EnviarSMS(infoUauSMS, Me.ConfiguracaoSMSTorpedoSmsFacil)
			Dim responseTorpedoSmsFacil As New Response_TorpedoSmsFacil
			Dim responseTorpedoSmsFacils As New List(Of Response_TorpedoSmsFacil)
			Try
				' The gateway may answer with one object or with an array. The object is tried
				' first, and a parse exception falls through to the array form.
				responseTorpedoSmsFacil = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Response_TorpedoSmsFacil)(responseapi.Resposta)
				' Only the exact text "erro" counts as failure. Any other status, including a
				' missing one, is reported as Ok.
				If responseTorpedoSmsFacil.status = "erro" Then
					MsgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
					MsgRetorno.Descricao = responseTorpedoSmsFacil.resposta
				Else
					MsgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
					MsgRetorno.Descricao = responseTorpedoSmsFacil.resposta
				End If
			Catch ex As Exception
				responseTorpedoSmsFacils = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of Response_TorpedoSmsFacil))(responseapi.Resposta)
				If responseTorpedoSmsFacils.Count > 0 Then
					If responseTorpedoSmsFacils(0).status = "erro" Then
						MsgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
						MsgRetorno.Descricao = responseTorpedoSmsFacils(0).resposta
					Else
						MsgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
						MsgRetorno.Descricao = responseTorpedoSmsFacils(0).resposta
					End If
				Else
					' An empty array carries no gateway status, so the HTTP status code is used
					' instead. The Integer is converted to text, so 200 matches Case "200" and
					' unlisted codes fall to Case Else.
					MsgRetorno = TratarMensagemRetorno(Convert.ToInt32(responseapi.StatusCode))
				End If
			End Try

			Return MsgRetorno
		Catch ex As Exception
			Throw New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException().Message)
		End Try
	End Function

	''' <summary>
	''' Envia mensagens SMS para vários clientes.
	''' </summary>
	''' <param name="dadosSMS">DataSet com número e o nome dos clientes que receberão o SMS.</param>
	''' <returns>Retorna uma lista do status de envio</returns>
	Public Function EnviarSMS(dadosSMS As DataSet) As List(Of Mensagem) Implements IEnvioSMS.EnviarSMS
		' One info object is reused for every row. In the same-text branch only its message is
		' set, and that happens once.
		Dim info As New Talledex.UAU.Repositorio.InfoUAUSMSInfo
		Dim retornoList As New List(Of Mensagem)
		Dim msgRetorno As Mensagem
		' Maximum count of numbers sent in one request when every row has the same text.
		Dim limiteEnvio As Integer = 1000
		Dim quantEnvios As Integer = 0
		Dim msgAtual As String
		Dim quantMsgIguais As Integer = 0
		Dim numCelular As String = ""

		Try
			' Verificar se a mensagem é a mesma em todas as posições.
			For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1
				msgAtual = dadosSMS.Tables(0).Rows(i)("mensagem").ToString
				' Compara a mensagem atual com a mensagem seguinte.
				If i + 1 <= dadosSMS.Tables(0).Rows.Count - 1 AndAlso msgAtual.Equals(dadosSMS.Tables(0).Rows(i + 1)("mensagem").ToString) Then
					quantMsgIguais += 1
				End If
			Next

			' Montar o objeto para envio dos SMS.
			Dim listaNumeros As New List(Of String)

			If quantMsgIguais = dadosSMS.Tables(0).Rows.Count - 1 Then
				' In this branch the text comes from the first row only.
				info.Mensagem_psms = dadosSMS.Tables(0).Rows(0)("mensagem").ToString

				' Realizar envio quando a mensagem são iguais
				For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1
					numCelular = dadosSMS.Tables(0).Rows(i)("celular").ToString

					' Rows with an empty or null number are skipped and add no entry to the
					' result.
					If Not String.IsNullOrEmpty(numCelular) Then
						' One leading zero is removed before non-digits are stripped, and then 55
						' is prepended. For example, "0(11) 91234-5678" becomes "5511912345678". A
						' zero inside parentheses, as in "(011)…", is not removed.
						If numCelular.Substring(0, 1) = "0" Then
							numCelular = numCelular.Substring(1, numCelular.Length - 1)
						End If

						numCelular = "55" + System.Text.RegularExpressions.Regex.Replace(numCelular, "[^\d]", "")
						listaNumeros.Add(numCelular)
						quantEnvios += 1

						' A full batch is sent as soon as it reaches the limit, and each request
						' adds one result entry. For example, 2500 valid numbers are sent as 1000,
						' 1000 and 500, giving 3 entries.
						If quantEnvios >= limiteEnvio Then
							msgRetorno = New Mensagem
							Dim listaNum() As String = listaNumeros.ToArray()
							' A failing full batch is recorded as Erro and the loop goes on with
							' the next batch.
							Try
								Dim resultado_SMS_TorpedoSmsFacil As New EnviarSMSBase
								Dim resultadoapi As ApiResponse = resultado_SMS_TorpedoSmsFacil.EnviarSMS(info.Mensagem_psms, listaNum, Me.ConfiguracaoSMSTorpedoSmsFacil)
								Dim responseTorpedoSmsFacil As New Response_TorpedoSmsFacil
								Dim responseTorpedoSmsFacils As New List(Of Response_TorpedoSmsFacil)
								Try
									responseTorpedoSmsFacil = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Response_TorpedoSmsFacil)(resultadoapi.Resposta)
									If responseTorpedoSmsFacil.status = "erro" Then
										msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
										msgRetorno.Descricao = responseTorpedoSmsFacil.resposta
									Else
										msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
										msgRetorno.Descricao = responseTorpedoSmsFacil.resposta
									End If
								Catch ex As Exception
									responseTorpedoSmsFacils = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of Response_TorpedoSmsFacil))(resultadoapi.Resposta)
									If responseTorpedoSmsFacils.Count > 0 Then
										If responseTorpedoSmsFacils(0).status = "erro" Then
											msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
											msgRetorno.Descricao = responseTorpedoSmsFacils(0).resposta
										Else
											msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
											msgRetorno.Descricao = responseTorpedoSmsFacils(0).resposta
										End If
									Else
										msgRetorno = TratarMensagemRetorno(Convert.ToInt32(resultadoapi.StatusCode))
									End If
								End Try

							Catch ex As Exception
								msgRetorno.Descricao = ex.Message.ToString()
								msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
							End Try

							' The list is cleared only after ToArray has copied it for the
							' request.
							listaNumeros.Clear()
							quantEnvios = 0
							retornoList.Add(msgRetorno)
						End If
					End If
				Next

				' Sends the remaining numbers below the limit. There is no inner catch here, so a
				' failure propagates to the outer catch and the entries of earlier batches are not
				' returned.
				If quantEnvios > 0 Then
					msgRetorno = New Mensagem
					Dim listaNum() As String = listaNumeros.ToArray()

					Dim resultado_SMS_TorpedoSmsFacil As New EnviarSMSBase
					Dim resultadoapi As ApiResponse = resultado_SMS_TorpedoSmsFacil.EnviarSMS(info.Mensagem_psms, listaNum, Me.ConfiguracaoSMSTorpedoSmsFacil)
					Dim responseTorpedoSmsFacil As New Response_TorpedoSmsFacil
					Dim responseTorpedoSmsFacils As New List(Of Response_TorpedoSmsFacil)
					Try
						responseTorpedoSmsFacil = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Response_TorpedoSmsFacil)(resultadoapi.Resposta)
						If responseTorpedoSmsFacil.status = "erro" Then
							msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
							msgRetorno.Descricao = responseTorpedoSmsFacil.resposta
						Else
							msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
							msgRetorno.Descricao = responseTorpedoSmsFacil.resposta
						End If
					Catch ex As Exception
						responseTorpedoSmsFacils = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of Response_TorpedoSmsFacil))(resultadoapi.Resposta)
						If responseTorpedoSmsFacils.Count > 0 Then
							If responseTorpedoSmsFacils(0).status = "erro" Then
								msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
								msgRetorno.Descricao = responseTorpedoSmsFacils(0).resposta
							Else
								msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
								msgRetorno.Descricao = responseTorpedoSmsFacils(0).resposta
							End If
						Else
							msgRetorno = TratarMensagemRetorno(Convert.ToInt32(resultadoapi.StatusCode))
						End If
					End Try
					retornoList.Add(msgRetorno)
				End If

			Else
				' Mensagem diferentes
				For i As Integer = 0 To dadosSMS.Tables(0).Rows.Count - 1
					' When texts differ, each row with a number gets its own request and its own
					' result entry.
					numCelular = dadosSMS.Tables(0).Rows(i)("celular").ToString

					If Not String.IsNullOrEmpty(numCelular) Then
						msgRetorno = New Mensagem
						info.Mensagem_psms = dadosSMS.Tables(0).Rows(i)("mensagem").ToString
						info.NumCelular_psms = dadosSMS.Tables(0).Rows(i)("celular").ToString

						If info.NumCelular_psms.Substring(0, 1) = "0" Then
							info.NumCelular_psms = info.NumCelular_psms.Substring(1, numCelular.Length - 1)
						End If

						info.NumCelular_psms = info.NumCelular_psms.Replace("-", "").Replace(")", "").Replace("(", "").Replace(" ", "")
						' A single-element array goes through the list overload, which sends
						' numbers unchanged, so 55 is added here.
						Dim listaNum() As String = New String() {"55" + System.Text.RegularExpressions.Regex.Replace(info.NumCelular_psms, "[^\d]", "")}

						' A failure on one row is recorded as Erro for that row, and the remaining
						' rows are still sent.
						Try
							Dim resultado_SMS_TorpedoSmsFacil As New EnviarSMSBase
							Dim resultadoapi As ApiResponse = resultado_SMS_TorpedoSmsFacil.EnviarSMS(info.Mensagem_psms, listaNum, Me.ConfiguracaoSMSTorpedoSmsFacil)
							Dim responseTorpedoSmsFacil As New Response_TorpedoSmsFacil
							Dim responseTorpedoSmsFacils As New List(Of Response_TorpedoSmsFacil)
							Try
								responseTorpedoSmsFacil = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Response_TorpedoSmsFacil)(resultadoapi.Resposta)
								If responseTorpedoSmsFacil.status = "erro" Then
									msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
									msgRetorno.Descricao = responseTorpedoSmsFacil.resposta
								Else
									msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
									msgRetorno.Descricao = responseTorpedoSmsFacil.resposta
								End If
							Catch ex As Exception
								responseTorpedoSmsFacils = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of Response_TorpedoSmsFacil))(resultadoapi.Resposta)
								If responseTorpedoSmsFacils.Count > 0 Then
									If responseTorpedoSmsFacils(0).status = "erro" Then
										msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
										msgRetorno.Descricao = responseTorpedoSmsFacils(0).resposta
									Else
										msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Ok
										msgRetorno.Descricao = responseTorpedoSmsFacils(0).resposta
									End If
								Else
									msgRetorno = TratarMensagemRetorno(Convert.ToInt32(resultadoapi.StatusCode))
								End If
							End Try

						Catch ex As Exception
							msgRetorno.Descricao = ex.Message.ToString()
							msgRetorno.TipoMsg = Enumeradores.TipoMensagem.Erro
						End Try

						retornoList.Add(msgRetorno)
					End If
				Next
			End If

			Return retornoList
		Catch ex As Exception
			Throw New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException().Message)
		End Try
	End Function

	''' <summary>
	''' Método que trata o retorno do SMS do Torpedo SMS Fácil
	''' </summary> 
	Private Function TratarMensagemRetorno(mensagem As String) As Mensagem Implements IEnvioSMS.TratarMensagemRetorno
		Dim msg As New Mensagem
		Try
			' The code arrives as text. Only "200" gives Ok. Every description ends with a line
			' break followed by the code itself.
			Select Case mensagem
				Case "200" 'SMS enviado com sucesso
					msg.TipoMsg = Enumeradores.TipoMensagem.Ok
					msg.Descricao = String.Format("Entregue na operadora com sucesso! {0}{1}", vbCrLf, mensagem)

				Case "101" ' Você não queria que este SMS expirasse (que fosse entregue depois de X minutos ou horas, por exemplo) porém ele expirou.
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("Expirado antes de ser entregue ao aparelho {0}{1}", vbCrLf, mensagem)

				Case "103" 'A operadora rejeitou o número por algum motivo.
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("Operadora rejeitou a mensagem {0}{1}", vbCrLf, mensagem)

				Case "201" ' O limite de mensagens setado pelo administrador de sua empresa, para sua conta ou sub conta, foi excedido. Ou, caso sua empresa utilize o modelo pré-pago de créditos, ele terminou.
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("O limite de mensagens setado pelo administrador de sua empresa, para sua conta ou sub conta, foi excedido. Ou, caso sua empresa utilize o modelo pré-pago de créditos, ele terminou. {0}{1}", vbCrLf, mensagem)

				Case "202" ' O número foi identificado como inválido, e enviar SMS para ele resultaria em cobrança indevida. Sendo assim, deixamos de tentar enviar mensagens para este número. Isso acontece quando os dígitos do número não batem com a quantidade de números que constam no DDD, por exemplo.
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("O número de destino é inválido (Não é um número de celular válido). {0}{1}", vbCrLf, mensagem)

				Case "203" ' Existe uma lista que seu administrador pode usar para bloquear números. Podemos adicionar a esta lista números que, por exemplo, estivessem inválidos. Mas este bloqueio pode ser manual, e caso isso tenha sido feito deixamos de enviar mensagens para estes números.
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("O número de destino está na lista bloqueada, e foi inserido manualmente por sua empresa. {0}{1}", vbCrLf, mensagem)

				Case "204" ' Caso solicitem que não queiram receber mais mensagens de sua empresa, este status é apresentado.
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("O número de destino solicitou opt-out, e não quer receber mais mensagens desta sub conta. (Este status é específico para contas de mobile marketing). {0}{1}", vbCrLf, mensagem)

				Case "205" ' Segundo as regras de MMS, as operadoras limitam o número de mensagens que o aparelho (número de celular) pode receber em um determinado período de tempo. Caso isso ocorra você verá este status.
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("O número de destino já recebeu a quantidade máxima de mensagens que uma mesma empresa pode enviar, dentro de um período de tempo. (Este status é específico para contas de Mobile Marketing, e esta é uma regra das operadoras). {0}{1}", vbCrLf, mensagem)

				Case "207" ' Na tentativa de impedir que, por exemplo, contas de mobile marketing fossem smsizadas para virarem contas de sms tradicionais, algumas palavras ficaram na lista negra da operadora. Caso sejam enviadas estas palavras, o texto da mensagem será bloqueado.
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("O texto da mensagem contém palavras que não são aceitas pela operadora. Estas palavras podem ser de baixo calão, ou, caso sua conta seja de Mobile Marketing, podem ser de grandes marcas. {0}{1}", vbCrLf, mensagem)

				Case "301"
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("Ocorreu um erro na plataforma da Wavy. {0}{1}", vbCrLf, mensagem)

				Case Else
					msg.TipoMsg = Enumeradores.TipoMensagem.Erro
					msg.Descricao = String.Format("{0}{1}{2}", "O SMS não foi enviado.", vbCrLf, mensagem)
			End Select
			Return msg
		Catch ex As Exception
			' A bare Throw keeps the original exception and stack unchanged.
			Throw
		End Try
	End Function

	''' <summary>
	''' Realiza a validação se é possível realizar envios se SMS
	''' </summary>
	Private Function EnvioSMSValido() As Boolean
		Dim Config As ConfiguraSMS = Me.ConfiguracaoSMSTorpedoSmsFacil
		' UsuarioSMS and SenhaSMS must not be Nothing, because Trim is called before the emptiness
		' test. Whitespace-only values count as missing.
		If String.IsNullOrEmpty(Config.UsuarioSMS.Trim()) OrElse String.IsNullOrEmpty(Config.SenhaSMS.Trim()) Then
			Return False
		Else
			Config = Nothing
			Return True
		End If

	End Function

	''' <summary>
	''' The DataMember names fix the JSON keys as target and message, independent of the property
	''' names.
	''' </summary>
	<DataContract()>
	Public Class Bodyobject

		Public Sub New()

		End Sub

		<DataMember(Name:="target")>
		Public Property target As String
		<DataMember(Name:="message")>
		Public Property message As String

	End Class

	''' <summary>
''' Classe que possui as lógicas de integração com API de envios de SMS
''' </summary>
	Protected Friend Class EnviarSMSBase
		Inherits ApiBase
		Public Sub New()
			MyBase.New("")
		End Sub
		Public Function EnviarSMS(infoUauSMS As Repositorio.InfoUAUSMSInfo, ConfiguracaoSMSTorpedoSmsFacil As ConfiguraSMS) As ApiResponse
			Try
				Dim rota As String = "https://www.nazatechnology.com.br/gateway/sendjson/?"
				Dim method = New ApiMethodRoute(TipoMetodo.Post, TipoContent.Json, rota)
				Dim bodyJson = New Bodyobject()
				Dim request = New ApiRequest()
				method.HeaderParameter.Add("Accept", "application/json")
				' Credentials go in headers, not in the body.
				method.HeaderParameter.Add("Hash", $"{ConfiguracaoSMSTorpedoSmsFacil.SenhaSMS}")
				method.HeaderParameter.Add("Produto", $"{ConfiguracaoSMSTorpedoSmsFacil.UsuarioSMS}")
				' The country code is added here, so callers of this overload pass the number
				' without it.
				bodyJson.target = "55" + infoUauSMS.NumCelular_psms
				bodyJson.message = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(infoUauSMS.Mensagem_psms, 4)
				' The body is always an array, even for a single recipient.
				Dim bodyJsonArray As Object = New Bodyobject() {bodyJson}
				request.AddValorDefault(bodyJsonArray)
				Return ExecutarRequest(method, request)
			Catch ex As Exception
				Throw New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException().Message)
			End Try
		End Function
		Public Function EnviarSMS(Mensagem As String, ListaNumeros() As String, ConfiguracaoSMSTorpedoSmsFacil As ConfiguraSMS) As ApiResponse
			Try
				Dim rota As String = "https://www.nazatechnology.com.br/gateway/sendjson/?"
				Dim method = New ApiMethodRoute(TipoMetodo.Post, TipoContent.Json, rota)
				Dim request = New ApiRequest()
				method.HeaderParameter.Add("Accept", "application/json")
				method.HeaderParameter.Add("Hash", $"{ConfiguracaoSMSTorpedoSmsFacil.SenhaSMS}")
				method.HeaderParameter.Add("Produto", $"{ConfiguracaoSMSTorpedoSmsFacil.UsuarioSMS}")
				Dim lista_Objeto As New List(Of Object)
				' Each number is placed in its own body entry exactly as given, and every entry
				' carries the same text.
				For Each item In ListaNumeros
					Dim bodyJson = New Bodyobject()
					bodyJson.target = item
					bodyJson.message = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(Mensagem, 4)
					lista_Objeto.Add(bodyJson)
				Next
				request.AddValorDefault(lista_Objeto.ToArray())
				Return ExecutarRequest(method, request)
			Catch ex As Exception
				Throw New Exception("Falha ao enviar SMS. " & ex.Message & " - Erro Origem = " & ex.GetBaseException().Message)
			End Try
		End Function

	End Class

End Class
