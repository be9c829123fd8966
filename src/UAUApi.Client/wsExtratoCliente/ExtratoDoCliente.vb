' Calls the customer-statement routes of the web service and turns each reply into a DataSet, a
' DataTable, a Double or a String, or nothing for the one Sub. Every method runs the same steps in
' the same order: set the inherited Resource to its route, fill a request model, attach it with
' AddJsonBody, then call req.Execute(Me). Execute receives this instance, so the route and body
' must be set first. They stay on the instance between calls, so one instance should run one call
' at a time. Catch blocks only rethrow, so callers get the original exception.
Imports System.Net
Imports RestSharp
Imports UAUApi.Models
Imports Newtonsoft.Json
Imports UAUApi.Models.ExtratoDoCliente

Namespace wsExtratoCliente
''' <summary>
''' Client for the customer-statement endpoints. It follows the same pattern as Espelho: only HTTP
''' 200 succeeds, and every other status is thrown through WebApiException.CriarException.
''' </summary>
Public Class ExtratoDoCliente
    Inherits UAUApiServRequest

    ''' <summary>
    ''' Hands the server URI and token to the base class. This class adds no state of its own.
    ''' </summary>
    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' Sends the person code, user and user type as cod_pes, usuario and tipo_usuario. Returns
    ''' whatever DeserializeDataSet builds from the reply body.
    ''' </summary>
    Public Function RetornaEmpreendimentosCli(intCodPes As Int32,
                                              usuario As String,
                                              tipoUsuario As Int32) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            ' Each method sets the route again here, so a value left by an earlier call on the
            ' same instance is never sent by mistake.
            MyBase.Resource = "ExtratoDoCliente\RetornaEmpreendimentosCli"
            Dim _req As New RetornaEmpreendimentosCliRequest
            _req.cod_pes = intCodPes
            _req.usuario = usuario
            _req.tipo_usuario = tipoUsuario
            MyBase.AddJsonBody(_req)
            ' Execute reads Resource and the attached body from Me. Moving this line above
            ' AddJsonBody would send the request without its body.
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' _resp is set only on this branch. The Else branch throws, so the Return at the
                ' end runs only after a successful deserialization.
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            ' The Catch adds no handling. The exception from CriarException and any parse error
            ' from the deserializer both reach the caller unchanged.
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' This is the only method here that returns a DataTable. The server must send a single table's
    ''' JSON, because DeserializeDataTable will not read a DataSet-shaped body.
    ''' </summary>
    Public Function ConsultarItensVenda(intEmpresa As Int32,
                                        strObra As String,
                                        intNumVenda As Int32) As DataTable
        Dim resp As RestResponse
        Dim _resp As DataTable
        Try
            resp = Nothing
            ' The route and key fields, empresa, obra and num_venda, match the ones
            ' ConsultarSaldoCessoesDireitoAnteriores sends. Only the route differs.
            MyBase.Resource = "ExtratoDoCliente\ConsultarItensVenda"
            Dim _req As New ConsultarItensVendaRequest
            _req.empresa = intEmpresa
            _req.obra = strObra
            _req.num_venda = intNumVenda
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' The whole table comes from one DeserializeDataTable call. No DataSet is built
                ' around it, unlike the DataSet methods in this file.
                _resp = JsonConvertCustom.DeserializeDataTable(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' All thirteen options go in one request. Each Boolean is always sent as true or false.
    ''' dataCalculo is a Date, so passing Nothing sends Date.MinValue.
    ''' </summary>
    Public Function ConsultarDadosDemonstrativoPagtoCliente(empresa As Int32,
                                                            obra As String,
                                                            numVenda As Int32,
                                                            tiposParc As String,
                                                            tipoOrdenacao As Byte,
                                                            MostrarAPagas As Boolean,
                                                            princJuros As Boolean,
                                                            descontoPorAdiantamento As Boolean,
                                                            valorAntecipado As Boolean,
                                                            nomeFantasia As Boolean,
                                                            ocultaPrefCustas As Boolean,
                                                            dataCalculo As Date,
                                                            exibirDataDeposito As Boolean) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            ' Every argument is copied onto the request one to one. Nothing is checked or
            ' defaulted before sending, so an empty tiposParc goes out as is.
            MyBase.Resource = "ExtratoDoCliente\ConsultarDadosDemonstrativoPagtoCliente"
            Dim _req As New ConsultarDadosDemonstrativoPagtoClienteRequest
            _req.empresa = empresa
            _req.obra = obra
            _req.num_venda = numVenda
            _req.tipos_parc = tiposParc
            ' tipoOrdenacao is a Byte, so only values 0 to 255 can be sent.
            _req.tipo_ordenacao = tipoOrdenacao
            ' The request field is spelled mostrara_pagas. The JSON key follows the model's
            ' spelling, not the parameter's.
            _req.mostrara_pagas = MostrarAPagas
            _req.princ_juros = princJuros
            _req.descontopor_adiantamento = descontoPorAdiantamento
            _req.valor_antecipado = valorAntecipado
            _req.nome_fantasia = nomeFantasia
            _req.ocultapref_custas = ocultaPrefCustas
            _req.dataCalculo = dataCalculo
            _req.exibirDataDeposito = exibirDataDeposito
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' Returns a single balance as Double. A non-200 status throws instead of returning 0, so a 0
    ''' result means the service itself sent 0.
    ''' </summary>
    Public Function ConsultarSaldoCessoesDireitoAnteriores(intEmpresa As Int32,
                                        strObra As String,
                                        intNumVenda As Int32) As Double
        Dim resp As RestResponse
        ' Has no value until the OK branch assigns it. The only way to reach Return is through
        ' that branch.
        Dim _resp As Double
        Try
            resp = Nothing
            MyBase.Resource = "ExtratoDoCliente\ConsultarSaldoCessoesDireitoAnteriores"
            Dim _req As New ConsultarSaldoCessoesDireitoAnterioresRequest
            _req.empresa = intEmpresa
            _req.obra = strObra
            _req.num_venda = intNumVenda
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' The body must be a bare JSON number.
                _resp = JsonConvert.DeserializeObject(Of Double)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

    ''' <summary>
    ''' empresa and numVenda are strings here, while the other statement methods take Int32. They
    ''' are sent without conversion.
    ''' </summary>
    Public Sub GravarAtendAutomatico(empresa As String,
                                     obra As String,
                                     numVenda As String)
        ' Success here means status 200 and nothing more. The reply body is never read.
        Dim resp As RestResponse
        Try
            resp = Nothing
            MyBase.Resource = "ExtratoDoCliente\GravarAtendAutomatico"
            Dim _req As New GravarAtendAutomaticoRequest
            ' The strings go into the request fields unconverted. Whatever text the caller passes
            ' is what the service receives.
            _req.empresa = empresa
            _req.obra = obra
            _req.num_venda = numVenda
            MyBase.AddJsonBody(_req)
            ' The response is kept only to test its status and to build the exception when the
            ' status is not 200.
            resp = req.Execute(Me)
            ' Any status other than 200 raises, even when the body is empty.
            If resp.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the deserialized string from the reply. This method sends fewer options than
    ''' ConsultarDadosDemonstrativoPagtoCliente.
    ''' </summary>
    Public Function GerarPDFExtratoCliente(intEmpresa As Int32,
                                 strObra As String,
                                 intNumVenda As Int32,
                                 tipoOrdenacao As Byte,
                                 valorAntecipado As Boolean,
                                 dataProrrogacao As Boolean,
                                 ocultarPersonalizacao As Boolean,
                                 ocultarUsuario As Boolean,
                                 dataCalculo As Date) As String
        Dim resp As RestResponse
        Dim _resp As String
        Try
            resp = Nothing
            MyBase.Resource = "ExtratoDoCliente\GerarPDFExtratoCliente"
            Dim _req As New GerarPDFExtratoClienteRequest
            _req.empresa = intEmpresa
            _req.obra = strObra
            ' This model uses camelCase keys such as numVenda and tipoOrdenacao. The other request
            ' models in this file use snake_case, such as num_venda.
            _req.numVenda = intNumVenda
            _req.tipoOrdenacao = tipoOrdenacao
            _req.valorAntecipado = valorAntecipado
            _req.dataProrrogacao = dataProrrogacao
            _req.ocultarPersonalizacao = ocultarPersonalizacao
            _req.ocultarUsuario = ocultarUsuario
            ' Sent as a Date, like the demonstrativo method. No conversion to text happens here.
            _req.dataCalculo = dataCalculo
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' The body has to be a JSON string literal, or DeserializeObject(Of String) fails.
                _resp = JsonConvert.DeserializeObject(Of String)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

End Class

End Namespace
