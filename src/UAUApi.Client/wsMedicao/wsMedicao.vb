' Wraps the measurement endpoints of the remote API as typed methods on a single client class
' built on UAUApiServRequest. Each method sets the inherited Resource path, fills a request model
' from its arguments, attaches it with AddJsonBody and passes this instance to req.Execute, so
' Resource and body must be set before Execute runs. Replies take one of three paths: a 200 body
' is deserialized (Newtonsoft for scalars, arrays and the report object, JsonConvertCustom for
' DataSet or DataTable), the status and response go to WebApiException.CriarResultadoExecucao, or
' the raw body string is returned. On the deserializing paths any other status becomes the
' exception built by WebApiException.CriarException. Resource is instance state that every call
' overwrites, so an instance always holds the endpoint of its most recent call.
Imports UAUApi.Models
Imports UAUApi.Models.Medicao

Namespace wsMedicao
    ''' <summary>
    ''' Declares no fields of its own. Every method depends on the inherited Resource, AddJsonBody
    ''' and req members, so all connection details live in the base class and are fixed when the
    ''' instance is constructed.
    ''' </summary>
    Public Class wsMedicao
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Passes the server address and token unchanged to the base constructor and adds no checks
        ''' of its own.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Sends the report options and maps a 200 body onto RelatorioMedicao through Newtonsoft's
        ''' property matching. The three Boolean flags are copied unchanged into snake_case fields,
        ''' so their effect on the report depends on the server and not on this client. Any status
        ''' other than 200 throws the exception built from the response.
        ''' </summary>
        Public Function InicializarRelatorioMedicao(empresa As Integer, obra As String, contrato As Integer, medicao As Integer, detalharDescAdiant As Boolean, mostrarObsContrato As Boolean, mostrarEstruturaItensMed As Boolean) As RelatorioMedicao
            ' Declared before Try, as in most methods below, and assigned only by req.Execute.
            Dim response As RestSharp.RestResponse = Nothing

            Try
                ' This must be set before Execute, because req.Execute receives this instance and
                ' sends whatever Resource and body it holds at that moment.
                Resource = "Medicao\InicializarRelatorioMedicao"

                Dim request As New InicializarRelatorioMedicaoRequest()
                request.empresa = empresa
                request.obra = obra
                request.contrato = contrato
                request.medicao = medicao
                request.detalhar_desc_adiant = detalharDescAdiant
                request.mostrar_obs_contrato = mostrarObsContrato
                request.mostrar_estrutura_itens_med = mostrarEstruturaItensMed

                ' Every field is assigned before this call, so the attached body carries the
                ' complete request.
                AddJsonBody(request)

                response = req.Execute(Me)

                ' Only an exact 200 counts as success here; other 2xx codes such as 201 or 204
                ' also go to the Else branch and throw.
                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    ' Newtonsoft matches JSON names to RelatorioMedicao properties and leaves
                    ' unmatched properties at their defaults.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of RelatorioMedicao)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                ' Throw with no operand rethrows the caught exception with its original stack
                ' trace, so anything raised inside Try, including the exception built in the Else
                ' branch, reaches the caller unchanged. The same pattern closes every method
                ' below.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends only the user login and returns the reply as a DataSet rebuilt by
        ''' JsonConvertCustom, so callers read the result from its tables and not from a scalar.
        ''' </summary>
        Public Function ContaMedicoesPendentes(Usuario As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ContaMedicoesPendentes"
                Dim request As New ContaMedicoesPendentesRequest()
                request.usuario = Usuario

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    ' Only a 200 body reaches DeserializeDataSet, so an error body is never parsed
                    ' as table data.
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends usuario together with the key fields empresa, obra, contrato and medicao and the
        ''' departamento and cargo strings in one body. The DataSet holds whatever rows the server
        ''' selects for that combination.
        ''' </summary>
        Public Function ConsultarMedicaoPendente(Usuario As String, empresa As Integer, obra As String, contrato As Integer, medicao As Integer, departamento As String, cargo As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarMedicaoPendente"
                Dim request As New ConsultarMedicaoPendenteRequest()
                request.usuario = Usuario
                request.empresa = empresa
                request.obra = obra
                request.contrato = contrato
                request.medicao = medicao
                request.departamento = departamento
                request.cargo = cargo

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' whereClausule is forwarded verbatim in where_clausule and limit as a plain Integer. This
        ''' method only passes them on, so the filtering and row cap they produce depend on the
        ''' server.
        ''' </summary>
        Public Function ConsultaMedicoesPendentesPorEmpresaObra(Usuario As String, limit As Integer, whereClausule As String, empresa As Integer, obra As String, departamento As String, cargo As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultaMedicoesPendentesPorEmpresaObra"
                ' This model is fully qualified while others in this class rely on the Imports of
                ' UAUApi.Models.Medicao; both forms name the same namespace.
                Dim request As New Models.Medicao.ConsultaMedicoesPendentesPorEmpresaObraRequest()
                request.usuario = Usuario
                request.limit = limit
                request.where_clausule = whereClausule
                request.empresa = empresa
                request.obra = obra
                request.departamento = departamento
                request.cargo = cargo

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Contrato and CodMedicao are strings here, unlike the Integer parameters of methods such
        ''' as ConsultarFornecedoresMedicao, so callers holding numbers must convert them first, for
        ''' example 15 becomes "15".
        ''' </summary>
        Public Function ConsultaItensMedicoesPendentes(Empresa As Integer, Contrato As String, CodMedicao As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultaItensMedicoesPendentes"
                Dim request As New Models.Medicao.ConsultaItensMedicoesPendentesRequest()
                request.empresa = Empresa
                request.contrato = Contrato
                ' This model names the measurement field cod_medicao. Other models use medicao or
                ' codigo_medicao, so copied assignments have to follow the target model's
                ' spelling.
                request.cod_medicao = CodMedicao

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes the same three keys as ConsultaItensMedicoesPendentes but uses its own model type
        ''' and endpoint. RetornarAprovacaoMedicao and RetornarDetalhesMedicao accept the same
        ''' ConsultaAprovacaoMedicaoRequest model as a ready-made argument.
        ''' </summary>
        Public Function ConsultaAprovacaoMedicao(Empresa As Integer, Contrato As String, CodMedicao As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultaAprovacaoMedicao"
                Dim request As New Models.Medicao.ConsultaAprovacaoMedicaoRequest()
                request.empresa = Empresa
                request.contrato = Contrato
                request.cod_medicao = CodMedicao

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same string keys as the two queries above, but this model calls the measurement field
        ''' medicao instead of cod_medicao.
        ''' </summary>
        Public Function ConsultaItensMedicaoComAdiantamentoPorItem(Empresa As Integer, Contrato As String, Medicao As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultaItensMedicaoComAdiantamentoPorItem"
                Dim request As New ConsultaItensMedicaoComAdiantamentoPorItemRequest()
                request.empresa = Empresa
                request.contrato = Contrato
                request.medicao = Medicao

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns a ResultadoExecucao instead of checking the status itself: the status code and
        ''' the whole response go to WebApiException.CriarResultadoExecucao, so how a refusal
        ''' reaches the caller depends on that helper. itemContratoMedicao is the only Integer among
        ''' the item keys; medicao and itemMedicao are strings.
        ''' </summary>
        Public Function ValidarExclusaoItemMedicao(empresa As Integer, obra As String, contrato As String, medicao As String, itemMedicao As String, itemContratoMedicao As Integer, usuario As String) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ValidarExclusaoItemMedicao"

                Dim request As New ValidarExclusaoItemMedicaoRequest()
                request.empresa = empresa
                request.obra = obra
                request.contrato = contrato
                request.medicao = medicao
                request.item_medicao = itemMedicao
                request.item_contrato_medicao = itemContratoMedicao
                request.usuario = usuario

                AddJsonBody(request)

                response = req.Execute(Me)

                ' No status test comes before this line, so every reply, 200 or not, goes through
                ' CriarResultadoExecucao.
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Both amounts travel as Double, so a figure such as 0.1 is sent as its nearest binary
        ''' approximation. Any rounding to currency precision is left to whoever consumes the value.
        ''' </summary>
        Public Function ValidarExclusaoAcompItemMedicao(empresa As Integer, obra As String, contrato As String, medicao As String, usuario As String, valorAcompExcluido As Double, valorMedicao As Double) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ValidarExclusaoAcompItemMedicao"

                Dim request As New ValidarExclusaoAcompItemMedicaoRequest()
                request.empresa = empresa
                request.obra = obra
                request.contrato = contrato
                request.medicao = medicao
                request.usuario = usuario
                request.valor_acomp_excluido = valorAcompExcluido
                request.valor_medicao = valorMedicao

                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Carries codJustificativa and obsJustificativa in addition to the user, key and role
        ''' fields, which AprovarMedicaoContratoWEB does not send. The outcome comes back as a
        ''' ResultadoExecucao built from the raw response.
        ''' </summary>
        Public Function AprovaMedicao(Empresa As Integer, Contrato As String, CodMedicao As String, Usuario As String, Obra As String, departamento As String, cargo As String, codJustificativa As Integer, obsJustificativa As String) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\AprovaMedicao"
                Dim request As New Models.Medicao.AprovaMedicaoRequest()
                request.empresa = Empresa
                request.contrato = Contrato
                request.cod_medicao = CodMedicao
                request.usuario = Usuario
                request.obra = Obra
                request.departamento = departamento
                request.cargo = cargo
                request.cod_justificativa = codJustificativa
                request.obs_justificativa = obsJustificativa
                ' AddJsonBody is called right after the last assignment, so every field, including
                ' the justification pair, is in the attached body.
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same user and role fields as AprovaMedicao but without a justification. This model names
        ''' the measurement field medicao rather than cod_medicao.
        ''' </summary>
        Public Function AprovarMedicaoContratoWEB(empresa As Integer, contrato As String, medicao As String, usuario As String, obra As String, departamento As String, cargo As String) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\AprovarMedicaoContratoWEB"
                Dim request As New AprovarMedicaoContratoWEBRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.usuario = usuario
                request.obra = obra
                request.departamento = departamento
                request.cargo = cargo
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Forwards podeAprovarForaSequencia in the field spelled podeaprovarfora_sequencia. The
        ''' related models spell the same flag pode_aprovar_fora_sequencia and
        ''' pode_aprovarforasequencia, so each assignment must use its own model's name.
        ''' </summary>
        Public Function ValidaAprovacaoMedicao(Empresa As Integer, Contrato As String, CodMedicao As String, Usuario As String, Obra As String, departamento As String, cargo As String, podeAprovarForaSequencia As Boolean) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ValidaAprovacaoMedicao"
                Dim request As New Models.Medicao.ValidaAprovacaoMedicaoRequest()
                request.empresa = Empresa
                request.contrato = Contrato
                request.cod_medicao = CodMedicao
                request.usuario = Usuario
                request.obra = Obra
                request.departamento = departamento
                request.cargo = cargo
                request.podeaprovarfora_sequencia = podeAprovarForaSequencia
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Extends the fields of ValidaAprovacaoMedicao with validarUsuarioAprovou and
        ''' validarExcedenteMed, and names the measurement field codigo_medicao. Each flag is
        ''' forwarded unchanged, so turning one off only changes what the server is asked to check.
        ''' </summary>
        Public Function ValidarAprovacaoMedicaoContrato(Empresa As Integer, Contrato As String, CodMedicao As String,
                                                        Usuario As String, Obra As String, departamento As String,
                                                        cargo As String, podeAprovarForaSequencia As Boolean,
                                                        validarUsuarioAprovou As Boolean, validarExcedenteMed As Boolean) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ValidarAprovacaoMedicaoContrato"
                Dim request As New Models.Medicao.ValidarAprovacaoMedicaoContratoRequest()
                request.empresa = Empresa
                request.contrato = Contrato
                request.codigo_medicao = CodMedicao
                request.usuario = Usuario
                request.obra = Obra
                request.departamento = departamento
                request.cargo = cargo
                request.pode_aprovar_fora_sequencia = podeAprovarForaSequencia
                request.validar_usuario_aprovou = validarUsuarioAprovou
                request.validar_excedente_med = validarExcedenteMed
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends four keys and returns a ResultadoExecucao instead of rows, so the caller reads the
        ''' outcome from that result object and not from a DataSet.
        ''' </summary>
        Public Function ConsultarAprovacaoMedicaoPorUsuario(Empresa As Integer, Contrato As String, CodMedicao As String, Usuario As String) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarAprovacaoMedicaoPorUsuario"
                Dim request As New Models.Medicao.ConsultarAprovacaoMedicaoPorUsuarioRequest()
                request.empresa = Empresa
                request.contrato = Contrato
                request.codigo_medicao = CodMedicao
                request.usuario = Usuario

                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The whole DataTable is handed to the request's data_add before serialization. On 200 the
        ''' body is read as a JSON string array, so ["a","b"] yields two elements, while a literal
        ''' null body yields Nothing and an empty array yields zero elements.
        ''' </summary>
        Public Function AdicionarItemEmMedicaoAberta(dt As DataTable) As String()
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\AdicionarItemEmMedicaoAberta"

                Dim request As New Models.Medicao.AdicionarItemEmMedicaoAbertaRequest()
                ' The table must be fully populated before this call, because only what data_add
                ' receives here ends up in the request.
                request.data_add(dt)

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' acao is a Byte, so only 0 through 255 can be sent. Unlike most methods, this one checks
        ''' no status and returns response.Content for every reply, so the caller must tell an error
        ''' body from a success body itself.
        ''' </summary>
        Public Function GerarMedicao(dt As DataTable, acao As Byte) As String
            Try
                Resource = "Medicao\GerarMedicao"
                Dim request As New Models.Medicao.GerarMedicaoRequest()
                request.data_add(dt)
                request.acao = acao
                AddJsonBody(request)
                ' response is declared inside Try here. It is the only method in this class that
                ' neither tests the status nor delegates to WebApiException.
                Dim response As RestSharp.RestResponse = req.Execute(Me)
                Return response.Content
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the 200 body parsed as an Integer, so a body of 7 yields 7. Several methods
        ''' below take the measurement number as Short, so a value above 32767 cannot be passed to
        ''' them without an overflow on conversion.
        ''' </summary>
        Public Function BuscarNumeroProximaMedicao(codEmpresa As Integer, codContrato As Integer) As Integer
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\BuscarNumeroProximaMedicao"
                Dim request As New Models.Medicao.BuscarNumeroProximaMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_contrato = codContrato
                AddJsonBody(request)
                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes no arguments and attaches no body: only Resource is set before Execute, and a 200
        ''' reply is turned into a DataSet.
        ''' </summary>
        Public Function ConsultarMunicipioPrestServicoAtivos() As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarMunicipioPrestServicoAtivos"

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' empresa is a Short, which limits company codes to -32768 through 32767 at the call site.
        ''' The result is a ResultadoExecucao built from the status and response.
        ''' </summary>
        Public Function VerificarSeContratoAprovado(empresa As Short, contrato As Integer) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\VerificarSeContratoAprovado"
                Dim request As New Models.Medicao.VerificarSeContratoAprovadoRequest()
                request.empresa = empresa
                request.contrato = contrato
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends empresa, contrato and codMedicao as numbers, with the measurement key named
        ''' codigo_medicao, and returns the 200 body as a DataSet.
        ''' </summary>
        Public Function ConsultarFornecedoresMedicao(empresa As Short, contrato As Integer, codMedicao As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarFornecedoresMedicao"
                Dim request As New Models.Medicao.ConsultarFornecedoresMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.codigo_medicao = codMedicao
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Filters by a numeric status and a login. Which numbers are valid statuses is decided by
        ''' the server, since the value is forwarded unchanged.
        ''' </summary>
        Public Function ConsultarMedicoesGeradasPorStatus(statusMed As Integer, loginUsu As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarMedicoesGeradasPorStatus"
                Dim request As New ConsultarMedicoesGeradasPorStatusRequest()
                request.status_med = statusMed
                request.login_usu = loginUsu

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Combines scalar keys with an item table passed through itens_medicao_add. enumAcao is an
        ''' Integer here, while GerarMedicao takes its action as a Byte, so values above 255 fit
        ''' this method but not that one.
        ''' </summary>
        Public Function ValidarGravarMedicao(empresa As Integer, contrato As Integer, obra As String, codigoMedicao As Integer, codigoFornecedorMedicao As Integer, itensMedicao As DataTable, enumAcao As Integer) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ValidarGravarMedicao"

                Dim request As New Models.Medicao.ValidarGravarMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.obra = obra
                request.codigo_medicao = codigoMedicao
                request.codigo_fornecedor_medicao = codigoFornecedorMedicao
                ' The item table goes through the model's own add method instead of a plain
                ' assignment, the same way the DataTable-based methods below hand over their
                ' tables.
                request.itens_medicao_add(itensMedicao)
                request.enum_acao = enumAcao

                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns an Integer rather than a Boolean, so a body of 1 yields 1. What each number
        ''' means is decided by the server, and this method passes it on unchanged.
        ''' </summary>
        Public Function VerificarSeUltimaMedicaoContrato(empresa As Short, contrato As Integer) As Integer
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\VerificarSeUltimaMedicaoContrato"
                Dim request As New Models.Medicao.VerificarSeUltimaMedicaoContratoRequest()
                request.empresa = empresa
                request.contrato = contrato
                AddJsonBody(request)

                response = req.Execute(Me)
                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Parses the 200 body as a JSON Boolean, so true yields True and false yields False. A
        ''' body that is not a JSON Boolean makes DeserializeObject raise, and the exception
        ''' propagates through the rethrow.
        ''' </summary>
        Public Function MedicaoPossuiAprovacoes(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As Boolean
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\MedicaoPossuiAprovacoes"
                Dim request As New Models.Medicao.MedicaoPossuiAprovacoesRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao

                AddJsonBody(request)
                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Uses the codigo_-prefixed field names and returns the 200 body as an Integer, so a body
        ''' of 4 yields 4.
        ''' </summary>
        Public Function RetornarMaiorMedicaoAbertaPorContrato(codEmpresa As Integer, codContrato As Integer) As Integer
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarMaiorMedicaoAbertaPorContrato"
                Dim request As New Models.Medicao.RetornarMaiorMedicaoAbertaPorContratoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_contrato = codContrato

                AddJsonBody(request)
                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the three numeric keys and returns the reply as a DataSet. The same request shape
        ''' serves RetornarAdiantamentosMedicao and ConsultarDescontoMedicao, with only the model
        ''' type and endpoint changing.
        ''' </summary>
        Public Function ConsultarAdiantamentosComSaldoParaMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarAdiantamentosComSaldoParaMedicao"
                Dim request As New Models.Medicao.ConsultarAdiantamentosComSaldoParaMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao

                AddJsonBody(request)
                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same keys and result handling as ConsultarAdiantamentosComSaldoParaMedicao; only the
        ''' endpoint and model type differ.
        ''' </summary>
        Public Function RetornarAdiantamentosMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarAdiantamentosMedicao"
                Dim request As New Models.Medicao.RetornarAdiantamentosMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao

                AddJsonBody(request)
                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same three numeric keys as the two queries above, sent to a different endpoint, with the
        ''' rows returned as a DataSet.
        ''' </summary>
        Public Function ConsultarDescontoMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarDescontoMedicao"
                Dim request As New Models.Medicao.ConsultarDescontoMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao

                AddJsonBody(request)
                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns an Integer, while inserirDescontoMedicao and DeletarDescontoMedicao take
        ''' numDescMed as Short. A value above 32767 taken from here therefore overflows when
        ''' narrowed for those calls.
        ''' </summary>
        Public Function RetornarIdProximoDescMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As Integer
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarIdProximoDescMedicao"
                Dim request As New Models.Medicao.RetornarIdProximoDescMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' A Sub, so success is silent and failure reaches the caller only as an exception. medicao
        ''' and numDescMed are Short, tipoDesc and calcDesc are Byte (0 to 255), and codMedOrigem is
        ''' a full Integer even though the measurement itself is Short.
        ''' </summary>
        Public Sub inserirDescontoMedicao(
            empresa As Short,
            contrato As Integer,
            medicao As Short,
            numDescMed As Short,
            tipoDesc As Byte,
            obsDesc As String,
            valorDesc As Double,
            calcDesc As Byte,
            codMedOrigem As Integer
        )
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\inserirDescontoMedicao"

                Dim request As New InserirDescontoMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.num_desc_med = numDescMed
                request.tipo_desc = tipoDesc
                request.obs_desc = obsDesc
                request.valor_desc = valorDesc
                request.calc_desc = calcDesc
                request.cod_med_origem = codMedOrigem
                AddJsonBody(request)

                ' The body of a successful reply is never read; only the status decides the
                ' outcome.
                response = req.Execute(Me)

                ' Any status other than 200 raises, even when the body is empty.
                If (response.StatusCode <> Net.HttpStatusCode.OK) Then

                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Takes the same four key fields as inserirDescontoMedicao but none of the discount data.
        ''' Like the insert it returns nothing and signals failure only by throwing.
        ''' </summary>
        Public Sub DeletarDescontoMedicao(empresa As Short, contrato As Integer, medicao As Short, numDescMed As Short)
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\DeletarDescontoMedicao"
                Dim request As New DeletarDescontoMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.num_desc_med = numDescMed
                AddJsonBody(request)

                response = req.Execute(Me)

                ' Any status other than 200 raises, even when the body is empty.
                If (response.StatusCode <> Net.HttpStatusCode.OK) Then

                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' formatoPreco is forwarded as text and statusMedicao as a Byte. The 200 body is parsed as
        ''' a Double, so 1250.75 yields 1250.75.
        ''' </summary>
        Public Function calcularValorAcrescimo(empresa As Short, contrato As Integer, medicao As Integer, statusMedicao As Byte, formatoPreco As String) As Double
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\calcularValorAcrescimo"
                Dim request As New calcularValorAcrescimoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.status_medicao = statusMedicao
                request.formato_preco = formatoPreco
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Double)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same parameters, types and result handling as calcularValorAcrescimo; only the model
        ''' type and endpoint differ.
        ''' </summary>
        Public Function calcularValorDesconto(empresa As Short, contrato As Integer, medicao As Integer, statusMedicao As Byte, formatoPreco As String) As Double
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\calcularValorDesconto"
                Dim request As New calcularValorDescontoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.status_medicao = statusMedicao
                request.formato_preco = formatoPreco
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Double)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Parses the 200 body as a JSON array of numbers, so [10.0, 5.5] yields a two-element
        ''' Double array and null yields Nothing. Which element holds which amount is set by the
        ''' server's reply; this method does not reorder or label them.
        ''' </summary>
        Public Function CalcularDescontosEAcrescimos(empresa As Short, contrato As Integer, medicao As Integer, statusMedicao As Byte, formatoPreco As String) As Double()
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\CalcularDescontosEAcrescimos"
                Dim request As New CalcularDescontosEAcrescimosRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.status_medicao = statusMedicao
                request.formato_preco = formatoPreco
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Double())(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The 200 body must be a JSON string literal. A quoted "A" is unwrapped to A, while a bare
        ''' unquoted word fails to parse, and DeserializeObject raises.
        ''' </summary>
        Public Function ConsultarStatusContratoMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarStatusContratoMedicao"
                Dim request As New Models.Medicao.ConsultarStatusContratoMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' tipoPerm is a Byte and the result is parsed as a JSON string, so the same quoted-literal
        ''' rule as ConsultarStatusContratoMedicao applies.
        ''' </summary>
        Public Function ValidarPemissao(codEmpresa As Integer, codObra As String, tipoPerm As Byte) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ValidarPemissao"
                Dim request As New Models.Medicao.ValidarPemissaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                request.tipo_perm = tipoPerm
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The rows to process arrive as a DataTable handed to data_add, and the price format
        ''' string travels next to them. The outcome is returned as a ResultadoExecucao rather than
        ''' thrown.
        ''' </summary>
        Public Function EfetivaExclusaoItensMedicao(dt As DataTable, formatoPreco As String) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\EfetivaExclusaoItensMedicao"
                Dim request As New Models.Medicao.EfetivaExclusaoItensMedicaoRequest()
                request.data_add(dt)
                request.formato_preco = formatoPreco
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same body shape as EfetivaExclusaoItensMedicao, though the model type is named
        ''' AtualizarAcompItensMedicaoRequest rather than after this method.
        ''' </summary>
        Public Function AtualizarAcompDosItensDaMedicao(dt As DataTable, formatoPreco As String) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\AtualizarAcompDosItensDaMedicao"
                Dim request As New Models.Medicao.AtualizarAcompItensMedicaoRequest()
                request.data_add(dt)
                request.formato_preco = formatoPreco
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same Short company and Integer contract keys as VerificarSeContratoAprovado, sent to a
        ''' different endpoint, with the outcome returned as a ResultadoExecucao.
        ''' </summary>
        Public Function VerificarSeContratoAtual(empresa As Short, contrato As Integer) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\VerificarSeContratoAtual"
                Dim request As New Models.Medicao.VerificarSeContratoAtualRequest()
                request.empresa = empresa
                request.contrato = contrato
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the key fields, the user and two format strings, and passes the item table through
        ''' dados_itens_med_add.
        ''' </summary>
        Public Function GravarItemMedicao(empresa As Short, obra As String, contrato As Integer, medicao As Short, dadosItensMed As DataTable, formatQtde As String, formatPreco As String, usuario As String) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\GravarItemMedicao"

                ' A New without parentheses calls the same parameterless constructor as New with
                ' ().
                Dim request As New GravarItemMedicaoRequest
                request.empresa = empresa
                request.obra = obra
                request.contrato = contrato
                request.medicao = medicao
                request.dados_itens_med_add(dadosItensMed)
                request.format_qtde = formatQtde
                request.format_preco = formatPreco
                request.usuario = usuario

                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' dadosAdiantamentosMedicaoJson is already JSON text placed in a field assigned from a
        ''' String. A JSON serializer writes such a value as one quoted, escaped string inside the
        ''' outer body, not as nested objects. The reply is parsed as a JSON string literal.
        ''' </summary>
        Public Function ExcluirAdiantamentoMedicao(codEmpresa As Short, codObra As String, codContrato As Integer, codMedicao As Short, dadosAdiantamentosMedicaoJson As String) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ExcluirAdiantamentoMedicao"
                Dim request As New Models.Medicao.ExcluirAdiantamentoMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao
                request.dados_adiantamentosmedicaojson = dadosAdiantamentosMedicaoJson
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same body and reply handling as ExcluirAdiantamentoMedicao; only the endpoint and model
        ''' type differ.
        ''' </summary>
        Public Function AlterarAdiantamentoMedicao(codEmpresa As Short, codObra As String, codContrato As Integer, codMedicao As Short, dadosAdiantamentosMedicaoJson As String) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\AlterarAdiantamentoMedicao"
                Dim request As New Models.Medicao.AlterarAdiantamentoMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao
                request.dados_adiantamentosmedicaojson = dadosAdiantamentosMedicaoJson
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the advance from scalar arguments instead of a JSON string. valorAdiant is a
        ''' Double, contratoVincPorItem a Boolean and tipoDistribuicao a Byte (0 to 255). The 200
        ''' body is unwrapped from a JSON string literal.
        ''' </summary>
        Public Function InserirAdiantamentoMedicao(codEmpresa As Short, codObra As String, codContrato As Integer, codMedicao As Short, numProc As Integer, numAdiantamento As Integer, valorAdiant As Double, contratoVincPorItem As Boolean, tipoDistribuicao As Byte) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\InserirAdiantamentoMedicao"

                Dim request As New Models.Medicao.InserirAdiantamentoMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_obra = codObra
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao
                request.num_proc = numProc
                request.num_adiantamento = numAdiantamento
                request.valor_adiant = valorAdiant
                request.contrato_vincporitem = contratoVincPorItem
                request.tipo_distribuicao = tipoDistribuicao
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The only method here that returns a single DataTable. The 200 body goes to
        ''' JsonConvertCustom.DeserializeDataTable instead of DeserializeDataSet.
        ''' </summary>
        Public Function BuscarDptoCargoUsr(usuario As String) As DataTable
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\BuscarDptoCargoUsr"
                Dim request As New Models.Medicao.BuscarDptoCargoUsrRequest
                request.usuario = usuario
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataTable(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends only the company code as a Short and hands the reply to CriarResultadoExecucao
        ''' without checking the status.
        ''' </summary>
        Public Function verificarMultiplasAprovacoesEmp(empresa As Short) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\verificarMultiplasAprovacoesEmp"
                Dim request As New Models.Medicao.verificarMultiplasAprovacoesEmpRequest()
                request.empresa = empresa
                AddJsonBody(request)

                response = req.Execute(Me)
                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Parses the 200 body as a JSON Boolean, the same way MedicaoPossuiAprovacoes does, but
        ''' takes Short company and measurement keys and a user.
        ''' </summary>
        Public Function VerificaAprovacaoUsuario(empresa As Short, contrato As Integer, medicao As Short, usuario As String) As Boolean
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\VerificaAprovacaoUsuario"
                Dim request As New VerificaAprovacaoUsuarioRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.usuario = usuario

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Forwards the two flags in the fields spelled pode_aprovarforasequencia and
        ''' validar_excedentemed, which differ from the spellings in
        ''' ValidarAprovacaoMedicaoContrato, so each model's own names must be used.
        ''' </summary>
        Public Function ValidarDesaprovacaoMedicao(empresa As Integer, contrato As String, medicao As String, usuario As String, obra As String, departamento As String, cargo As String, podeAprovarForaSequencia As Boolean, validarExcedenteMed As Boolean) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ValidarDesaprovacaoMedicao"
                Dim request As New ValidarDesaprovacaoMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.usuario = usuario
                request.obra = obra
                request.departamento = departamento
                request.cargo = cargo
                request.pode_aprovarforasequencia = podeAprovarForaSequencia
                request.validar_excedentemed = validarExcedenteMed
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ExcluirMedicao(codEmpresa As Integer, codObra As String, codContrato As Integer, codMedicao As Integer) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ExcluirDadosMedicao"
                Dim request As New Models.Medicao.ExcluirMedicaoRequest()

                ' This model uses PascalCase names (Empresa, Contrato, NumeroMedicao), unlike the
                ' lowercase or snake_case fields of the other models.
                request.Empresa = codEmpresa
                request.Contrato = codContrato
                request.NumeroMedicao = codMedicao
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes one Integer company code, while verificarMultiplasAprovacoesEmp takes a Short. The
        ''' reply is handled by CriarResultadoExecucao.
        ''' </summary>
        Public Function VerificarControleEmpAprovDeptoMedicao(empresa As Integer) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\VerificarControleEmpAprovDeptoMedicao"
                Dim request As New Models.Medicao.VerificarControleEmpAprovDeptoMedicaoRequest()
                request.empresa = empresa
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Parses the 200 body as a Double, so 300.5 yields 300.5. The same three numeric keys as
        ''' the advance and discount queries are sent.
        ''' </summary>
        Public Function RetornarValorExcedenteMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As Double
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarValorExcedenteMedicao"
                Dim request As New Models.Medicao.RetornarValorExcedenteMedicaoRequest()
                request.codigo_empresa = codEmpresa
                request.codigo_contrato = codContrato
                request.codigo_medicao = codMedicao
                AddJsonBody(request)
                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Double)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Narrows the query to one item with servico as text and item as an Integer, while
        ''' contrato and medicao are strings. Rows come back as a DataSet.
        ''' </summary>
        Public Function ConsultarAcompanhamentoPorItemMedicao(empresa As Integer, contrato As String, medicao As String, servico As String, item As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarAcompanhamentoPorItemMedicao"

                Dim request As New ConsultarAcompanhamentoPorItemMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.servico = servico
                request.item = item

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes the same parameters and model field names as AprovarMedicaoContratoWEB, sent to
        ''' the opposite endpoint, with the outcome returned as a ResultadoExecucao.
        ''' </summary>
        Public Function DesaprovarMedicao(empresa As Integer, contrato As String, medicao As String, usuario As String, obra As String, departamento As String, cargo As String) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\DesaprovarMedicao"
                Dim request As New DesaprovarMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.usuario = usuario
                request.obra = obra
                request.departamento = departamento
                request.cargo = cargo
                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends only company and contract. Unlike the per-measurement queries, no measurement key
        ''' is included, and the rows come back as a DataSet.
        ''' </summary>
        Public Function ConsultarValoresExcedenteMedicao(empresa As Integer, contrato As Integer) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarValoresExcedenteMedicao"

                Dim request As New Models.Medicao.ConsultarValoresExcedenteMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' valorInserirMedicao travels as a Double in valor_inserirmedicao, and the outcome is
        ''' returned as a ResultadoExecucao without a status check here.
        ''' </summary>
        Public Function ValidarValoresExcedenteMedicao(empresa As Integer, contrato As Integer, medicao As Integer, valorInserirMedicao As Double) As Models.ResultadoExecucao
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ValidarValoresExcedenteMedicao"

                Dim request As New ValidarValoresExcedenteMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao
                request.valor_inserirmedicao = valorInserirMedicao

                AddJsonBody(request)

                response = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(response.StatusCode, response)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same string keys as ConsultaItensMedicaoComAdiantamentoPorItem, without the servico and
        ''' item filters of ConsultarAcompanhamentoPorItemMedicao. Rows come back as a DataSet.
        ''' </summary>
        Public Function ConsultarAcompanhamentoPorMedicao(empresa As Integer, contrato As String, medicao As String) As DataSet
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ConsultarAcompanhamentoPorMedicao"

                Dim request As New ConsultarAcompanhamentoPorMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Parses the 200 body as a Byte, so 2 yields 2. A number outside 0 to 255 cannot be
        ''' converted, and DeserializeObject raises.
        ''' </summary>
        Public Function RetornarStatusMedicao(empresa As Integer, contrato As String, medicao As String) As Byte
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarStatusMedicao"

                Dim request As New RetornarStatusMedicaoRequest()
                request.empresa = empresa
                request.contrato = contrato
                request.medicao = medicao

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Byte)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends codUsuario along with the current values of codDepto and codCargo. On 200 the
        ''' body, unwrapped from a JSON string literal, is written back through the ByRef codCargo,
        ''' replacing the caller's variable.
        ''' </summary>
        Public Sub RetornarDeptoCargoUsuario(codUsuario As String, ByRef codDepto As String, ByRef codCargo As String)
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarDeptoCargoUsuario"

                Dim request As New Models.Medicao.RetornarDeptoCargoUsuarioRequest()
                request.codigo_usuario = codUsuario
                request.codigo_depto = codDepto
                request.codigo_cargo = codCargo

                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    ' Because codCargo is ByRef, this assignment changes the variable the caller
                    ' passed, not a local copy.
                    codCargo = Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Takes a ready-made request model instead of building one, and returns the 200 body
        ''' unparsed. A quoted JSON string therefore keeps its quotes, unlike the
        ''' DeserializeObject(Of String) methods above.
        ''' </summary>
        Public Function ContarMedicoes(request As Models.Medicao.ContaMedicoesPendentesRequest) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\ContarMedicoes"
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the caller's model as the body and returns the raw 200 text, leaving all parsing
        ''' to the caller.
        ''' </summary>
        Public Function RetornarMedicoes(request As Models.Medicao.RetornarMedicoesRequest) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarMedicoes"
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the caller's multi-company model unchanged and returns the raw 200 text. Any other
        ''' status throws.
        ''' </summary>
        Public Function RetornarMedicoesMultiplasEmpresas(request As Models.Medicao.RetornarMedicoesMultiplasEmpresasRequest) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarMedicoesMultiplasEmpresas"
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reuses ConsultaItensMedicoesPendentesRequest, the model that
        ''' ConsultaItensMedicoesPendentes fills itself, but returns the raw text instead of a
        ''' DataSet.
        ''' </summary>
        Public Function RetornarItensMedicao(request As Models.Medicao.ConsultaItensMedicoesPendentesRequest) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarItensMedicao"
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Shares ConsultaAprovacaoMedicaoRequest with RetornarDetalhesMedicao. Only the endpoint
        ''' distinguishes the two, and both return the raw 200 text.
        ''' </summary>
        Public Function RetornarAprovacaoMedicao(request As Models.Medicao.ConsultaAprovacaoMedicaoRequest) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarAprovacaoMedicao"
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same model and handling as RetornarAprovacaoMedicao, sent to a different endpoint.
        ''' </summary>
        Public Function RetornarDetalhesMedicao(request As Models.Medicao.ConsultaAprovacaoMedicaoRequest) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\RetornarDetalhesMedicao"
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends the caller's batch approval model and returns the raw 200 text. Unlike
        ''' AprovaMedicao, success is not wrapped in a ResultadoExecucao, and any other status
        ''' throws.
        ''' </summary>
        Public Function AprovarMedicoes(request As Models.Medicao.AprovaMedicoesRequest) As String
            Dim response As RestSharp.RestResponse = Nothing

            Try
                Resource = "Medicao\AprovarMedicoes"
                AddJsonBody(request)

                response = req.Execute(Me)

                If (response.StatusCode = Net.HttpStatusCode.OK) Then
                    Return response.Content
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
