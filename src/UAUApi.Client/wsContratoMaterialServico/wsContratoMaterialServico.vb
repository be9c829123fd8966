' Wraps the remote contract-approval endpoints as synchronous calls made through the inherited
' request machinery. Every method follows the same sequence: it sets the inherited Resource path,
' attaches a request model as the JSON body with AddJsonBody, and calls req.Execute with this
' instance. On HTTP 200 the body is returned as raw text, turned into a DataSet by
' JsonConvertCustom, or parsed into a scalar with Newtonsoft.Json. Any other status becomes an
' exception built by WebApiException.CriarException. Resource and body are set on the instance
' itself, so each method assigns both before executing.
#Region "Imports"

Imports Newtonsoft.Json
Imports UAUApi.Models.ContratoMaterialServico
Imports UAUApi.Models
Imports RestSharp
Imports System.Net
Imports Dradevio.Utils
Imports System.Data

#End Region

Namespace wsContratoMaterialServico

''' <summary>
''' Adds no fields of its own. Resource, req and AddJsonBody all come from UAUApiServRequest, and
''' every call depends on how that base sends the configured instance.
''' </summary>
Public Class wsContratoMaterialServico
    Inherits UAUApiServRequest

    ''' <summary>
    ''' Sends a request model that the caller has already filled in and returns the body unparsed.
    ''' QtdeContratosAprovacoesPendentes builds the same request type from parameters and parses the
    ''' reply into a Double.
    ''' </summary>
    Public Function ContarContratos(request As QtdeContratosAprovacoesPendentesRequest) As String
        Dim RestResp As RestResponse = Nothing
        Try
            ' Resource is instance state shared by all methods, so it must be assigned before
            ' Execute; otherwise the path left by the previous call would be used.
            MyBase.Resource = "ContratoMaterialServico\ContarContratos"
            AddJsonBody(request)
            ' Passing Me hands Execute the instance that holds the Resource and body set just
            ' above.
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return RestResp.Content
            Else
                ' Only status 200 counts as success. A 201 or 204 from the server also lands here
                ' and throws instead of returning text.
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace. Both the
            ' WebApiException raised above and any transport or parsing error reach the caller
            ' unwrapped.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Raw-text counterpart of ConsultarContratoAprovacaoPendente. Both use the same request type,
    ''' but they call different resource paths.
    ''' </summary>
    Public Function RetornarContratoPendenteAprovacao(request As ConsultarContratoAprovacaoPendenteRequest) As String
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\RetornarContratoPendenteAprovacao"
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return RestResp.Content
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Raw-text counterpart of ConsultarContratosAprovacoesPendentes, taking the same request type
    ''' already filled in by the caller.
    ''' </summary>
    Public Function RetornarContratosPendentesAprovacao(request As ConsultarContratosAprovacoesPendentesRequest) As String
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\RetornarContratosPendentesAprovacao"
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return RestResp.Content
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same request type as ConsultaItensContratoPendente but calls RetornarItensContrato,
    ''' and returns the body without building a DataSet.
    ''' </summary>
    Public Function RetornarItensContrato(request As ConsultaItensContratoPendenteRequest) As String
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\RetornarItensContrato"
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return RestResp.Content
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Caller-built counterpart of ConsultarDescontosContrato. It sends the same request type to a
    ''' differently named endpoint and returns the text as received.
    ''' </summary>
    Public Function RetornarDescontosContrato(request As ConsultarDescontosContratoRequest) As String
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\RetornarDescontosContrato"
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return RestResp.Content
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike AprovarContrato, the response is not deserialized as a JSON string. If the server
    ''' quotes its reply, the caller receives the surrounding quotes.
    ''' </summary>
    Public Function AprovarContratos(request As AprovarContratosRequest) As String
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\AprovarContratos"
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return RestResp.Content
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same request type as ConsultarAprovacoesRealizadasNoContrato, which sends only empresa and
    ''' contrato, with the reply left as raw text.
    ''' </summary>
    Public Function RetornarAprovacoesContrato(request As ConsultarAprovacoesRealizadasNoContratoRequest) As String
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\RetornarAprovacoesContrato"
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return RestResp.Content
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reuses ConsultarAprovacoesRealizadasNoContratoRequest as the key for a different endpoint.
    ''' The caller fills empresa and contrato just as for the approvals query.
    ''' </summary>
    Public Function RetornarDetalhesContrato(request As ConsultarAprovacoesRealizadasNoContratoRequest) As String
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\RetornarDetalhesContrato"
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return RestResp.Content
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passes the server URI and token straight to the base class; no further setup happens here.
    ''' </summary>
    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)

    End Sub

    ''' <summary>
    ''' The contract code is taken as a String here, while most other methods take it as an Integer.
    ''' </summary>
    Public Function ConsultaItensContratoPendente(codEmpresa As Integer, codContrato As String) As DataSet
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\ConsultaItensContratoPendente"
            Dim request As New ConsultaItensContratoPendenteRequest()
            request.cod_empresa = codEmpresa
            request.cod_contrato = codContrato

            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                ' Parsing runs inside the Try, so a malformed body surfaces from the same call as
                ' an HTTP error would.
                Return Models.JsonConvertCustom.DeserializeDataSet(RestResp.Content)
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the company as Short, matching the empresa field it is copied into.
    ''' </summary>
    Public Function ConsultarAprovacoesRealizadasNoContrato(empresa As Short, contrato As Integer) As DataSet
        Dim RestResp As RestResponse = Nothing

        Try
            MyBase.Resource = "ContratoMaterialServico\ConsultarAprovacoesRealizadasNoContrato"
            Dim request As New ConsultarAprovacoesRealizadasNoContratoRequest()
            request.empresa = empresa
            request.contrato = contrato
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(RestResp.Content)
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the same three fields as QtdeContratosAprovacoesPendentes, but to the listing
    ''' endpoint, which returns rows instead of a count.
    ''' </summary>
    Public Function ConsultarContratosAprovacoesPendentes(usuario As String, departamento As String, cargo As String) As DataSet
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\ConsultarContratosAprovacoesPendentes"
            Dim request As New ConsultarContratosAprovacoesPendentesRequest()
            request.usuario = usuario
            request.departamento = departamento
            request.cargo = cargo
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(RestResp.Content)
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies all six arguments into the request unchanged. No argument is checked locally, so null
    ''' or empty strings reach the server as-is.
    ''' </summary>
    Public Function ConsultarContratoAprovacaoPendente(usuario As String, empresa As Integer, obra As String, contrato As Integer, departamento As String, cargo As String) As DataSet
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\ConsultarContratoAprovacaoPendente"
            Dim request As New ConsultarContratoAprovacaoPendenteRequest()
            request.usuario = usuario
            request.empresa = empresa
            request.obra = obra
            request.contrato = contrato
            request.departamento = departamento
            request.cargo = cargo
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(RestResp.Content)
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Parses the reply as a JSON number. For example, a body of 3 returns 3.0, and a non-numeric
    ''' body makes JsonConvert throw.
    ''' </summary>
    Public Function QtdeContratosAprovacoesPendentes(usuario As String, departamento As String, cargo As String) As Double
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\QtdeContratosAprovacoesPendentes"
            Dim request As New QtdeContratosAprovacoesPendentesRequest()
            request.usuario = usuario
            request.departamento = departamento
            request.cargo = cargo
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Double)(RestResp.Content)
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarDescontosContrato(codEmpresa As Integer, codContrato As Integer) As DataSet
        Dim RestResp As RestResponse = Nothing
        Try
            ' The request model has only the company and contract codes, so it identifies one
            ' contract's discounts.
            MyBase.Resource = "ContratoMaterialServico\ConsultarDescontosContrato"
            Dim request As New ConsultarDescontosContratoRequest()
            request.cod_empresa = codEmpresa
            request.cod_contrato = codContrato
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(RestResp.Content)
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies nine arguments into AprovarContratoRequest field by field. This includes the
    ''' approver's department, role and justification, which the server receives exactly as passed.
    ''' </summary>
    Public Function AprovarContrato(codEmpresa As Integer, codObra As String, codContrato As Integer, usuarioLogado As String, valorContrato As Double, departamento As String, cargo As String, codJustificativa As Integer, obsJustificativa As String) As String
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\AprovarContrato"
            Dim request As New AprovarContratoRequest()
            request.cod_empresa = codEmpresa
            request.cod_obra = codObra
            request.cod_contrato = codContrato
            request.usuario_logado = usuarioLogado
            request.valor_contrato = valorContrato
            request.departamento = departamento
            request.cargo = cargo
            request.cod_justificativa = codJustificativa
            request.obs_justificativa = obsJustificativa
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                ' The body is read as a JSON string, so a reply of "ok" including its quotes comes
                ' back as ok without them.
                Return JsonConvert.DeserializeObject(Of String)(RestResp.Content)
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a single Byte parsed from the body. For example, a reply of 2 gives 2, and a body
    ''' that is not a number makes JsonConvert throw.
    ''' </summary>
    Public Function ConsultarTipoVinculoContrato(codEmpresa As Integer, codContrato As Integer) As Byte
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\ConsultarTipoVinculoContrato"
            ' Uses the generic ConsultarContratoRequest, holding just cod_empresa and
            ' cod_contrato, the same model ConsultarItensContratoIntegrados sends.
            Dim request As New ConsultarContratoRequest()
            request.cod_empresa = codEmpresa
            request.cod_contrato = codContrato
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Byte)(RestResp.Content)
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Has no access modifier, which a VB class member takes to mean Public. It is therefore
    ''' callable like the other methods.
    ''' </summary>
    Function ConsultarContratoPorChave(empresa As Short, contrato As Integer) As DataSet
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\ConsultarContratoPorChave"
            Dim request As New ConsultarContratoPorChaveRequest()
            request.empresa = empresa
            request.contrato = contrato
            AddJsonBody(request)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(RestResp.Content)
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds its request from parameters like the DataSet methods, yet returns the body as
    ''' unparsed text, leaving parsing to the caller.
    ''' </summary>
    Public Function ConsultarItensContratoIntegrados(empresa As Integer, contrato As Integer) As String
        Dim RestResp As RestResponse = Nothing
        Try
            MyBase.Resource = "ContratoMaterialServico\ConsultarItensContratoIntegrados"

            ' The variable is named r, unlike the other methods, but it is filled and sent the
            ' same way.
            Dim r = New ConsultarContratoRequest()
            r.cod_empresa = empresa
            r.cod_contrato = contrato

            AddJsonBody(r)
            RestResp = MyBase.req.Execute(Me)
            If RestResp.StatusCode = HttpStatusCode.OK Then
                Return RestResp.Content
            Else
                Throw WebApiException.CriarException(RestResp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
End Namespace
