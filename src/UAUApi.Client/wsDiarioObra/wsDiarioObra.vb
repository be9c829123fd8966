' Client calls for the construction-diary endpoints of a web API. Each public method sets the
' inherited Resource path, copies its arguments into a request model and attaches it as the JSON
' body of this same object. It then hands the object to the inherited req member's Execute. A 200
' response is parsed into a String, Integer, Boolean or DataSet; any other status goes to
' WebApiException.CriarException, which builds the exception that is thrown. Because Resource and
' the body sit on the instance itself, every call writes to state held by the object rather than
' by a local request.
Imports RestSharp
Imports RestSharp.Serializers
Imports Newtonsoft
Imports Newtonsoft.Json
Imports UAUApi.Models
Imports UAUApi.Models.DiarioObra

Namespace wsDiarioObra
    Public Class wsDiarioObra
        Inherits UAUApiServRequest

#Region "Construtores"
        ''' <summary>
        ''' Only forwards the server address and token to the base class; Resource and the body are
        ''' supplied later, by each method at call time.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub
#End Region

#Region "Métodos públicos API SERVER WEB - Diário De Obra"

        Public Function GravarDiarioObra(Empresa As Integer, Obra As String, DataDiario As Date, StatusDiario As Integer, UsuarioCad As String) As String
            Dim response As RestResponse = Nothing

            Try

                ' Resource is overwritten at the start of every call, so it always holds the path
                ' of the method most recently invoked on this instance.
                Me.Resource = "DiarioObra\GravarDiarioObra"

                Dim request As New GravarDiarioObraRequest

                request.empresa = Empresa
                request.obra = Obra
                request.data_diario = DataDiario
                request.status_diario = StatusDiario
                request.usuario_cad = UsuarioCad


                ' The model becomes the JSON body of this instance, and the instance itself is
                ' what req.Execute sends; nothing is sent until Execute runs.
                Me.AddJsonBody(request)
                response = req.Execute(Me)


                ' Only 200 counts as success; any other code goes to the exception branch,
                ' including other 2xx codes such as 201 or 204.
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The body is read as a JSON string literal, so a body of "abc" in quotes
                    ' yields abc, and a JSON null yields Nothing. Bare unquoted text is not valid
                    ' JSON, so JsonConvert throws and that error propagates.
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    ' CriarException receives the whole response, so both status and content are
                    ' available to it. The exception it returns is thrown here, caught just below
                    ' and rethrown unchanged.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                ' A bare Throw rethrows the current exception with its original stack trace.
                ' Callers therefore see either the WebApiException from the else branch or
                ' whatever the body attachment, execution or deserialization raised.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Only the diary number and the new status are sent; on 200 the String result is the JSON
        ''' string the server returned.
        ''' </summary>
        Public Function AtualizarDiarioObra(Numero As Integer, StatusDiario As Integer) As String
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\AtualizarDiarioObra"

                Dim request As New AtualizarDiarioObraRequest

                request.numero = Numero
                request.status_diario = StatusDiario

                Me.AddJsonBody(request)
                response = req.Execute(Me)


                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The diary to remove is identified by number alone, and the outcome comes back as a JSON
        ''' string rather than a Boolean.
        ''' </summary>
        Public Function ExcluirDiarioObra(Numero As Integer) As String
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\ExcluirDiarioObra"

                Dim request As New ExcluirDiarioObraRequest

                request.numero = Numero

                Me.AddJsonBody(request)
                response = req.Execute(Me)


                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' CodigoEmpresa is a Short here, while GravarDiarioObra takes the company as Integer.
        ''' Company codes above 32767 therefore cannot be passed to this query.
        ''' </summary>
        Public Function ConsultarDadosDiariosDeObra(CodigoEmpresa As Short, CodigoObra As String, Status As String) As DataSet
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\ConsultarDadosDiariosDeObra"

                Dim request As New ConsultarDadosDiariosDeObraRequest

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                request.status = Status

                Me.AddJsonBody(request)
                response = req.Execute(Me)


                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' On 200 the raw body goes to JsonConvertCustom.DeserializeDataSet, which
                    ' builds the returned DataSet from it. No deserialization is done in this
                    ' method.
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The lookup key is company, work code and date, the same three values GravarDiarioObra
        ''' sends when creating a diary.
        ''' </summary>
        Public Function RetornarNumeroDiario(CodigoEmpresa As Short, CodigoObra As String, DataDiario As Date) As Integer
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\RetornarNumeroDiario"

                Dim request As New RetornarNumeroDiarioRequest

                request.codigo_empresa = CodigoEmpresa
                request.codigo_obra = CodigoObra
                request.data_diario = DataDiario

                Me.AddJsonBody(request)
                response = req.Execute(Me)


                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The body must be a JSON number. A body of 42 returns 42, and a number
                    ' outside the Integer range makes JsonConvert throw.
                    Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The whole file is held in memory: the byte array sits on the model inside the same JSON
        ''' body as its name, the diary number and the user. The request size therefore grows with
        ''' the file.
        ''' </summary>
        Public Sub VincularArquivoAoDiarioObra(arquivo As Byte(), nomeArquivo As String, numDiario As Integer, usuario As String)
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\VincularArquivoAoDiarioObra"

                Dim request As New VincularArquivoAoDiarioObraRequest

                request.arquivo = arquivo
                request.nome_arquivo = nomeArquivo
                request.num_diario = numDiario
                request.usuario = usuario

                Me.AddJsonBody(request)
                ' A successful response is not read at all, so the body of a 200 is ignored.
                response = req.Execute(Me)


                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> Net.HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Only the description is sent. Linking an occurrence to a diary is done by
        ''' GravarOcorrenciaDiarioObra, which takes both a diary number and an occurrence number.
        ''' </summary>
        Public Function GravarOcorrenciaObra(Descricao As String) As Boolean
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\GravarOcorrenciaObra"

                Dim request As New GravarOcorrenciaObraRequest
                request.descricao = Descricao


                Me.AddJsonBody(request)
                response = req.Execute(Me)


                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The body is read as a JSON boolean. A 200 carrying false returns False
                    ' instead of raising, so callers must check the value as well as catch
                    ' exceptions.
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        Public Function AtualizarOcorrenciaObra(NumOco As Integer, Descricao As String) As Boolean
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\AtualizarOcorrenciaObra"

                Dim request As New AtualizarOcorrenciaObraRequest

                ' The occurrence key goes into num_oco here, while ExcluirOcorrenciaObra and the
                ' diary-link models use numero_oco. Each model's own property must be set.
                request.num_oco = NumOco
                request.descricao = Descricao

                Me.AddJsonBody(request)
                response = req.Execute(Me)


                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ExcluirOcorrenciaObra(NumeroOco As Integer) As Boolean
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\ExcluirOcorrenciaObra"

                Dim request As New ExcluirOcorrenciaObraRequest

                ' This model names the key numero_oco, unlike the num_oco used by the update and
                ' key-lookup models.
                request.numero_oco = NumeroOco

                Me.AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Unlike every other method here, no model or body is attached; only Resource is set
        ''' before execution.
        ''' </summary>
        Public Function ConsultarOcorrenciasGeral() As DataSet
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\ConsultarOcorrenciasGeral"

                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' A DataSet is returned even though a single key is queried; the caller reads the row from
        ''' the tables the body describes.
        ''' </summary>
        Public Function ConsultarOcorrenciaObraChave(NumOco As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\ConsultarOcorrenciaObraChave"

                Dim request As New ConsultarOcorrenciaObraChaveRequest
                request.num_oco = NumOco

                Me.AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes the same diary and occurrence pair as VerificarExisteOcorrenciaDiario and
        ''' ExcluirOcorrenciaDiarioObra, and adds a reason in motivo.
        ''' </summary>
        Public Function GravarOcorrenciaDiarioObra(NumeroDiario As Integer, NumeroOco As Integer, Motivo As String) As Boolean
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\GravarOcorrenciaDiarioObra"

                Dim request As New GravarOcorrenciaDiarioObraRequest

                request.numero_diario = NumeroDiario
                request.numero_oco = NumeroOco
                request.motivo = Motivo
                Me.AddJsonBody(request)
                response = req.Execute(Me)


                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The diary number goes into the model's numero field, not the numero_diario field used by
        ''' the other diary-occurrence calls.
        ''' </summary>
        Public Function ConsultarOcorrenciaDiarioObra(Numero As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\ConsultarOcorrenciaDiarioObra"

                Dim request As New ConsultarOcorrenciaDiarioObraRequest
                request.numero = Numero

                Me.AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' A 200 with false means the server answered without a match; only non-200 codes raise.
        ''' </summary>
        Public Function VerificarExisteOcorrenciaDiario(NumeroDiario As Integer, NumeroOco As Integer) As Boolean
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\VerificarExisteOcorrenciaDiario"

                Dim request As New VerificarExisteOcorrenciaDiarioRequest
                request.numero_diario = NumeroDiario
                request.numero_oco = NumeroOco

                Me.AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Both numbers are required, so a single link is targeted. ExcluirTodasOcorrenciasDiario
        ''' below takes the diary number alone.
        ''' </summary>
        Public Function ExcluirOcorrenciaDiarioObra(NumeroDiario As Integer, NumeroOco As Integer) As Boolean
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\ExcluirOcorrenciaDiarioObra"

                Dim request As New ExcluirOcorrenciaDiarioObraRequest
                request.numero_diario = NumeroDiario
                request.numero_oco = NumeroOco
                Me.AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Only numero_diario is sent, with no occurrence number, so the request is scoped by the
        ''' diary alone.
        ''' </summary>
        Public Function ExcluirTodasOcorrenciasDiario(NumeroDiario As Integer) As Boolean
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "DiarioObra\ExcluirTodasOcorrenciasDiario"

                Dim request As New ExcluirTodasOcorrenciasDiarioRequest
                request.numero_diario = NumeroDiario

                Me.AddJsonBody(request)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region


    End Class
End Namespace
