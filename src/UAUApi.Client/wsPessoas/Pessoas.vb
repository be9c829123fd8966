' Wraps the server's person ("Pessoas") endpoints as synchronous client calls. Each call returns
' the server reply as a DataSet, a typed model, a scalar or a ResultadoExecucao. Every method
' follows the same sequence on inherited state: assign Resource to choose the endpoint, fill a
' dedicated request object from the arguments, attach it with AddJsonBody (except in the
' argument-less queries), then run req.Execute(Me). A 200 reply is deserialized, most often
' through JsonConvertCustom.DeserializeDataSet and otherwise through Newtonsoft's JsonConvert.
' Other statuses become exceptions from WebApiException.CriarException, except in the three
' methods that hand the status to CriarResultadoExecucao. Resource is instance state read during
' Execute, so each call must complete before the next one on the same object starts.
Imports System.Net
Imports Newtonsoft.Json
Imports RestSharp
Imports Dradevio.Utils
Imports UAUApi.Models
Imports UAUApi.Models.Pessoas

Namespace wsPessoas
    ''' <summary>
    ''' Gets the server address, token, Resource, AddJsonBody and req from UAUApiServRequest; its
    ''' own members only build endpoint-specific requests and decode the replies.
    ''' </summary>
    Public Class Pessoas
        Inherits UAUApi.Client.UAUApiServRequest

        ''' <summary>
        ''' Both values go straight to the base constructor; this class neither checks nor keeps
        ''' them itself.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Lists people filtered by person type and by active/inactive status; both enum values are
        ''' copied into the request unchanged, so the filtering itself happens entirely on the
        ''' server.
        ''' </summary>
        Public Function ConsultarPessoasPorTipo(tipoPessoa As UAUApi.Models.Pessoas.EnumTipoPessoa, status As UAUApi.Models.Pessoas.EnumStatusAtivoInativoFiltro) As DataSet
            ' response is declared outside the Try and starts as Nothing; on every shown path it
            ' is read only after Execute has assigned it.
            Dim response As RestResponse = Nothing
            Try
                ' Resource is set on the instance before Execute, which receives the instance
                ' itself; because the property keeps its value between calls, dropping this line
                ' would leave whatever endpoint the previous call used.
                Resource = "Pessoas\ConsultarPessoasPorTipo"

                Dim Request = New ConsultarPessoasPorTipoRequest
                Request.tipo_pessoa = tipoPessoa
                Request.status = status

                ' The body is attached only after every field of the request has been assigned;
                ' the filters reach the server only through this body.
                AddJsonBody(Request)
                response = req.Execute(Me)

                ' Only 200 counts as success: any other code, including another 2xx such as 204,
                ' falls into the Else branch and raises instead of returning a DataSet.
                If response.StatusCode = HttpStatusCode.OK Then
                    ' The reply's JSON text is turned into a DataSet by the custom converter
                    ' rather than by JsonConvert; every DataSet-returning method below uses this
                    ' same conversion.
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    ' The exception is built from the whole response object and thrown here, so a
                    ' non-200 reply never reaches the caller as a return value.
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                ' Throw with no operand rethrows the caught exception with its original stack
                ' trace, so callers see failures from Execute, from deserialization or from
                ' CriarException exactly as they were raised.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Same request/reply pattern with a single status filter; the same
        ''' EnumStatusAtivoInativoFiltro type used by ConsultarPessoasPorTipo is sent as-is.
        ''' </summary>
        Public Function ConsultarProfissoes(status As UAUApi.Models.Pessoas.EnumStatusAtivoInativoFiltro) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarProfissoes"

                Dim Request = New ConsultarProfissoesRequest
                Request.status = status

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Looks up one profession by its integer code; zero or negative codes are not checked here
        ''' and are left for the server to reject or match.
        ''' </summary>
        Public Function ConsultarProfissaoPorChave(CodigoProfissao As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarProfissaoPorChave"

                Dim Request = New ConsultarProfissaoPorChaveRequest
                Request.codigo_profissao = CodigoProfissao

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Searches by CPF/CNPJ text, which goes out exactly as passed, so any punctuation or
        ''' spaces the caller includes reach the server unchanged; this status uses EnumStatus, not
        ''' the active/inactive filter enum used elsewhere.
        ''' </summary>
        Public Function ConsultarPessoasPorCPFCNPJ(CPF_CNPJ As String, Status As UAUApi.Models.Pessoas.EnumStatus) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoasPorCPFCNPJ"

                Dim Request = New ConsultarPessoasPorCPFCNPJRequest
                Request.cpf_cnpj = CPF_CNPJ
                Request.status = Status

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Asks the server to classify a phone number for a person and returns the answer as an
        ''' EnumTelefonePessoa, together with the caller's phone DataSet.
        ''' </summary>
        Public Function ValidarTelefonePessoa(CodigoPessoa As Integer, DDD As String, NumeroTel As String, dsPesTel As DataSet) As UAUApi.Models.Pessoas.EnumTelefonePessoa
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ValidarTelefonePessoa"

                Dim Request = New ValidarTelefonePessoaRequest
                Request.codigo_pessoa = CodigoPessoa
                Request.d_d_d = DDD
                Request.numero_tel = NumeroTel
                ' The DataSet goes through dspes_tel_add rather than being assigned directly; how
                ' its tables become part of the body is decided inside the request class.
                Request.dspes_tel_add(dsPesTel)

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' Newtonsoft maps a JSON number to the enum member with that value, and a
                    ' number with no defined member still deserializes, as an undefined enum
                    ' value, rather than failing.
                    Return JsonConvert.DeserializeObject(Of UAUApi.Models.Pessoas.EnumTelefonePessoa)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Saves a complete person record in one request: base data, type-specific data, phones and
        ''' three addresses.
        ''' </summary>
        Public Function GravarPessoa(infoPes As UAUApi.Models.Pessoas.Pessoas, infoPesfis As UAUApi.Models.Pessoas.PesFis, infoPesJur As UAUApi.Models.Pessoas.PesJur, dsPesTel As DataSet, infoPesDoc As UAUApi.Models.Pessoas.PessoasDoc, infoPesEnderecoPrincipal As UAUApi.Models.Pessoas.PesEndereco, infoPesEnderecoCobranca As UAUApi.Models.Pessoas.PesEndereco, infoPesEnderecoComercial As UAUApi.Models.Pessoas.PesEndereco) As UAUApi.Models.ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\GravarPessoa"

                Dim Request = New GravarPessoaRequest
                Request.info_pes = infoPes
                ' tipo_pes decides which type-specific parts are sent: 0 sends the individual data
                ' and document, 1 sends the company data, and any other value sends neither. For
                ' example, tipo_pes = 1 drops infoPesfis and infoPesDoc even when they are filled.
                ' infoPes must not be Nothing, because tipo_pes is read before any request is
                ' made.
                If infoPes.tipo_pes = 0 Then
                    Request.info_pesfis = infoPesfis
                    Request.infopes_doc = infoPesDoc
                End If
                ' A second If rather than ElseIf; the two tests are mutually exclusive, so their
                ' order has no effect on the request.
                If infoPes.tipo_pes = 1 Then
                    Request.infopes_jur = infoPesJur
                End If
                Request.dspes_tel_add(dsPesTel)
                ' All three addresses are assigned whatever the person type; passing Nothing for
                ' one simply leaves that request field Nothing.
                Request.info_pesendereco_principal = infoPesEnderecoPrincipal
                Request.infopesendereco_cobranca = infoPesEnderecoCobranca
                Request.infopesendereco_comercial = infoPesEnderecoComercial

                AddJsonBody(Request)
                response = req.Execute(Me)

                ' No 200 check here: the status code and the full response go to
                ' CriarResultadoExecucao, so the outcome, success or failure, is whatever that
                ' helper builds or raises.
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Fetches individual-person data keyed by the individual's code, which is sent in
        ''' codigopessoa_fis rather than codigo_pessoa.
        ''' </summary>
        Public Function ConsultarDadosPessoaFisicaPorCodigo(CodigoPessoaFis As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarDadosPessoaFisicaPorCodigo"

                Dim Request = New ConsultarDadosPessoaFisicaPorCodigoRequest
                Request.codigopessoa_fis = CodigoPessoaFis

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Company counterpart of the method above; the key travels in codigopessoa_jur.
        ''' </summary>
        Public Function ConsultarDadosPessoaJuridicaPorCodigo(CodigoPessoaJur As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarDadosPessoaJuridicaPorCodigo"

                Dim Request = New ConsultarDadosPessoaJuridicaPorCodigoRequest
                Request.codigopessoa_jur = CodigoPessoaJur

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' General person lookup by code; it uses the same codigo_pessoa field as the other per-key
        ''' queries below.
        ''' </summary>
        Public Function ConsultarDadosPessoaPorCodigo(CodigoPessoa As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarDadosPessoaPorCodigo"

                Dim Request = New ConsultarDadosPessoaPorCodigoRequest
                Request.codigo_pessoa = CodigoPessoa

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Quick search sends one free-text value; how strValor is matched against people is
        ''' decided entirely on the server.
        ''' </summary>
        Public Function BuscaRapidaPes(strValor As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\BuscaRapidaPes"

                Dim Request = New BuscaRapidaPesRequest
                Request.valor = strValor

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Advanced search sends each criterion in its own field. Empty strings or Nothing are
        ''' passed along unchanged, and the server decides how blank criteria combine.
        ''' </summary>
        Public Function BuscaAvancadaPes(strNome As String,
                                         strEmail As String,
                                         strCpf As String,
                                         strEndereco As String,
                                         strCidade As String,
                                         strUF As String,
                                         ByRef strCriterio As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\BuscaAvancadaPes"

                Dim Request = New BuscaAvancadaPesRequest
                Request.nome = strNome
                Request.email = strEmail
                Request.cpf = strCpf
                Request.endereco = strEndereco
                Request.cidade = strCidade
                Request.uf = strUF
                ' strCriterio is ByRef but is only read into the request; nothing in this method
                ' assigns it, so the caller's variable comes back unchanged.
                Request.criterio = strCriterio

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The portal login is sent in loginportal; the parameter name is spelled as it stands, and
        ''' its value goes into the request unchanged.
        ''' </summary>
        Public Function BuscaPessoaPorLogin(Loinportal As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\BuscaPessoaPorLogin"

                Dim Request = New BuscaPessoaPorLoginRequest
                Request.loginportal = Loinportal

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same request shape as BuscaPessoaPorLogin, aimed at the endpoint that also returns
        ''' address data.
        ''' </summary>
        Public Function BuscaPessoaComEnderecoPorLogin(Loinportal As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\BuscaPessoaComEnderecoPorLogin"

                Dim Request = New BuscaPessoaComEnderecoPorLoginRequest
                Request.loginportal = Loinportal

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Looks up by user login, which travels in login_usuario rather than in the loginportal
        ''' field used by the portal lookups above.
        ''' </summary>
        Public Function BuscaPessoaPorLoginUsuario(strLoginUsuario As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\BuscaPessoaPorLoginUsuario"

                Dim Request = New BuscaPessoaPorLoginUsuarioRequest
                Request.login_usuario = strLoginUsuario

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes no arguments, so no body is built: only Resource changes before Execute.
        ''' </summary>
        Public Function ConsultarPessoasAtivas() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoasAtivas"

                ' Unlike the filtered queries, no AddJsonBody call precedes Execute in this
                ' method.
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns a scalar: on 200 the reply body must be a JSON integer. For example, content 42
        ''' yields 42, while non-numeric text makes DeserializeObject throw, and the rethrow below
        ''' passes that on.
        ''' </summary>
        Public Function BuscaCodigoPessoaPorLogin(Loginportal As String) As Integer
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\BuscaCodigoPessoaPorLogin"

                Dim Request = New BuscaCodigoPessoaPorLoginRequest
                Request.loginportal = Loginportal

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Combines the document number with a birth date; the Date value is copied into data_nasc,
        ''' and the request's JSON serialization decides how it is formatted.
        ''' </summary>
        Public Function ConsultarPessoasPorCPFCNPJDataNascimento(strCPF_CNPJ As String, dtDataNasc As Date) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoasPorCPFCNPJDataNascimento"

                Dim Request = New ConsultarPessoasPorCPFCNPJDataNascimentoRequest
                Request.cpf_cnpj = strCPF_CNPJ
                Request.data_nasc = dtDataNasc

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Updates a person's portal login, password and e-mail in one request; the password is
        ''' placed in the body exactly as given.
        ''' </summary>
        Public Function AlterarPessoaAcessoPortal(intCodPes As Integer,
                                                  strLogin As String,
                                                  strSenha As String,
                                                  strEmail As String) As UAUApi.Models.ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\AlterarPessoaAcessoPortal"

                Dim Request = New AlterarPessoaAcessoPortalRequest
                Request.codigo_pessoa = intCodPes
                Request.login = strLogin
                Request.senha = strSenha
                Request.email = strEmail

                AddJsonBody(Request)
                response = req.Execute(Me)

                ' As in GravarPessoa, the status is not checked here: CriarResultadoExecucao
                ' receives it along with the response and decides the result.
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Argument-less list query; like ConsultarPessoasAtivas, it executes with only Resource
        ''' changed.
        ''' </summary>
        Public Function ConsultarPessoasComVenda() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoasComVenda"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Another body-less list query; only the endpoint name differs from the one above.
        ''' </summary>
        Public Function ConsultarPessoasComProspect() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoasComProspect"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Body-less query with the same 200-or-throw handling as the other list methods.
        ''' </summary>
        Public Function ConsultarPessoaComEstruturaComissao() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoaComEstruturaComissao"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Body-less query; its Resource name differs from ConsultarPessoasComVenda only by the
        ''' Ativa suffix, so a typo here would silently switch lists.
        ''' </summary>
        Public Function ConsultarPessoasComVendaAtiva() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoasComVendaAtiva"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the parts of an address for checking on the server and returns the server's reply
        ''' as plain text.
        ''' </summary>
        Public Function ValidarEndereco( _
                                        strEnd As String, _
                                        strNumEnd As String, _
                                        strBairro As String, _
                                        strCidade As String, _
                                        strComplemento As String) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ValidarEndereco"

                Dim Request = New ValidarEnderecoRequest
                Request.logradouro = strEnd
                Request.numero_endereco = strNumEnd
                Request.bairro = strBairro
                Request.cidade = strCidade
                Request.complemento = strComplemento

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' DeserializeObject(Of String) expects a JSON string literal: quoted content
                    ' comes back without its quotes, while a bare unquoted word fails to parse and
                    ' raises.
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The XML text travels as one string field inside the JSON body, not as an XML payload;
        ''' the reply is unquoted the same way as in ValidarEndereco.
        ''' </summary>
        Public Function ImportarDadosPessoasParaUau(xml As String) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ImportarDadosPessoasParaUau"

                Dim Request = New ImportarDadosPessoasParaUauRequest
                Request.xml = xml

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Searches by name within one person type; the name is sent as given, so any partial or
        ''' exact matching happens on the server.
        ''' </summary>
        Public Function ConsultarPessoasPorNome(NomePes As String, EnumTipoPes As UAUApi.Models.Pessoas.EnumTipoPessoa) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoasPorNome"

                Dim Request = New ConsultarPessoasPorNomeRequest
                Request.nome = NomePes
                Request.tipo_pessoa = EnumTipoPes

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarTelefonePesPorChave(CodPes As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarTelefonePesPorChave"

                Dim Request = New ConsultarTelefonePesPorChaveRequest
                ' This request class names its key codigoPessoa, in camelCase, unlike the
                ' codigo_pessoa used by most requests here; the assignment has to match that
                ' member.
                Request.codigoPessoa = CodPes

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the person as a DataSet; compare ConsultarPessoasPorChave below, which hits a
        ''' different endpoint and returns a typed model.
        ''' </summary>
        Public Function ConsultarPessoaPorChave(CodPes As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoaPorChave"

                Dim Request = New ConsultarPessoaPorChaveRequest
                Request.codigo_pessoa = CodPes

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same key as ConsultarPessoaPorChave, but a different endpoint whose DataSet also carries
        ''' address data.
        ''' </summary>
        Public Function ConsultarPessoaComEnderecoPorChave(CodPes As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoaComEnderecoPorChave"

                Dim Request = New ConsultarPessoaComEnderecoPorChaveRequest
                Request.codigo_pessoa = CodPes

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Per-key query for additional data; it has the same request shape as the two methods
        ''' above.
        ''' </summary>
        Public Function ConsultarDadosAdicionaisPessoaPorChave(CodPes As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarDadosAdicionaisPessoaPorChave"

                Dim Request = New ConsultarDadosAdicionaisPessoaPorChaveRequest
                Request.codigo_pessoa = CodPes

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Unlike the DataSet methods, the reply is mapped straight onto the Pessoas model with
        ''' JsonConvert; a body of null yields Nothing instead of an exception.
        ''' </summary>
        Public Function ConsultarPessoasPorChave(cod_pes As Integer) As UAUApi.Models.Pessoas.Pessoas
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoasPorChave"

                Dim Request = New ConsultarPessoasPorChaveRequest
                Request.codigo_pessoa = cod_pes

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of UAUApi.Models.Pessoas.Pessoas)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Changes a client's password. The new password goes into the body unmodified, and the
        ''' server's confirmation comes back as an unquoted string.
        ''' </summary>
        Public Function AlterarSenhaCliente(codigoCliente As Integer, senha As String) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\AlterarSenhaCliente"

                Dim Request = New AlterarSenhaClienteRequest
                Request.codigo_cliente = codigoCliente
                Request.senha = senha

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the individual's document data as a PessoasDoc model parsed with JsonConvert
        ''' rather than as a DataSet.
        ''' </summary>
        Public Function ConsultarRgPesssoaFis(cod_pes As Integer) As UAUApi.Models.Pessoas.PessoasDoc
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarRgPesssoaFis"

                Dim Request = New ConsultarRgPesssoaFisRequest
                Request.codigo_pessoa = cod_pes

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of UAUApi.Models.Pessoas.PessoasDoc)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' codPessoa is a String here, although person codes are Integer elsewhere in this class;
        ''' it is assigned to codigo_pessoa as given. The outcome comes from CriarResultadoExecucao,
        ''' with no 200 check in this method.
        ''' </summary>
        Public Function ValidaLoginAcessoUauWeb(login As String, codPessoa As String) As UAUApi.Models.ResultadoExecucao
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ValidaLoginAcessoUauWeb"

                Dim Request = New ValidaLoginAcessoUauWebRequest
                Request.login = login
                Request.codigo_pessoa = codPessoa

                AddJsonBody(Request)
                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Stores a pending-user record; the reply body is never read, so success is judged from
        ''' the status code alone.
        ''' </summary>
        Public Sub GravarUsuarioPendenteUauWeb(info As UAUApi.Models.Pessoas.UsuarioPendenteUauWeb)
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\GravarUsuarioPendenteUauWeb"

                Dim Request = New GravarUsuarioPendenteUauWebRequest
                Request.info = info

                AddJsonBody(Request)
                response = req.Execute(Me)

                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes a pending-user record identified by person code and login, both passed as
        ''' strings.
        ''' </summary>
        Public Sub ExcluirUsuarioPendenteUauWebPorChave(codPessoa As String, login As String)
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ExcluirUsuarioPendenteUauWebPorChave"

                Dim Request = New ExcluirUsuarioPendenteUauWebPorChaveRequest
                Request.codigo_pessoa = codPessoa
                Request.login = login

                AddJsonBody(Request)
                response = req.Execute(Me)

                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Here the code goes into cod_cliente, not codigo_pessoa, and the reply is mapped onto
        ''' UsuarioPendenteUauWeb.
        ''' </summary>
        Public Function ConsultarUsuarioPendenteUauWebPorChave(codCliente As String, login As String) As UAUApi.Models.Pessoas.UsuarioPendenteUauWeb
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarUsuarioPendenteUauWebPorChave"

                Dim Request = New ConsultarUsuarioPendenteUauWebPorChaveRequest
                Request.cod_cliente = codCliente
                Request.login = login

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of UAUApi.Models.Pessoas.UsuarioPendenteUauWeb)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the address type for a person by reading one value out of the raw JSON instead
        ''' of building a DataSet.
        ''' </summary>
        Public Function ConsultarTipoEndereco(Cod_pend As Integer) As Integer
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarTipoEndereco"

                ' Reuses the address-lookup request class and sets only codigoPessoa, so
                ' tipoEndereco keeps whatever default that class gives it.
                Dim Request = New ConsultarEnderecoPessoasPorChaveRequest
                Request.codigoPessoa = Cod_pend

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    ' The content is parsed as a top-level array whose first element holds a
                    ' MyTable array of rows. A parse failure here, or a missing MyTable, is
                    ' outside the inner Try and propagates to the caller.
                    Dim retorno As Newtonsoft.Json.Linq.JArray = Newtonsoft.Json.Linq.JArray.Parse(response.Content)(0)("MyTable")
                    Try
                        ' Reads the second row, index 1, not the first. For example, rows
                        ' [{Tipo_pend:1},{Tipo_pend:3}] return 3. The JToken is converted
                        ' implicitly to Integer.
                        Return retorno(1)("Tipo_pend")
                    Catch
                        ' The bare Catch turns any failure of the row lookup or conversion into 0:
                        ' fewer than two rows, a missing Tipo_pend or a non-numeric value.
                        Return 0
                    End Try
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Unlike ConsultarTipoEndereco, this call fills both codigoPessoa and tipoEndereco, so the
        ''' server can filter by address type.
        ''' </summary>
        Public Function ConsultarEnderecoPessoasPorChave(Cod_pend As Integer, Tipo_pend As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarEnderecoPessoasPorChave"

                Dim Request = New ConsultarEnderecoPessoasPorChaveRequest
                Request.codigoPessoa = Cod_pend
                Request.tipoEndereco = Tipo_pend

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same key pair as the method above, sent as codigo_pessoa and tipo_pend, but the reply is
        ''' mapped onto a single PesEndereco model.
        ''' </summary>
        Public Function ConsultarEnderecoPessoa(Cod_pend As Integer, Tipo_pend As Integer) As UAUApi.Models.Pessoas.PesEndereco
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarEnderecoPessoa"

                Dim Request = New ConsultarEnderecoPessoaRequest
                Request.codigo_pessoa = Cod_pend
                Request.tipo_pend = Tipo_pend

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of UAUApi.Models.Pessoas.PesEndereco)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Lists people in default; the flag and the day count are copied unchanged, and zero or
        ''' negative QtdDias values are not checked here.
        ''' </summary>
        Public Function ConsultarPessoasInadimplentesUAU(ParcelasNaoConciliadas As Boolean, QtdDias As Integer) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "Pessoas\ConsultarPessoasInadimplentesUAU"

                Dim Request = New ConsultarPessoasInadimplentesUAURequest
                Request.parcelasnao_conciliadas = ParcelasNaoConciliadas
                Request.qtd_dias = QtdDias

                AddJsonBody(Request)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
