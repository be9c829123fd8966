Imports UAUApi.Models
Imports UAUApi.Models.Alcada
Imports RestSharp
Imports Newtonsoft.Json

Namespace wsAlcada
    ''' <summary>
    ''' Client for the Alcada endpoints. Each call posts a JSON body to its resource path and reads
    ''' the answer from the response body.
    ''' </summary>
    Public Class wsAlcada
        Inherits UAUApiServRequest

#Region "Construtores"
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub
#End Region

#Region "Métodos"
#Region "Alcada"
        ''' <summary>
        ''' Realizar a validação da alçada de intervenção no desconto informado
        ''' </summary>
        ''' <param name="iEmpresa">código da empresa</param>
        ''' <param name="sLoginUsr">login do usuário</param>
        ''' <param name="tpAlcada">tipo de alçada a ser validade</param>
        ''' <param name="dVlrInformado">valor de desconto informado</param>
        ''' <returns>valor de desconto máximo permitido para o usuário na empresa e tipo de alçada informados </returns>
        Public Function ValidaValorDesconto(
                                            iEmpresa As Integer,
                                            sLoginUsr As String,
                                            tpAlcada As EnumTipoAlcada,
                                            dVlrInformado As Double) As Double

            Dim response As RestResponse = Nothing

            Try

                ' Resource and the JSON body are both set on this instance before req.Execute(Me)
                ' runs, so they must be assigned before that call.
                Resource = "Alcada\ValidaValorDesconto"

                '' Criando o objeto que seram passados os parametros
                Dim objValidaValorDescontoRequest As New ValidaValorDescontoRequest()
                objValidaValorDescontoRequest.i_empresa = iEmpresa
                objValidaValorDescontoRequest.slogin_usr = sLoginUsr
                objValidaValorDescontoRequest.tp_alcada = tpAlcada
                objValidaValorDescontoRequest.dvlr_informado = dVlrInformado

                AddJsonBody(objValidaValorDescontoRequest)

                response = req.Execute(Me)
                Dim retorno As Double

                ' Only 200 OK counts as success. Any other status, including other 2xx codes,
                ' raises the exception built from the response.
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The body is read as a bare JSON number, e.g. 15.5, and returned as the
                    ' maximum discount.
                    retorno = JsonConvert.DeserializeObject(Of Double)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

                Return retorno

            Catch ex As Exception

                ' Throw without an operand rethrows with the original stack trace intact.
                Throw
            End Try
        End Function
#End Region
#End Region

    End Class
End Namespace
