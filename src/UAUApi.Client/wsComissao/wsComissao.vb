' Wraps the commission endpoints of the remote API as blocking calls, one public method per
' endpoint. Each method follows the same steps on the inherited request state. It sets
' MyBase.Resource to the endpoint path, copies its arguments into a request model attached with
' AddJsonBody (ConsultarEstruturaComissaoGeral attaches none), and then runs req.Execute(Me). A
' 200 response becomes a DataSet, Boolean, Int32 or Double depending on the endpoint, and any
' other status becomes the exception built by WebApiException.CriarException. Resource is stored
' on the instance, so each call overwrites the value left by the previous one.
Imports RestSharp
Imports UAUApi.Models
Imports Newtonsoft.Json

Namespace wsComissao
    Public Class wsComissao
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Hands the server address and token straight to the base class; this class declares no
        ''' fields of its own, so all request state lives in the base.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Sends all ten arguments in one ConsultaComissaoRequest and returns the result
        ''' deserialized as a DataSet by JsonConvertCustom. Nothing is checked locally, so a null
        ''' strObra or strNomePesCapta reaches the request unchanged, and any rejection only shows
        ''' up as a non-200 status.
        ''' </summary>
        Public Function ConsultaComissao(ByVal lngEmpresa As Integer, ByVal strObra As String, ByVal lngCodPes As Integer, ByVal lngCodHrq As Integer, ByVal lngNumCom As Integer, ByVal blnComCaptador As Boolean, ByVal dblValTotalCom As Double, ByVal blnInicio As Boolean, ByVal lngCodPesCapta As Int32, ByVal strNomePesCapta As String) As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                ' The path uses a backslash separator, like every endpoint in this class; it has
                ' to be set before Execute, which reads it from this instance.
                MyBase.Resource = "Comissao\ConsultaComissao"
                Dim objReq As New Comissao.ConsultaComissaoRequest

                objReq.lng_empresa = lngEmpresa
                objReq.obra = strObra
                objReq.cod_pes = lngCodPes
                objReq.cod_hrq = lngCodHrq
                objReq.lngnum_com = lngNumCom
                objReq.com_captador = blnComCaptador
                objReq.valtotal_com = dblValTotalCom
                objReq.inicio = blnInicio
                objReq.codpes_capta = lngCodPesCapta
                objReq.nomepes_capta = strNomePesCapta

                MyBase.AddJsonBody(objReq)
                ' Execute receives this instance, which carries the Resource and JSON body just
                ' set, and returns the RestResponse checked below.
                response = req.Execute(Me)
                ' Only exactly 200 counts as success. A 204 No Content, for example, skips
                ' deserialization and raises through CriarException instead of yielding an empty
                ' DataSet.
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                ' A bare Throw rethrows the same exception object with its original stack trace.
                ' Callers therefore see CriarException's errors, transport failures and
                ' deserialization errors unchanged, and the empty Finally adds no cleanup.
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Sends the hierarchy key in a single-field request and returns the rows as a DataSet,
        ''' using the same request cycle as ConsultaComissao.
        ''' </summary>
        Public Function ConsultarHierarquiaPorChave(ByVal intCodHierarquia As Object) As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\ConsultarHierarquiaPorChave"
                Dim objReq As New Comissao.ConsultarHierarquiaPorChaveRequest

                objReq.intcod_hierarquia = intCodHierarquia

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Same single-key request as ConsultarHierarquiaPorChave but against another endpoint,
        ''' with the body read as a JSON boolean.
        ''' </summary>
        Public Function ExisteCaptadorEstrutura(ByVal intCodHierarquia As Object) As Boolean
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\ExisteCaptadorEstrutura"
                Dim objReq As New Comissao.ExisteCaptadorEstruturaRequest

                objReq.intcod_hierarquia = intCodHierarquia

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Content true yields True. A failed call raises rather than returning False,
                    ' so callers can tell a negative answer apart from an error.
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' The ByRef arguments descricao and codHierarq are only read into the request and never
        ''' assigned from the response, so the caller's variables keep the values they had before
        ''' the call.
        ''' </summary>
        Public Function ConsultarComissaoPadrao(ByVal empresa As Short, ByVal obra As String, ByRef descricao As String, ByVal codVendedor As Int32, ByRef codHierarq As Int32) As Int32
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\ConsultarComissaoPadrao"
                Dim objReq As New Comissao.ConsultarComissaoPadraoRequest

                objReq.empresa = empresa
                objReq.obra = obra
                objReq.descricao = descricao
                objReq.cod_vendedor = codVendedor
                objReq.cod_hierarq = codHierarq

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The body must be a bare JSON integer; content 42 returns 42. A number
                    ' outside the Int32 range makes Newtonsoft throw, and that error is rethrown
                    ' by the Catch.
                    Return JsonConvert.DeserializeObject(Of Int32)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Two-field lookup by company and obra; shEmpresa is a Short here, while
        ''' ConsultarComissaoParcelamento takes an Integer for the same request field name.
        ''' </summary>
        Public Function ConsultarComissaoPorEmpresaObra(ByVal shEmpresa As Short, ByVal strObra As String) As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\ConsultarComissaoPorEmpresaObra"
                Dim objReq As New Comissao.ConsultarComissaoPorEmpresaObraRequest

                objReq.empresa = shEmpresa
                objReq.obra = strObra

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' strProdutosEscolhidos is forwarded verbatim as produtos_escolhidos; this method neither
        ''' splits nor checks it.
        ''' </summary>
        Public Function ConsultarCaptadoresDosProdutos(ByVal shEmpresa As Short, ByVal strProdutosEscolhidos As String) As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\ConsultarCaptadoresDosProdutos"
                Dim objReq As New Comissao.ConsultarCaptadoresDosProdutosRequest

                objReq.empresa = shEmpresa
                objReq.produtos_escolhidos = strProdutosEscolhidos

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Uses the same two-field request shape as ConsultarCaptadoresDosProdutos, but calls a
        ''' different endpoint and reads a Boolean instead of a DataSet.
        ''' </summary>
        Public Function VerificaCaptadorProdutosEscolhidos(ByVal shEmpresa As Short, ByVal strProdutosEscolhidos As String) As Boolean
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\VerificaCaptadorProdutosEscolhidos"
                Dim objReq As New Comissao.VerificaCaptadorProdutosEscolhidosRequest

                objReq.empresa = shEmpresa
                objReq.produtos_escolhidos = strProdutosEscolhidos

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Returns the body parsed as a JSON number; content 12.5 yields 12.5, and an integer body
        ''' such as 10 becomes 10.0.
        ''' </summary>
        Public Function RetornaPorcentagemComissaoCaptador(ByVal shEmpresa As Short, ByVal strObra As String, ByVal intCodHierarquia As Integer, ByVal shNumComissao As Short) As Double
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\RetornaPorcentagemComissaoCaptador"
                Dim objReq As New Comissao.RetornaPorcentagemComissaoCaptadorRequest

                objReq.empresa = shEmpresa
                objReq.obra = strObra
                objReq.cod_hierarquia = intCodHierarquia
                objReq.num_comissao = shNumComissao

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Double)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        Public Function ConsultarEstruturaComissaoGeral() As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\ConsultarEstruturaComissaoGeral"

                ' This is the only commission call sent without a request model: after Resource is
                ' set it goes straight to Execute.
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Six values go into one request, with numComissao as an Integer, unlike the Short
        ''' num_comissao in RetornaPorcentagemComissaoCaptador; the reply is parsed into Double in
        ''' the same way.
        ''' </summary>
        Public Function RetornaPercentualComissao(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal numPerson As Integer, ByVal numComissao As Integer, ByVal valorComissaoContrato As Double) As Double
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\RetornaPercentualComissao"
                Dim objReq As New Comissao.RetornaPercentualComissaoRequest

                objReq.empresa = empresa
                objReq.obra = obra
                objReq.produto = produto
                objReq.num_person = numPerson
                objReq.num_comissao = numComissao
                objReq.valorcomissao_contrato = valorComissaoContrato

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Double)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Single-field lookup by proposal number that returns the rows as a DataSet.
        ''' </summary>
        Public Function ConsultarPropComisParc(ByVal numProposta As Integer) As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\ConsultarPropComisParc"
                Dim objReq As New Comissao.ConsultarPropComisParcRequest

                objReq.num_proposta = numProposta

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function
        ''' <summary>
        ''' Three-field lookup by empresa, obra and num_comiss that returns a DataSet.
        ''' </summary>
        Public Function ConsultarComissaoParcelamento(ByVal empresa As Integer, ByVal obra As String, ByVal numComiss As Integer) As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\ConsultarComissaoParcelamento"
                Dim objReq As New Comissao.ConsultarComissaoParcelamentoRequest

                objReq.empresa = empresa
                objReq.obra = obra
                objReq.num_comiss = numComiss

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function
        ''' <summary>
        ''' Has no return value, so success means only that no exception was raised; the body of a
        ''' 200 response is not read.
        ''' </summary>
        Public Sub GravarProposta(info As Comissao.PropostaComissaoParcelamento)
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\GravarProposta"
                Dim objReq As New Comissao.GravarPropostaRequest
                ' The caller's object is nested as the request's info field rather than sent as
                ' the top-level body, so the server receives it wrapped one level deep.
                objReq.info = info
                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                ' As in the other methods, any non-200 status raises, whether or not the response
                ' has content. That includes a request that got no response at all, which RestSharp
                ' reports with status 0 and empty content.
                If response.StatusCode <> Net.HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Sub
        Public Function ConsultarEstruturaComissaoPropostaVenda(ByVal empresa As Integer, ByVal obra As String, ByVal vendedor As Integer) As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Comissao\ConsultarEstruturaComissaoPropostaVenda"
                Dim objReq As New Comissao.ConsultarEstruturaComissaoPropostaVendaRequest

                ' The arguments go into codigo_empresa, codigo_obra and codigo_vendedor rather
                ' than the plain empresa and obra names the other requests here use.
                objReq.codigo_empresa = empresa
                objReq.codigo_obra = obra
                objReq.codigo_vendedor = vendedor

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function
    End Class
End Namespace
