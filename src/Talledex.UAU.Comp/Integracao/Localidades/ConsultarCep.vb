' Looks up a postal code through the WSCorreios client and then finds the matching municipality in
' IBGE locality data, keeping every downloaded state list in one shared cache. The constructor
' that takes a code runs the whole lookup, and the read-only properties then expose the stored
' address and the matched IBGE codes. ConsultarIBGE and BuscaMunicipios list a state's
' municipalities without a postal lookup: the first goes through the shared cache, the second
' downloads directly. Every state-code lookup needs the UF dictionary that carregarEstadosIBGE
' fills, so that must run first.
Imports System.ComponentModel.DataAnnotations
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports Talledex.UAU.Comp.AtualizacaoAutomatica
Imports Newtonsoft.Json

Namespace Integracao.Localidades

	<ComClass()>
	Public Class ConsultarCep

		''' <summary>
		''' The last postal lookup result. The address properties read from it, and after a failed
		''' lookup they return the empty fields of the object the constructor created.
		''' </summary>
		Private enderecoCorreiosErp As WSCorreios.enderecoERP
		''' <summary>
		''' The matched municipality. Its nested regions are created by As New, so the codigo
		''' properties return Nothing instead of failing when nothing matched.
		''' </summary>
		Private DadosIbge As Municipio
		''' <summary>
		''' Starts as the caller's text and is replaced by the code the service returns on success.
		''' </summary>
		Private cepValue As String
		Private consultaValidaValue As Boolean
		''' <summary>
		''' Set from the service result or from the ConsultarIBGE argument. It selects the state
		''' code used for the cache and the download.
		''' </summary>
		Private siglaEstadoValue As String
		Private estadosIBGE As Dictionary(Of String, Integer)

		''' <summary>
		''' Ler os dados do CEP, fazendo uma consulta na base do Correios, se for necessário também faz a consulta junto ao IBGE
		''' </summary>
		''' <param name="numeroCep">String com o cep</param>
		Public Sub New(numeroCep As String)

			enderecoCorreiosErp = New WSCorreios.enderecoERP
			DadosIbge = New Municipio

			carregarEstadosIBGE()

			cepValue = numeroCep

			consultaValidaValue = False

			' A null or empty code skips the network call and leaves consultaValida False. The
			' IBGE step runs only after a successful lookup, because it needs the state and city
			' that lookup stores.
			If Not String.IsNullOrEmpty(numeroCep) AndAlso consultarCepCorreios() Then
				consultaValidaValue = True

				' Postal failures are swallowed, but an IBGE failure leaves the constructor as an
				' ExceptionUAUcomp.
				ConsultarDadosIbge()
			End If

		End Sub

		''' <summary>
		''' Leaves every field unset, so the dictionary exists only after a method that loads it has
		''' run.
		''' </summary>
		Public Sub New()

		End Sub

		''' <summary>
		''' Método para buscar as informações consultar a base do IBGE sem efetuar a consulta no CEP (sem correios)
		''' </summary>
		''' <param name="Uf">String contendo a UF do municipio desejado sem as informações do IBGE</param>
		Public Function ConsultarIBGE(Uf As String) As List(Of Municipio)

			Try

				DadosIbge = New Municipio
				carregarEstadosIBGE()

				' Upper-casing matches the dictionary keys. An unknown UF raises
				' KeyNotFoundException inside ConsultarDadosIbge, which wraps it in
				' ExceptionUAUcomp.
				siglaEstadoValue = Uf.ToUpper()

				' No city name is stored here, so no cached entry matches by name. The state list
				' is then downloaded and appended to the shared cache, which can leave the same
				' municipality in it more than once.
				ConsultarDadosIbge()

				' Only this UF's municipalities are taken from the shared cache, each one once.
				Return MunicipiosIBGE.Where(Function(i) i.microrregiao.mesorregiao.UF.id.Trim() = estadosIBGE(siglaEstadoValue).ToString()).GroupBy(Function(i) i.id).Select(Function(g) g.First()).ToList()

			Catch ex As Exception
				Throw
			End Try


		End Function

		''' <summary>
		''' Método para buscar no correio a cidade, estado, bairro e logradouro do respectivo Cep passado por parametro. Outra informação importante é o isCepValido que indica 
		''' caso o retorno não tenha sido positivo garantindo que o cep seja incorreto na base de dados.
		''' </summary>
		Public Function ConsultaCEP(cep As String, ByRef isCepValido As Boolean) As EnderecoCorreios

			Try

				' A separate instance runs the full lookup in its constructor, before the
				' connectivity test below, and this instance's state is left untouched.
				Dim consultaViaCep As New ConsultarCep(cep)

				Dim endereco As New EnderecoCorreios

				Dim AcessoInternet = New GerAtualizacaoAutomatica
				'Testo a internet
				If AcessoInternet.TestarConexaoServicosSite = 0 Then

					If consultaViaCep.consultaValida Then

						isCepValido = True

						endereco.Cidade = consultaViaCep.Cidade
						endereco.Bairro = consultaViaCep.bairro
						endereco.Uf = consultaViaCep.siglaEstado
						endereco.Logradouro = consultaViaCep.logradouro

					Else

						isCepValido = False

					End If

				Else

					isCepValido = False

				End If

				' The address is returned even when invalid, with its fields unset, so callers
				' must check isCepValido.
				Return endereco

			Catch ex As Exception
				Throw
			End Try

		End Function

		''' <summary>
		'''  Função para buscar os municipios, sujeito a resultar em uma consulta à ibge
		''' </summary>
		''' <param name="uf">Uf do estado que deseja buscar os municipios</param>
		Public Function BuscaMunicipios(uf As String, ByRef strErro As String) As List(Of ConsultarCep.Municipio)

			Dim Municipios As New List(Of Municipio)

			Try

				carregarEstadosIBGE()

				Dim DadosJson As String
				' For example, "sp" becomes "SP", maps to 35 and gives .../estados/35/municipios.
				' An unknown key throws here and is reported as "uf".
				Dim Url = $"http://servicodados.ibge.gov.br/api/v1/localidades/estados/{estadosIBGE(uf.ToUpper())}/municipios"
				Dim UrlHttps = Url.Replace("http:", "https:")

				Using WClient As New WebClient

				' ServicePointManager is process-wide, so this setting affects every later
				' connection in the process.
				System.Net.ServicePointManager.SecurityProtocol = CType(3072, System.Net.SecurityProtocolType) Or CType(768, System.Net.SecurityProtocolType) Or CType(192, System.Net.SecurityProtocolType) Or CType(48, System.Net.SecurityProtocolType)

				'Ajusta codificação dos caracters
				WClient.Encoding = Encoding.UTF8
				' Any failure on the http address retries over https. A failure there propagates,
				' and a WebException is reported as "internet".
				Try
					DadosJson = WClient.DownloadString(Url)
				Catch ex As Exception
					DadosJson = WClient.DownloadString(UrlHttps)
				End Try
				End Using

				' This list is returned directly and never added to the shared cache.
				Municipios = JsonConvert.DeserializeObject(Of List(Of Municipio))(DadosJson)

				Return Municipios

			Catch ex As System.Net.WebException
				strErro = "internet"
				Return Nothing

			Catch ex As KeyNotFoundException
				strErro = "uf"
				Return Nothing

			Catch ex As Exception

				Throw

			End Try


		End Function

		Public ReadOnly Property cep() As String
			Get
				cep = cepValue
			End Get
		End Property

		Public ReadOnly Property consultaValida() As Boolean
			Get
				consultaValida = consultaValidaValue
			End Get
		End Property

		Public ReadOnly Property bairro() As String
			Get
				bairro = enderecoCorreiosErp.bairro
			End Get
		End Property

		Public ReadOnly Property Cidade() As String
			Get
				Cidade = enderecoCorreiosErp.cidade
			End Get
		End Property

		Public ReadOnly Property complemento() As String
			Get
				complemento = enderecoCorreiosErp.complemento2
			End Get
		End Property

		Public ReadOnly Property logradouro() As String
			Get
				logradouro = enderecoCorreiosErp.end
			End Get
		End Property

		Public ReadOnly Property siglaEstado() As String
			Get
				siglaEstado = siglaEstadoValue
			End Get
		End Property

		Public ReadOnly Property unidadesPostagemCount() As Long
			Get
				If enderecoCorreiosErp.unidadesPostagem IsNot Nothing Then
					' A missing array counts as zero units.
					unidadesPostagemCount = enderecoCorreiosErp.unidadesPostagem.Length
				Else
					unidadesPostagemCount = 0
				End If
			End Get
		End Property

		''' <summary>
		''' The index is converted to Integer. If it is outside a non-empty array, the array access
		''' throws. With no units, an empty object is returned instead.
		''' </summary>
		Public Function unidadesPostagem(index As Long) As WSCorreios.unidadePostagemERP
			If enderecoCorreiosErp.unidadesPostagem IsNot Nothing AndAlso enderecoCorreiosErp.unidadesPostagem.Length > 0 Then
				unidadesPostagem = enderecoCorreiosErp.unidadesPostagem(CInt(index))
			Else
				unidadesPostagem = New WSCorreios.unidadePostagemERP()
			End If
		End Function


		''' <summary>
		''' These read the matched municipality. After a failed match they yield Nothing from the
		''' default nested objects.
		''' </summary>
		Public ReadOnly Property codigoIBGE() As String
			Get
				codigoIBGE = DadosIbge.id
			End Get
		End Property

		Public ReadOnly Property codigoMicroRegiao() As String
			Get
				codigoMicroRegiao = DadosIbge.microrregiao.id
			End Get
		End Property

		Public ReadOnly Property codigoMesoRegiao() As String
			Get
				codigoMesoRegiao = DadosIbge.microrregiao.mesorregiao.id
			End Get
		End Property

		Public ReadOnly Property codigoEstado() As String
			Get
				codigoEstado = DadosIbge.microrregiao.mesorregiao.UF.id
			End Get
		End Property

		Public ReadOnly Property codigoRegiao() As String
			Get
				codigoRegiao = DadosIbge.microrregiao.mesorregiao.UF.regiao.id
			End Get
		End Property

		Public ReadOnly Property siglaRegiao() As String
			Get
				siglaRegiao = DadosIbge.microrregiao.mesorregiao.UF.regiao.sigla
			End Get
		End Property

		''' <summary>
		''' Então para fazer otimização de pŕaticídade, seria interessante utilizar um array e encontrar o codigo do estádo baseado
		''' em uma lista, desltocando assim overhead para o estado e não para a memória do sistema
		''' </summary>
		Private Sub carregarEstadosIBGE()

			' A new dictionary on each call keeps repeated calls from failing on duplicate Add.
			estadosIBGE = New Dictionary(Of String, Integer)

			' Each value is used as the state id in the IBGE URL and is compared, as text, with
			' UF.id of the cached entries.
			estadosIBGE.Add("GO", 52)
			estadosIBGE.Add("MG", 31)
			estadosIBGE.Add("MT", 51)
			estadosIBGE.Add("SP", 35)
			estadosIBGE.Add("DF", 53)
			estadosIBGE.Add("AM", 13)
			estadosIBGE.Add("PA", 15)
			estadosIBGE.Add("CE", 23)
			estadosIBGE.Add("AP", 16)
			estadosIBGE.Add("RO", 11)
			estadosIBGE.Add("RS", 43)
			estadosIBGE.Add("RJ", 33)
			estadosIBGE.Add("ES", 32)
			estadosIBGE.Add("BA", 29)
			estadosIBGE.Add("AC", 12)
			estadosIBGE.Add("AL", 27)
			estadosIBGE.Add("MA", 21)
			estadosIBGE.Add("PR", 41)
			estadosIBGE.Add("PE", 26)
			estadosIBGE.Add("RN", 24)
			estadosIBGE.Add("RR", 14)
			estadosIBGE.Add("SC", 42)
			estadosIBGE.Add("SE", 28)
			estadosIBGE.Add("TO", 17)
			estadosIBGE.Add("MS", 50)
			estadosIBGE.Add("PB", 25)
			estadosIBGE.Add("PI", 22)

		End Sub

		''' <summary>
		''' Reads estadosIBGE, so one of the loading methods must have run on this instance first.
		''' </summary>
		Public Function GetUfs() As List(Of String)

			Dim Ufs As New List(Of String)

			For i As Integer = 0 To estadosIBGE.Count - 1

				Ufs.Add(estadosIBGE.ToArray()(i).Key)

			Next

			Return Ufs

		End Function

		''' <summary>
		''' Método principal para consultar o CEP no correios
		''' </summary>
		Private Function consultarCepCorreios() As Boolean

			Try
				Dim ServicoCliente As New WSCorreios.AtendeClienteService
				' Dots and hyphens are stripped before the call, so "74.000-000" is sent as
				' "74000000".
				enderecoCorreiosErp = ServicoCliente.consultaCEP(cepValue.Replace(".", "").Replace("-", ""))
				cepValue = enderecoCorreiosErp.cep
				siglaEstadoValue = enderecoCorreiosErp.uf

				Return True

			Catch ex As Exception

				' Any failure, including a null code, reports False. enderecoCorreiosErp keeps its
				' previous object, because the assignment above never completed.
				Return False

			End Try

		End Function

		''' <summary>
		''' The cache is tried first, and the state list is downloaded only when no entry matches or
		''' the match lacks a UF id. After the download the search is repeated, and DadosIbge
		''' changes only if that second search finds an entry.
		''' </summary>
		Private Sub ConsultarDadosIbge()

			' Declared outside the Try so the error message can include the URL. It stays empty
			' when the failure happens before the URL is built, such as with an unknown UF.
			Dim resource As String = ""
			Dim resourceHttps As String = ""

			Try

				Dim mun = RetornaMunicipio()

				If mun Is Nothing OrElse String.IsNullOrEmpty(mun.microrregiao.mesorregiao.UF.id) Then

					resource = $"http://servicodados.ibge.gov.br/api/v1/localidades/estados/{estadosIBGE(siglaEstado.ToUpper)}/municipios"
					resourceHttps = resource.Replace("http:", "https:")

					Dim listaMunicipios As List(Of Municipio)

					Using wCliente As New System.Net.WebClient()

						System.Net.ServicePointManager.SecurityProtocol = CType(3072, System.Net.SecurityProtocolType) Or CType(768, System.Net.SecurityProtocolType) Or CType(192, System.Net.SecurityProtocolType) Or CType(48, System.Net.SecurityProtocolType)

						'Ajusta codificação dos caracters
						wCliente.Encoding = Encoding.UTF8

						Dim data As String

						Try
							data = wCliente.DownloadString(resource)
						Catch ex As Exception
							data = wCliente.DownloadString(resourceHttps)
						End Try

						listaMunicipios = JsonConvert.DeserializeObject(Of List(Of Municipio))(data)

					End Using

					' The list is shared by every instance, so later lookups for this state can be
					' answered without downloading.
					MunicipiosIBGE.AddRange(listaMunicipios.ToArray)

				End If

				mun = RetornaMunicipio()

				If mun IsNot Nothing Then

					DadosIbge = mun

				End If

			Catch ex As System.Exception

				' Every failure, network, JSON or key lookup, is wrapped with the attempted http
				' URL.
				Throw New ExceptionUAUcomp($"Não foi possível acessar os dados do IBGE, {resource}", ex)

			End Try

		End Sub

		Private Function RetornaMunicipio() As Municipio

			Try

				' The shared cache is created on first use.
				If MunicipiosIBGE Is Nothing Then

					MunicipiosIBGE = New List(Of Municipio)

				End If

				' An entry matches when its UF id equals the dictionary code and its trimmed,
				' lower-cased name equals the stored city. For example, UF "GO" and city "Goiânia"
				' match UF.id "52" with nome "goiânia". When there is no stored address, the city
				' defaults to an empty string.
				Dim municipioEncontrado = MunicipiosIBGE.Where(Function(i) i.microrregiao.mesorregiao.UF.id.Trim() = estadosIBGE(siglaEstado.ToUpper()).ToString().Trim() AndAlso i.nome.ToLower().Trim() = If(enderecoCorreiosErp?.cidade, "").ToLower().Trim()).FirstOrDefault

				Return municipioEncontrado

			Catch ex As System.Exception

				Throw

			End Try

		End Function

		''' <summary>
		''' One list for the whole process. It grows with each download and is never cleared.
		''' </summary>
		Private Shared MunicipiosIBGE As List(Of Municipio)

		Public Class Resultado

			Private _Num_cid As Integer

			Public Property Num_cid() As Integer
				Get
					Return Me._Num_cid
				End Get
				Set(ByVal value As Integer)
					Me._Num_cid = value
				End Set
			End Property

			Private _CodIBGE_cid As Integer

			Public Property CodIBGE_cid() As Integer
				Get
					Return Me._CodIBGE_cid
				End Get
				Set(ByVal value As Integer)
					Me._CodIBGE_cid = value
				End Set
			End Property

			Private _IdIBGE As Integer

			Public Property IdIBGE() As Integer
				Get
					Return Me._IdIBGE
				End Get
				Set(ByVal value As Integer)
					Me._IdIBGE = value
				End Set
			End Property

			Private _NomeCidade As String

			Public Property NomeCidade() As String
				Get
					Return Me._NomeCidade
				End Get
				Set(ByVal value As String)
					Me._NomeCidade = value
				End Set
			End Property

			''' <summary>
			''' Both codes default to 0, so an instance with neither set reports True. IdIBGE
			''' 5208707 with CodIBGE_cid 0 reports False.
			''' </summary>
			Public ReadOnly Property ValidoOuIgual As Boolean
				Get
					Return IdIBGE = CodIBGE_cid
				End Get
			End Property

		End Class

		''' <summary>
		''' Classe para manipulação das informações retornadas do IBGE em forma de Json
		''' </summary>
		Public Class Municipio
			''' <summary>
			''' A Municipio built in code has the whole region chain present, down to Regiao,
			''' through As New. This shape is what JsonConvert fills from the IBGE response.
			''' </summary>
			Property id As String
			Property nome As String
			Property microrregiao As New MicroRegiao
		End Class

		Public Class MicroRegiao
			Property id As String
			Property nome As String
			Property mesorregiao As New MesoRegiao()
		End Class

		Public Class MesoRegiao
			Property id As String
			Property nome As String
			Property UF As New Estado()
		End Class

		Public Class Estado
			Property id As String
			Property sigla As String
			Property nome As String
			Property regiao As New Regiao()
		End Class

		Public Class Regiao
			Property id As String
			Property sigla As String
			Property nome As String
		End Class

	End Class

End Namespace
