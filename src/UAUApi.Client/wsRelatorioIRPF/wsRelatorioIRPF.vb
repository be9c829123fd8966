' Calls the income-tax report endpoints of the remote API: two queries that return DataSets and
' one that returns a single String from a PDF endpoint. Each call sets the inherited Resource,
' attaches a JSON body where the endpoint takes one, executes this instance through
' req.Execute(Me), and accepts only HTTP 200. Any other status raises the exception built by
' WebApiException.CriarException.
Imports RestSharp
Imports UAUApi.Models.RelatorioIRPF
Namespace wsRelatorioIRPF
    Public Class wsRelatorioIRPF : Inherits UAUApiServRequest

        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' The object array goes into the model as given, while GerarPDFRelIRPF converts its array
        ''' to a list first.
        ''' </summary>
        Public Function ConsultarDadosDemonstrativoValoresPagosIPRF(VendasObrasEmpresas() As Object, DataVisao As Date, TiposParcelas As String) As DataSet
            Dim Rest As RestResponse = Nothing
            Try
                MyBase.Resource = "RelatorioIRPF\ConsultarDadosDemonstrativoValoresPagosIPRF"
                Dim oRequestJson As New ConsultarDadosDemonstrativoValoresPagosIPRFRequest()
                oRequestJson.vendasobras_empresas = VendasObrasEmpresas
                oRequestJson.data_visao = DataVisao
                oRequestJson.tipos_parcelas = TiposParcelas
                MyBase.AddJsonBody(oRequestJson)

                Rest = req.Execute(Me)

                If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
                    Dim JsonResponse As String = Rest.Content
                    Return Models.JsonConvertCustom.DeserializeDataSet(JsonResponse)
                Else
                    Throw WebApiException.CriarException(Rest)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends no body at all: only Resource is set before Execute, so the call takes no filter
        ''' arguments.
        ''' </summary>
        Public Function ConsultarParcelasDesconsideradas() As DataSet
            Dim Rest As RestResponse = Nothing
            Try
                MyBase.Resource = "RelatorioIRPF\ConsultarParcelasDesconsideradas"

                Rest = req.Execute(Me)

                If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
                    Dim JsonResponse As String = Rest.Content
                    Return Models.JsonConvertCustom.DeserializeDataSet(JsonResponse)
                Else
                    Throw WebApiException.CriarException(Rest)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Posts to the V2 endpoint and returns the String the server sends back.
        ''' </summary>
        Public Function GerarPDFRelIRPF(VendasObrasEmpresa() As Object, anoBase As Integer, naoMostraDadosVenda As Boolean) As String
            Dim Rest As RestResponse = Nothing
            Try

                MyBase.Resource = "RelatorioIRPF\GerarPDFRelIRPFV2"
                Dim oRequestJson As New GerarPDFRelIRPFRequest
                ' ToList copies the array into a new list; a Nothing array throws
                ' ArgumentNullException here, before any request is sent.
                oRequestJson.vendasobras_empresa = VendasObrasEmpresa.ToList()
                oRequestJson.ano_base = anoBase
                oRequestJson.naomostradados_venda = naoMostraDadosVenda
                MyBase.AddJsonBody(oRequestJson)

                Rest = req.Execute(Me)

                If Rest.StatusCode = System.Net.HttpStatusCode.OK Then
                    Dim JsonResponse As String = Rest.Content
                    ' Reads the body as a JSON string literal, so the surrounding quotes are
                    ' stripped from the returned value.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(JsonResponse)
                Else
                    Throw WebApiException.CriarException(Rest)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


    End Class
End Namespace
