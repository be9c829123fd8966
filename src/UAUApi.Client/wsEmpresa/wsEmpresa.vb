' Client calls for the company endpoints of the same web API, built the same way as the diary
' client. Each method sets the inherited Resource path, attaches a request model as the JSON body
' of this instance and runs it through the inherited req member's Execute. Three methods turn a
' 200 body into a DataSet through JsonConvertCustom.DeserializeDataSet, and ConsultarConfigEmpresa
' returns a JSON string. Any other status is raised through WebApiException.CriarException.
Imports RestSharp
Imports RestSharp.Serializers
Imports Newtonsoft
Imports Newtonsoft.Json
Imports UAUApi.Models
Imports UAUApi.Models.Empresa

Namespace wsEmpresa
    Public Class wsEmpresa
        Inherits UAUApiServRequest

#Region "Construtores"
        ''' <summary>
        ''' Forwards the server address and token to the base class; each method sets Resource and
        ''' the body later, when it is called.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub
#End Region

#Region "Métodos públicos API SERVER WEB - Empresa"

        ''' <summary>
        ''' The key goes into num_emp, whereas ConsultarEmpresa below sends its company code in a
        ''' differently named field, codigoEmpresa, to another endpoint.
        ''' </summary>
        Public Function ConsultarEmpresaPorChave(intNumEmp As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Me.Resource = "Empresa\ConsultarEmpresaPorChave"

                Dim request As New ConsultarEmpresaPorChaveRequest
                request.num_emp = intNumEmp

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
        ''' Returns one configuration value as text. The body must be a JSON string literal, and a
        ''' JSON null body yields Nothing.
        ''' </summary>
        Public Function ConsultarConfigEmpresa(Empresa As Integer, Config As String) As String
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "Empresa\ConsultarConfigEmpresa"

                Dim request As New ConsultarConfigEmpresaRequest

                request.empresa = Empresa
                request.config = Config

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
        ''' The user name is passed in explicitly as usuario_logado rather than taken from the token
        ''' given to the constructor.
        ''' </summary>
        Public Function ConsultarEmpresasPorUsuario(usuarioLogado As String) As DataSet
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "Empresa\ConsultarEmpresasPorUsuario"

                Dim request As New ConsultarEmpresasPorUsuarioRequest
                request.usuario_logado = usuarioLogado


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

        Public Function ConsultarEmpresa(codigoDaEmpresa As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try

                Me.Resource = "Empresa\ConsultarEmpresa"

                Dim request As New ConsultarEmpresaRequest

                request.codigoEmpresa = codigoDaEmpresa

                Me.AddJsonBody(request)
                response = req.Execute(Me)


                ' Only 200 is success; any other status, 2xx or not, is turned into an exception
                ' by CriarException and rethrown by the bare Throw below.
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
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
