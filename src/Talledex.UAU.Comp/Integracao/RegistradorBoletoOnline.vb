Imports System.ComponentModel.DataAnnotations
Imports System.IO
Imports System.Net
Imports System.Text

Namespace Integracao

	''' <summary>
	''' The Required rules are checked only in RegistrarBoletoCompleto. The constructor and
	''' AssinarBoleto accept empty values.
	''' </summary>
	Public Class RegistradorBoletoOnline

		Private _AssinaturaBoleto As String

		''' <summary>
		''' Retorna a assinatura já codificada com base 64 do boleto visto que essa informação é única é não pode ter seu formato ajustado em outro modelo
		''' </summary>
		Public Property AssinaturaBoleto As String
			Get
				Return _AssinaturaBoleto
			End Get
			Private Set(value As String)
				_AssinaturaBoleto = value
			End Set
		End Property

		Private _CaminhoCertificado As String
		''' <summary>
		''' Obtenha ou defina o caminho onde está o certificado a ser utilizado na assinatura digital
		''' </summary>
		<Required(AllowEmptyStrings:=False,
			ErrorMessage:="É necessário apontar o certificado para a assinatura digital dos boletos.")>
		Public Property CaminhoCertificado As String
			Get
				Return _CaminhoCertificado
			End Get
			Set(value As String)
				_CaminhoCertificado = value
			End Set
		End Property

		Private _Senha As String
		''' <summary>
		''' Obtenha ou defina a senha do certificado a ser utilizado na assinatura digital
		''' </summary>
		<Required(AllowEmptyStrings:=False,
			ErrorMessage:="A credencial do Certificado deve conter valor.")>
		Public Property Senha As String
			Get
				Return _Senha
			End Get
			Set(value As String)
				_Senha = value
			End Set
		End Property

		Private _UrlWebService As String
		''' <summary>
		''' Obtenha ou defina a URL do serviço de registros de boletos
		''' </summary>
		<Required(AllowEmptyStrings:=False,
			ErrorMessage:="A URL da WebService deve ser definida para registrar os boletos.")>
		Public Property UrlWebService As String
			Get
				Return _UrlWebService
			End Get
			Set(value As String)
				_UrlWebService = value
			End Set
		End Property

		''' <param name="certificado">Caminho onde está o certificado a ser utilizado no processo de assinatura digital.</param>
		''' <param name="senha">Senha do certificado</param>
		''' <param name="urlWebService">URL da WebService utilizada para registros online dos boletos</param>
		Public Sub New(certificado As String, senha As String, urlWebService As String)

			CaminhoCertificado = certificado

			Me.Senha = senha

			Me.UrlWebService = urlWebService

		End Sub

		''' <summary>
		''' Registrar o boleto de forma online e retornar os dados enviado pelo servidor bancário.
		''' </summary>
		''' <param name="json">Dados do boleto a ser registrado em formato JSON.</param>
		''' <returns>Dados do boleto registrado no formato JSON.</returns>
		Public Function RegistrarBoletoCompleto(json As String) As String

			Dim validador = New ValidadorPropriedades(Of RegistradorBoletoOnline)()
			Dim errosValidacoes = New StringBuilder()

			Try
				'Valida os dados obrigatórios do registrador de boletos
				If Not validador.Validar(Me, errosValidacoes) Then _
					Throw New Exception(errosValidacoes.ToString())

				'Forçar TLS 1.2
				ServicePointManager.SecurityProtocol = CType(3072, SecurityProtocolType)

				' The protocol set above is process-wide and replaces the wider set that
				' ConsultarCep assigns. Whichever ran last governs later requests.
				Dim wrWebRequest As HttpWebRequest = HttpWebRequest.Create(UrlWebService)

				'Assina o boleto
				Dim boleto As String = AssinarBoleto(json)

				' The POST body is the base64 signature text of the JSON, encoded as UTF-8.
				Dim encoder = New System.Text.UTF8Encoding()
				Dim postData As Byte() = encoder.GetBytes(boleto)

				wrWebRequest.Method = "POST"
				wrWebRequest.ContentType = "application/pkcs7-signature"
				' This must equal the byte count written below.
				wrWebRequest.ContentLength = postData.Length

				Using requestStream As Stream = wrWebRequest.GetRequestStream()
					requestStream.Write(postData, 0, postData.Length)
				End Using
				' GetResponse throws WebException for error statuses, so the check below mainly
				' rejects other success codes, such as 202.
				Using responseStream As HttpWebResponse = wrWebRequest.GetResponse()

					'Erro http
					If (IsNothing(responseStream) _
						Or (responseStream.StatusCode <> HttpStatusCode.OK _
						And responseStream.StatusCode <> HttpStatusCode.Created)) Then _
						Throw New Exception("Erro ao registrar boleto.")
					Using reader As New StreamReader(responseStream.GetResponseStream())
						Return reader.ReadToEnd()
					End Using
				End Using

			Catch ex As Exception
				' Only the message survives; the caller never sees the inner exception or its
				' type.
				Throw New Exception($"Erro ao registrar o boleto. A mensagem retornada foi: {ex.Message}")
			End Try

		End Function


		''' <summary>
		''' Assinar o boleto mediante certificado digital
		''' </summary>
		''' <param name="json">Dado do boleto a ser assinado e registrado de forma online.</param>
		''' <returns>Código da assinatura digital</returns>
		Public Function AssinarBoleto(json As String) As String

			' Carrega o certificado do servidor para o assinante digital
			AgenteDeAssinaturaDigital.ObtenhaInstancia() _
				.CarregarCertificado(CaminhoCertificado, Senha)

			' The certificate is loaded again on every call, and the signature is also kept in
			' AssinaturaBoleto.
			AssinaturaBoleto = Convert.ToBase64String(
				AgenteDeAssinaturaDigital.ObtenhaInstancia().Assinar(json))

			Return AssinaturaBoleto
		End Function

	End Class


End Namespace
