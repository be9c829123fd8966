' Client calls for the CaixaObra endpoints. Each method sets Resource, usually adds a request
' model as the JSON body, and executes through the inherited req. Unlike the other clients, a 200
' reply is returned as raw content text with no decoding, leaving parsing to the caller. Non-200
' replies become the exception from WebApiException.CriarException. The last reply is stored in
' the shared _Response field.
Imports UAUApi.Models.CaixaObra
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Net

Namespace wsCaixaObra
    Public Class WsCaixaObra
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Overwritten by every method, so after a call it holds that call's reply only until the
        ''' next call.
        ''' </summary>
        Private _Response As RestResponse

        Public Sub New(URIApiServer As String,
                token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' The supplier code goes into CodigoPessoa of LancamentosFornecedorRequest; empresa and
        ''' obra map by name.
        ''' </summary>
        Public Function ConsultarLancamentosCaixaObraPorFornecedor(empresa As Integer, obra As String, fornecedor As Integer) As String
            Try
                Dim req_model As New LancamentosFornecedorRequest With {.CodigoPessoa = fornecedor,
                    .Empresa = empresa,
                    .Obra = obra
                    }
                Resource = "CaixaObra\ConsultarLancamentos"
                AddJsonBody(req_model)
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    ' The content is handed back untouched. If the server sends a JSON-encoded
                    ' string such as "\"x\"", the caller receives the quotes and escapes too.
                    Return _Response.Content
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The caller builds the full ExtratoCaixaObraRequest; it is passed through unchanged.
        ''' </summary>
        Public Function ConsultarExtratoCaixaObra(requestParams As ExtratoCaixaObraRequest) As String
            Try
                Resource = "CaixaObra\ConsultarExtratoCaixaObra"
                AddJsonBody(requestParams)
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    Return _Response.Content
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' No AddJsonBody call is made here; only Resource is set before execution.
        ''' </summary>
        Public Function ConsultarConfigsCaixaObraMobile() As String
            Try
                Resource = "CaixaObra\ConsultarConfigsCaixaObraMobile"
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    Return _Response.Content
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same pass-through pattern as ConsultarExtratoCaixaObra, with an InsumoCaixaObraRequest
        ''' body.
        ''' </summary>
        Public Function ConsultarInsumosCaixaObra(paramsRequest As InsumoCaixaObraRequest) As String
            Try
                Resource = "CaixaObra\ConsultarInsumosCaixaObra"
                AddJsonBody(paramsRequest)
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    Return _Response.Content
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        Public Function GravarLancamentoCaixaObra(params As CaixaObraRequest) As String
            Try
                Resource = "CaixaObra\GravarLancamentoCaixaObra"
                AddJsonBody(params)
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    Return _Response.Content
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The endpoint path is DeletarLancamentoCaixaObra, which differs from this method's name.
        ''' Search by the path when matching server routes.
        ''' </summary>
        Public Function ExcluirLancamentoCaixaObra(params As Models.CaixaObra.DeletarCaixaObraRequest) As String
            Try
                Resource = "CaixaObra\DeletarLancamentoCaixaObra"
                AddJsonBody(params)
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    Return _Response.Content
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Posts to ConsultaSaldoFornecedor and returns the raw reply text.
        ''' </summary>
        Public Function BuscarSaldoFornecedor(params As SaldoRequest) As String
            Try
                Resource = "CaixaObra\ConsultaSaldoFornecedor"
                AddJsonBody(params)
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    Return _Response.Content
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same pattern with a DashboardRequest body. The result is undecoded text, unlike the
        ''' string decoding done in WsDashboardMobile.
        ''' </summary>
        Public Function BuscarDadosDashboard(params As DashboardRequest) As string
            Try
                Resource = "CaixaObra\BuscarDadosDashboard"
                AddJsonBody(params)
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    Return  _Response.Content
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
