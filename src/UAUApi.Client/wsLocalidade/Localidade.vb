' Wraps the server's Localidade routes with one method per route. Each method builds a request
' model from its arguments, adds it as the JSON body and decodes the reply. Every method keeps the
' same order: set Resource, add the body (ConsultarNacionalidades sends none), execute through req
' with the instance itself as the request, then deserialize only a 200 reply. Most routes return a
' DataSet through JsonConvertCustom, while ConsultarNacao returns a plain JSON string. Any non-200
' status becomes the exception built by WebApiException.CriarException.
Imports System.Net
Imports RestSharp
Imports UAUApi.Client.wsLocalidade
Imports UAUApi.Models
Imports System.Data

Namespace wsLocalidade
    Public Class Localidade
        Inherits UAUApiServRequest
        ''' <summary>
        ''' Hands the server address and token to UAUApiServRequest, which supplies the req,
        ''' Resource and AddJsonBody used by every method below.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub
        ''' <summary>
        ''' The three filters are copied into estado, cidade and nacao without being checked or
        ''' trimmed, so Nothing or empty strings are passed on for the route to interpret.
        ''' </summary>
        Function ConsultarCidades(ByVal strUF As String, ByVal strCidade As String, ByVal strNacao As String) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarCidades"
                Dim body1 As New Models.Localidade.ConsultarCidadesRequest
                body1.estado = strUF
                body1.cidade = strCidade
                body1.nacao = strNacao
                MyBase.AddJsonBody(body1)
                ' The instance itself is the request handed to req.Execute, so the Resource and
                ' body set just above are what gets sent.
                response = req.Execute(Me)
                ' Only 200 counts as success; a 201, a 204 or any other code also goes to
                ' CriarException.
                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function
        ''' <summary>
        ''' The enumeration value travels as enumat_inat, and its form in the JSON is decided by the
        ''' serializer behind AddJsonBody.
        ''' </summary>
        Function ConsultarNaturalidades(ByVal EnumAtInat As Models.Localidade.EnumAtInatCidade) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarNaturalidades"
                Dim body1 As New Models.Localidade.ConsultarNaturalidadesRequest
                body1.enumat_inat = EnumAtInat
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' The description in strDescUF is sent in the estado field, the same field that
        ''' ConsultarCidades fills with strUF.
        ''' </summary>
        Function ConsultarUnidadeFederativa(ByVal strDescUF As String) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarUnidadeFederativa"
                Dim body1 As New Models.Localidade.ConsultarUnidadeFederativaRequest
                body1.estado = strDescUF
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' Any mix of the five arguments may be filled; all of them are copied into the cep, logr,
        ''' bairro, cidade and estado fields with no checks, so handling the blank ones is left to
        ''' the route.
        ''' </summary>
        Function ConsultarCEP(ByVal strCEP As String, ByVal strLogr As String, ByVal strBairro As String, ByVal strCid As String, ByVal strUF As String) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarCEP"
                Dim body1 As New Models.Localidade.ConsultarCEPRequest
                body1.cep = strCEP
                body1.logr = strLogr
                body1.bairro = strBairro
                body1.cidade = strCid
                body1.estado = strUF
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' bytTipoBusca and strCodBusca are sent as tipo_busca and cod_busca; because the first is
        ''' a Byte, tipo_busca stays within 0 to 255.
        ''' </summary>
        Function ConsultarNacao(ByVal bytTipoBusca As Byte, ByVal strCodBusca As String) As String
            Dim objResult As String
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarNacao"
                Dim body1 As New Models.Localidade.ConsultarNacaoRequest
                body1.tipo_busca = bytTipoBusca
                body1.cod_busca = strCodBusca
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    ' Unlike the DataSet queries, the 200 body here is read as a JSON string value
                    ' by Newtonsoft's JsonConvert, and a JSON null yields Nothing.
                    objResult = Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' This is the only route here that is called with no body, so Resource alone selects the
        ''' query.
        ''' </summary>
        Function ConsultarNacionalidades() As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarNacionalidades"
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' Selects by the city number num_cid rather than by name as ConsultarCidades does; zero or
        ''' negative numbers are not rejected here.
        ''' </summary>
        Function ConsultarBairro(ByVal NumCid As Integer) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarBairro"
                Dim body1 As New Models.Localidade.ConsultarBairroRequest
                body1.num_cid = NumCid
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' Sends only tipo_imovel, and the integer is not range-checked before it is sent.
        ''' </summary>
        Function ConsultarUfImovel(ByVal TipoImovel As Integer) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarUfImovel"
                Dim body1 As New Models.Localidade.ConsultarUfImovelRequest
                body1.tipo_imovel = TipoImovel
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' Combines the estado filter of ConsultarCidades with the tipo_imovel filter of
        ''' ConsultarUfImovel in one request.
        ''' </summary>
        Function ConsultarCidadesUfImovel(ByVal UF As String, ByVal TipoImovel As Integer) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarCidadesUfImovel"
                Dim body1 As New Models.Localidade.ConsultarCidadesUfImovelRequest
                body1.estado = UF
                body1.tipo_imovel = TipoImovel
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' Pairs the num_cid used by ConsultarBairro with tipo_imovel in one request.
        ''' </summary>
        Function ConsultarBairroUfImovel(ByVal NumCid As Integer, ByVal TipoImovel As Integer) As DataSet
            Dim objResult As DataSet
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Localidade\ConsultarBairroUfImovel"
                Dim body1 As New Models.Localidade.ConsultarBairroUfImovelRequest
                body1.num_cid = NumCid
                body1.tipo_imovel = TipoImovel
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

    End Class
End Namespace
