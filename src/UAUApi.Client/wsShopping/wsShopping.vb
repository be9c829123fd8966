' Calls the mall endpoints of the API server and turns each reply into a .NET value. Every public
' method runs the same steps on the inherited request: set Resource to the endpoint path, fill a
' request model from its arguments and attach it with AddJsonBody when there are inputs, run
' req.Execute(Me), then check the status code. A 200 reply becomes a DataSet through
' JsonConvertCustom or a String through Newtonsoft; the two Subs return nothing. Any other status
' becomes a WebApiException from CriarException, and every Catch rethrows it unwrapped.
Imports UAUApi.Models.Shopping
Imports Dradevio.Utils
Imports System.Data
Imports Newtonsoft.Json


Namespace wsShopping
    ''' <summary>
    ''' Client for the mall endpoints. It uses the same request pattern as Seguranca, and 200 is the
    ''' only accepted status.
    ''' </summary>
    Public Class wsShopping
       Inherits UAUApiServRequest


        ''' <summary>
        ''' The server URI and the token are handed to the base request unchanged. This class adds
        ''' no state of its own, so every call works only with what the base request holds.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' The launch date range is sent as given. Nothing here checks that the start is not after
        ''' the end.
        ''' </summary>
        Public Function ConsultarRendimentoLojista(codEmpresa As Int32, CodObra As String, NumVenda As Int32, dtIniLancamento As DateTime, dtFimLancamento As DateTime) As DataSet
            ' resp is read only after Execute assigns it. Anything thrown before that point leaves
            ' the method through the Catch, so the status check never sees Nothing.
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                ' Resource has to be set before AddJsonBody and Execute, because the base request
                ' sends whatever endpoint path was stored last.
                MyBase.Resource = "Shopping\ConsultarRendimentoLojista"

                ' A new request model is built on each call, so no argument from an earlier call
                ' can be carried into this one.
                Dim p As New ConsultarRendimentoLojistaRequest()

                With p
                    .cod_empresa = codEmpresa
                    .cod_obra = CodObra
                    .num_venda = NumVenda
                    .ini_lancamento = dtIniLancamento
                    .fim_lancamento = dtFimLancamento

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                ' Only the exact code 200 counts as success. A reply of 201 or 204, for example,
                ' goes to the exception branch even though it is a 2xx code.
                If resp.StatusCode = 200 Then

                    ' The whole reply content is handed to JsonConvertCustom. Any shaping of
                    ' tables inside the DataSet happens there, not in this method.
                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    ' CriarException builds the exception from the failed response, and Throw
                    ' raises it. The Catch below passes it on unchanged.
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                ' A bare Throw rethrows the same exception object and keeps its stack trace.
                ' Callers therefore see the WebApiException or the deserialization error directly.
                Throw
            End Try


        End Function

        ''' <summary>
        ''' The DataSet is passed to ds_rendimentos_add rather than assigned. The reply must be a
        ''' JSON string.
        ''' </summary>
        Public Function GravarStatusLancRendimentoLojista(dsRendimentos As DataSet, sUsuario As String, tipoUsuario As Byte) As String
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Shopping\GravarStatusLancRendimentoLojista"

                ' The request gets the user name and the type code exactly as passed, with no
                ' range check on the Byte.
                Dim p As New GravarStatusLancRendimentoLojistaRequest()

                With p
                    .ds_rendimentos_add(dsRendimentos)
                    .s_usuario = sUsuario
                    .tipo_usuario = tipoUsuario

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    ' A reply of "\"ok\"" yields ok, and the JSON literal null yields Nothing
                    ' rather than an exception.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' tipoUsuario is an Int32 here, but GravaRendimentos and GravarStatusLancRendimentoLojista
        ''' take it as a Byte.
        ''' </summary>
        Public Function BuscaProdutos(usuario As String, tipoUsuario As Int32, codigoPessoa As Int32) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                ' The three arguments go into the body. The type code is widened only in this
                ' method's signature, and nothing converts it here.
                MyBase.Resource = "Shopping\BuscaProdutos"

                Dim p As New BuscaProdutosRequest()

                With p
                    .usuario = usuario
                    .tipo_usuario = tipoUsuario
                    .codigo_pessoa = codigoPessoa

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' All filter values go to the server whichever of filtra_pessoa and filtra_usuario are
        ''' set. contratoAtivo is a Byte, not a Boolean.
        ''' </summary>
        Public Function BuscaVendasLojista(data As DateTime, codigoPessoa As Int32, tipoUsuario As Int32, usuario As String, codigoProduto As Int32, filtraPessoa As Boolean, filtraUsuario As Boolean, contratoAtivo As Byte) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                ' The two Boolean flags are sent together with every filter value. Whether a
                ' filter is applied is left to the server.
                MyBase.Resource = "Shopping\BuscaVendasLojista"

                Dim p As New BuscaVendasLojistaRequest()

                With p
                    .data = data
                    .codigo_pessoa = codigoPessoa
                    .tipo_usuario = tipoUsuario
                    .usuario = usuario
                    .codigo_produto = codigoProduto
                    .filtra_pessoa = filtraPessoa
                    .filtra_usuario = filtraUsuario
                    .contrato_ativo = contratoAtivo

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' The sale is picked by company, obra and sale number, and the date is sent alongside
        ''' them. The reply is returned as a DataSet, like the other lookups.
        ''' </summary>
        Public Function BuscaRendimentosLojista(data As DateTime, empresa As Int32, obra As String, numeroVenda As Int32) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Shopping\BuscaRendimentosLojista"

                Dim p As New BuscaRendimentosLojistaRequest()

                With p
                    .data = data
                    .empresa = empresa
                    .obra = obra
                    .numero_venda = numeroVenda

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Only the month argument carries the period. The reply is read as a JSON string.
        ''' </summary>
        Public Function BuscaSituacaoVendasLojistas(empresa As Int32, obra As String, venda As Int32, mes As DateTime) As String
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                ' Resource is set first, as in every method, so this call never uses the endpoint
                ' left by an earlier call on the same instance.
                MyBase.Resource = "Shopping\BuscaSituacaoVendasLojistas"

                Dim p As New BuscaSituacaoVendasLojistasRequest()

                With p
                    .empresa = empresa
                    .obra = obra
                    .venda = venda
                    ' The whole DateTime is serialized, including its day and time parts. Any
                    ' cutting down to a month happens on the server.
                    .mes = mes

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    ' As with the other string replies, a JSON null reply yields Nothing, and
                    ' unquoted text makes DeserializeObject throw.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' valorLancamento is a Double, so an amount such as 0.1 is carried as the nearest binary
        ''' value, not an exact decimal.
        ''' </summary>
        Public Sub GravaRendimentos(dia As DateTime, lojista As Boolean, empresa As Int32, obra As String, venda As Int32, valorLancamento As Double, usuario As String, tipoUsuario As Byte)
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                ' This is one of the two Subs here. Success is known only from the status check
                ' below, since no reply content is read.
                MyBase.Resource = "Shopping\GravaRendimentos"

                Dim p As New GravaRendimentosRequest()

                With p
                    .dia = dia
                    .lojista = lojista
                    .empresa = empresa
                    .obra = obra
                    .venda = venda
                    .valor_lancamento = valorLancamento
                    .usuario = usuario
                    .tipo_usuario = tipoUsuario

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                ' Any status other than 200 raises, even when the body is empty.
                If resp.StatusCode <> 200 Then
                    ' On any non-200 status the exception is raised from the response. A 200 reply
                    ' returns with its body ignored.
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try


        End Sub

        ''' <summary>
        ''' Only the company code is sent. The reply is turned into a DataSet the same way as in the
        ''' other lookups.
        ''' </summary>
        Public Function ConsultarLocalizacao(empresa As Int32) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Shopping\ConsultarLocalizacao"

                Dim p As New ConsultarLocalizacaoRequest()

                With p
                    .empresa = empresa

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' No body is sent. The whole activity list comes back as a DataSet.
        ''' </summary>
        Public Function ConsultarAtividades() As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                ' No AddJsonBody call comes between setting Resource and Execute, so the request
                ' is sent without a body.
                MyBase.Resource = "Shopping\ConsultarAtividades"

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' The list is attached unchanged, with no filtering or de-duplication here, and an empty
        ''' list is still sent.
        ''' </summary>
        Public Function ImportacaoDeParcelasShopping(Parcelas As List(Of Parcelas.ParcelaShoppingRequest)) As String
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                ' The endpoint name is ImportacaoDeParcelas, which differs from this method's
                ' name.
                MyBase.Resource = "Shopping\ImportacaoDeParcelas"

                ' The model carries only the list. Nothing else about the parcels is added here.
                Dim p As New ImportacaoDeParcelasShoppingRequest()

                With p
                    ' The list reference is assigned with no check, so Nothing is passed on as it
                    ' is rather than rejected at this point.
                    .Parcelas = Parcelas

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    ' The server's answer to the import comes back as one JSON string, and it is
                    ' not interpreted any further here.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                ' The last rethrow keeps this import's failures in the same form as every other
                ' method in this class.
                Throw
            End Try


        End Function

    End Class
End Namespace
