' Calls a remote installment-maintenance service over REST. Each function sets the base class's
' Resource to a route and, when the route needs input, fills a request model and attaches it with
' AddJsonBody. It then runs req.Execute(Me). A 200 reply is deserialized into the function's
' return type, and any other status becomes the exception built by WebApiException.CriarException.
' Resource and the body must be set before Execute, because Execute sends this object as the
' request.
Imports System.Net
Imports RestSharp
Imports UAUApi.Client.wsManutencaoParcelas
Imports UAUApi.Models
Imports System.Data

Namespace wsManutencaoParcelas

    Public Class wsManutencaoParcelas
        Inherits UAUApiServRequest

        ''' <summary>
        ''' The URI and token go straight to UAUApiServRequest with no check here.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Amounts and counts are forwarded unchecked. dataBase stays a string, so its date format
        ''' is whatever the service accepts. The result is a single DataTable, not a DataSet.
        ''' </summary>
        Function SimularParcelas(ByVal valorProcesso As Double, ByVal valorAcrescimos As Double, ByVal valorDescontos As Double, ByVal dataBase As String, ByVal qtdeParcelas As Integer, ByVal intervalo As Integer) As System.Data.DataTable
            Dim objResult As System.Data.DataTable
            Dim response As RestResponse = Nothing
            Try
                ' The route is assigned first so that the Execute call below posts to this
                ' endpoint and not to one left by an earlier call on the same instance.
                MyBase.Resource = "ManutencaoParcelas\SimularParcelas"
                Dim body1 As New Models.ManutencaoParcelas.SimularParcelasRequest
                body1.valor_processo = valorProcesso
                body1.valor_acrescimos = valorAcrescimos
                body1.valor_descontos = valorDescontos
                body1.data_base = dataBase
                body1.qtde_parcelas = qtdeParcelas
                ' intervalo is sent in the field ervalo.
                body1.ervalo = intervalo
                MyBase.AddJsonBody(body1)
                ' Execute receives this object itself, so whatever Resource and JSON body were set
                ' above are what it sends.
                response = req.Execute(Me)

                ' Only exactly 200 counts as success; another 2xx code such as 204 also goes to
                ' CriarException.
                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataTable(response.Content)
                Else
                    ' This exception is caught by the Catch below and rethrown as is, so callers
                    ' receive the WebApiException itself.
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                ' A bare Throw keeps the original stack trace; the Catch adds no handling of its
                ' own.
                Throw
            End Try
            ' objResult is always assigned when this line is reached, since the non-200 branch
            ' throws.
            Return objResult
        End Function

        ''' <summary>
        ''' The reply must be a JSON string value. empresa is a Short, which limits company codes to
        ''' -32768 through 32767.
        ''' </summary>
        Function FechouCaixaContabil(ByVal empresa As Short, ByVal dataVencimento As String) As String
            Dim objResult As String
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoParcelas\FechouCaixaContabil"
                Dim body1 As New Models.ManutencaoParcelas.FechouCaixaContabilRequest
                body1.empresa = empresa
                body1.data_vencimento = dataVencimento
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' A plain unquoted text body is not valid JSON and makes this throw, while a
                    ' JSON null yields Nothing.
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
        ''' The due date goes out as the caller's string and comes back parsed as a DateTime,
        ''' checked against the given company and obra.
        ''' </summary>
        Function ValidarDataVencimento(ByVal empresa As Short, ByVal obra As String, ByVal dataVencimento As String) As DateTime
            Dim objResult As DateTime
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoParcelas\ValidarDataVencimento"
                Dim body1 As New Models.ManutencaoParcelas.ValidarDataVencimentoRequest
                body1.empresa = empresa
                body1.obra = obra
                body1.data_vencimento = dataVencimento
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    ' The body must be a JSON date; anything else makes Newtonsoft throw, and that
                    ' exception is rethrown unchanged.
                    objResult = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DateTime)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' No body is attached; the endpoint takes no filter.
        ''' </summary>
        Function ConsultarCap() As System.Data.DataTable
            Dim objResult As System.Data.DataTable
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "ManutencaoParcelas\ConsultarCap"
                response = req.Execute(Me)

                ' As in the other calls, the status is tested before the content is read, so an
                ' error body is never parsed as a table.
                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataTable(response.Content)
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
