' Wraps equipment and asset operations of a remote web API as blocking calls that return DataSets,
' model objects or strings. Every method follows one pattern. It sets the inherited Resource path,
' fills a request object from its arguments and attaches it with AddJsonBody. It then runs
' req.Execute(Me) and checks the status code. A 200 response is converted to the return type, and
' any other status becomes an exception built by WebApiException.CriarException. Execute receives
' only this instance, so the path and body must be placed on it before that call.
Option Infer On
Option Explicit On
Option Strict On

Imports RestSharp
Imports System.Net
Imports System.Data
Imports UAUApi.Models.Equipamento
Imports UAUApi.Models

Namespace wsEquipamento
Public Class wsEquipamento
    Inherits UAUApiServRequest

    ''' <summary>
    ''' This class adds no checks of its own on the URI or token; both are handed unchanged to the
    ''' base constructor, which supplies Resource, AddJsonBody and req for every call below.
    ''' </summary>
    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' Sends the equipment code and the flag as relacionartipo_combustivel and returns the 200 body
    ''' parsed by JsonConvertCustom.DeserializeDataSet; the flag is only forwarded, and nothing in
    ''' this method acts on it.
    ''' </summary>
    Public Function ConsultarTipoCombustivelPorCodigoEquipamento(codigoEquipamento As Integer, relacionarTipoCombustivel As Boolean) As DataSet
        Dim response As RestResponse = Nothing
        Try
            ' Execute is not given the path, only this instance, so Resource has to be set on it
            ' before AddJsonBody and Execute run.
            Resource = "Equipamento\ConsultarTipoCombustivelPorCodigoEquipamento"
            Dim request As New ConsultarTipoCombustivelPorCodigoEquipamentoRequest

            request.codigo_equipamento = codigoEquipamento
            request.relacionartipo_combustivel = relacionarTipoCombustivel

            AddJsonBody(request)
            ' The result is cast explicitly because Option Strict On forbids implicit narrowing; a
            ' result that is not a RestResponse raises InvalidCastException here.
            response = CType(req.Execute(Me), RestResponse)
            ' Only HttpStatusCode.OK counts as success, so other 2xx codes such as 201 or 204 take
            ' the error branch.
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                ' CriarException builds the exception from the whole response, and because it is
                ' thrown inside the Try it passes through the Catch below and is rethrown.
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so callers
            ' see cast, deserialization and API errors exactly as raised.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the DataSet queries, a 200 body is deserialized by Newtonsoft into a Patrimonio
    ''' object, and a body of JSON null yields Nothing rather than an exception.
    ''' </summary>
    Public Function ConsultarInfoPatrimonioEquipamentoPorCodigoEquipamento(codigoEquipamento As Integer, relacionarEquipamento As Boolean) As Models.Equipamento.Patrimonio
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\ConsultarInfoPatrimonioEquipamentoPorCodigoEquipamento"
            Dim request As New ConsultarInfoPatrimonioEquipamentoPorCodigoEquipamentoRequest

            request.codigo_equipamento = codigoEquipamento
            request.relacionar_equipamento = relacionarEquipamento

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
            If response.StatusCode = HttpStatusCode.OK Then
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Models.Equipamento.Patrimonio)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' CodigoEmpresa is Int16, which limits company codes to -32768 through 32767 at this
    ''' signature; the two strings are copied into the request unchanged, Nothing included.
    ''' </summary>
    Public Function ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonio(CodigoEmpresa As Int16, CodigoObra As String, Descricao As String) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonio"
            Dim request As New ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonioRequest

            request.codigo_empresa = CodigoEmpresa
            request.codigo_obra = CodigoObra
            request.descricao = Descricao

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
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
    ''' Takes the same three arguments as the query above and differs only in its Resource and
    ''' request class, so the endpoint called decides which rows come back; no filtering happens
    ''' locally.
    ''' </summary>
    Public Function ConsultarPatrimonioPorEmpresaObraEDescricao(CodigoEmpresa As Int16, CodigoObra As String, Descricao As String) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\ConsultarPatrimonioPorEmpresaObraEDescricao"
            Dim request As New ConsultarPatrimonioPorEmpresaObraEDescricaoRequest

            request.codigo_empresa = CodigoEmpresa
            request.codigo_obra = CodigoObra
            request.descricao = Descricao

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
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
    ''' This is the narrower company and obra query: the request has no description field, and
    ''' CodigoEmpresa is again Int16.
    ''' </summary>
    Public Function ConsultarPatrimonioEquipamentoPorEmpresaEObra(CodigoEmpresa As Int16, CodigoObra As String) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\ConsultarPatrimonioEquipamentoPorEmpresaEObra"
            Dim request As New ConsultarPatrimonioEquipamentoPorEmpresaEObraRequest

            request.codigo_empresa = CodigoEmpresa
            request.codigo_obra = CodigoObra

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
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
    ''' Posts only codigo_equipamento and returns a DataSet, whereas the earlier patrimonio lookup
    ''' by the same code also takes a flag and returns a typed Patrimonio.
    ''' </summary>
    Public Function ConsultarPatrimonioEquipamentoPorCodigoEquipamento(codigoEquipamento As Integer) As DataSet

        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\ConsultarPatrimonioEquipamentoPorCodigoEquipamento"
            Dim request As New ConsultarPatrimonioEquipamentoPorCodigoEquipamentoRequest

            request.codigo_equipamento = codigoEquipamento

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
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
    ''' Returns the equipment as a DataSet; the next method posts the same single field but
    ''' deserializes into an Equipamento model.
    ''' </summary>
    Public Function ConsultarEquipamentoPorCodigoEquipamento(codigoEquipamento As Integer) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\ConsultarEquipamentoPorCodigoEquipamento"
            Dim request As New ConsultarEquipamentoPorCodigoEquipamentoRequest

            request.codigo_equipamento = codigoEquipamento

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarInfoEquipamentoPorCodigoEquipamento(codigoEquipamento As Integer) As Models.Equipamento.Equipamento
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\ConsultarInfoEquipamentoPorCodigoEquipamento"
            Dim request As New ConsultarInfoEquipamentoPorCodigoEquipamentoRequest

            request.codigo_equipamento = codigoEquipamento

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
            If response.StatusCode = HttpStatusCode.OK Then
                ' This is the same Equipamento class that GravarDadosEquipamento takes, so a
                ' result read here can be edited and passed to that method.
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Models.Equipamento.Equipamento)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This is the only company query whose CodigoEmpresa is Integer rather than Int16. It
    ''' therefore accepts codes such as 40000, which the Int16 methods could only receive through an
    ''' explicit narrowing conversion.
    ''' </summary>
    Public Function ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonio(CodigoEmpresa As Integer, CodigoObra As String, CodigoPatrimonio As String, DescricaoPatrimonio As String) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonio"
            Dim request As New ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonioRequest

            request.codigo_empresa = CodigoEmpresa
            request.codigo_obra = CodigoObra
            request.codigo_patrimonio = CodigoPatrimonio
            request.descricao_patrimonio = DescricaoPatrimonio

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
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
    ''' Posts the file bytes in the JSON body together with the file name, the equipment code and
    ''' the user, so the whole file travels in a single request.
    ''' </summary>
    Public Function VincularArquivoAoEquipamento(arquivo() As Byte, nomeArquivo As String, codigoEquipamento As Integer, usuario As String) As String
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\VincularArquivoAoEquipamento"
            Dim request As New VincularArquivoAoEquipamentoRequest

            request.arquivo = arquivo
            request.nome_arquivo = nomeArquivo
            request.codigo_equipamento = codigoEquipamento
            request.usuario = usuario

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
            If response.StatusCode = HttpStatusCode.OK Then
                ' A 200 body must be JSON that reads as a string. A quoted "ok" returns ok, but
                ' plain non-JSON text makes DeserializeObject throw, and the Catch then rethrows
                ' that error.
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the equipment code, the dataSetTipoCombustivel rows and the user in one request and
    ''' returns nothing, so the caller learns of success only from the absence of an exception.
    ''' </summary>
    Public Sub VincularOuDesvincularTipoCombustivelAoEquipamento(codigoEquipamento As Integer, dataSetTipoCombustivel As DataSet, usuarioLogado As String)
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\VincularOuDesvincularTipoCombustivelAoEquipamento"
            Dim request As New VincularOuDesvincularTipoCombustivelAoEquipamentoRequest

            request.codigo_equipamento = codigoEquipamento
            ' The DataSet is handed over through datasettipo_combustivel_add rather than by a
            ' property assignment, so that request method decides how its tables are carried.
            request.datasettipo_combustivel_add(dataSetTipoCombustivel)
            request.usuario = usuarioLogado

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
            ' Any status other than 200 raises, even when the body is empty.
            If response.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the response as a string, parsed the same way as in VincularArquivoAoEquipamento;
    ''' any non-200 outcome surfaces as an exception rather than as a returned string.
    ''' </summary>
    Public Function ExcluirEquipamento(codigoEquipamento As Integer, usuarioLogado As String) As String
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\ExcluirEquipamento"
            Dim request As New ExcluirEquipamentoRequest

            request.codigo_equipamento = codigoEquipamento
            request.usuario = usuarioLogado

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
            If response.StatusCode = HttpStatusCode.OK Then
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The argument order differs from the other linking methods. The tipo combustivel code comes
    ''' first as a String, and the equipment code comes second as an Integer.
    ''' </summary>
    Public Sub DesfazerVinculoTipoCombustivelComEquipamento(codigoTipoCombustivel As String, codigoEquipamento As Integer)
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\DesfazerVinculoTipoCombustivelComEquipamento"
            Dim request As New DesfazerVinculoTipoCombustivelComEquipamentoRequest

            request.codigotipo_combustivel = codigoTipoCombustivel
            request.codigo_equipamento = codigoEquipamento

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
            ' Any status other than 200 raises, even when the body is empty.
            If response.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends a whole Equipamento model plus the dataSetTipoCombustivel rows in one request, using
    ''' the same DataSet hand-off as VincularOuDesvincularTipoCombustivelAoEquipamento. Unlike the
    ''' other write calls, it sets no user on the request.
    ''' </summary>
    Public Function GravarDadosEquipamento(infoEquipamento As Models.Equipamento.Equipamento, dataSetTipoCombustivel As DataSet) As String
        Dim response As RestResponse = Nothing
        Try
            Resource = "Equipamento\GravarDadosEquipamento"
            Dim request As New GravarDadosEquipamentoRequest

            request.info_equipamento = infoEquipamento
            request.datasettipo_combustivel_add(dataSetTipoCombustivel)

            AddJsonBody(request)
            response = CType(req.Execute(Me), RestResponse)
            If response.StatusCode = HttpStatusCode.OK Then
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
