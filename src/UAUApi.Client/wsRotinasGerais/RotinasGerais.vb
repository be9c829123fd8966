' Fetches lookup lists from the server's RotinasGerais routes and returns each one as a DataSet
' built by JsonConvertCustom.DeserializeDataSet. Methods without arguments only set the inherited
' Resource and execute, never calling AddJsonBody. The others first copy their string arguments
' into a small request model and pass it to AddJsonBody. Every method accepts only HTTP 200,
' otherwise throws the exception from WebApiException.CriarException, and rethrows anything caught
' without change.
Imports System.Net
Imports UAUApi.Models
Imports UAUApi.Models.RotinasGerais
Imports RestSharp

Namespace wsRotinasGerais
    Public Class RotinasGerais
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Hands the server address and token to UAUApiServRequest unchanged.
        ''' </summary>
        Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' No request model is built and AddJsonBody is not called, so only the route name
        ''' distinguishes this call.
        ''' </summary>
        Function BuscaEmpresa() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscaEmpresa"

                response = req.Execute(Me)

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
        ''' strEmpresa is stored in empresa as given; an empty or Nothing value is not rejected
        ''' here.
        ''' </summary>
        Function BuscaProdutos(strEmpresa As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscaProdutos"

                Dim request = New BuscaProdutosRequest()
                request.empresa = strEmpresa

                AddJsonBody(request)

                response = req.Execute(Me)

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
        ''' Both arguments are stored as given, with no check for Nothing or empty strings.
        ''' </summary>
        Function BuscaObra(Empresa As String, Produto As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscaObra"

                Dim request = New BuscaObraRequest()
                request.empresa = Empresa
                request.produto = Produto

                AddJsonBody(request)

                response = req.Execute(Me)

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
        ''' Has the same empresa and produto shape as BuscaObra, but sends its own
        ''' BuscaCamposPersonRequest type to the BuscaCamposPerson route.
        ''' </summary>
        Public Function BuscaCamposPerson(strEmpresa As String, strProduto As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscaCamposPerson"

                Dim request = New BuscaCamposPersonRequest()
                request.empresa = strEmpresa
                request.produto = strProduto

                AddJsonBody(request)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw

            End Try
        End Function

        Public Function BuscaCamposGerais(strEmpresa As String) As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscaCamposGerais"

                Dim request = New BuscaCamposGeraisRequest()
                ' The company code goes into cod_empresa here, rather than the empresa field used
                ' by BuscaProdutos and BuscaObra.
                request.cod_empresa = strEmpresa

                AddJsonBody(request)

                response = req.Execute(Me)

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
        ''' Takes no arguments like BuscaEmpresa, but from here on each lookup also has a Finally
        ''' block.
        ''' </summary>
        Public Function BuscarIndicesDeReajuste() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscarIndicesDeReajuste"

                response = req.Execute(Me)

                ' A 500 reply, for instance, skips deserialization and throws the exception from
                ' CriarException, which the Catch rethrows.
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw
            Finally
                ' Finally runs after either the Return or the rethrow and only clears the local
                ' reference; by then the DataSet has already been built or the exception raised.
                response = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Follows the same no-body pattern as BuscarIndicesDeReajuste; only the route name
        ''' differs.
        ''' </summary>
        Public Function BuscarCategoriasDeProduto() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscarCategoriasDeProduto"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw
            Finally
                response = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Follows the same no-body pattern with a Finally block; only the route name differs.
        ''' </summary>
        Public Function BuscarFinalidadesDeCompra() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscarFinalidadesDeCompra"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw
            Finally
                response = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Follows the same no-body pattern, and throws on any status other than 200.
        ''' </summary>
        Public Function BuscarVeiculosDeDivulgacao() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscarVeiculosDeDivulgacao"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw
            Finally
                response = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Follows the same no-body pattern, and its Finally clears the response after return or
        ''' rethrow.
        ''' </summary>
        Public Function BuscarTiposDeVencimento() As DataSet
            Dim response As RestResponse = Nothing
            Try
                Resource = "RotinasGerais\BuscarTiposDeVencimento"

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)

                End If

            Catch ex As Exception
                Throw
            Finally
                response = Nothing
            End Try
        End Function

    End Class
End Namespace
