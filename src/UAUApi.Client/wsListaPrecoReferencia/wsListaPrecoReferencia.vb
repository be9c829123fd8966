' Calls four ListaPrecoReferencia operations of the UAU API server. Two query a supplier's price
' lists and return a DataSet, one saves changed list items and returns strings, and one checks a
' person code and returns a Boolean. Each method sets Resource on this instance, adds the request
' model as the JSON body and runs req.Execute. A 200 reply is then deserialized, and any other
' status raises WebApiException.CriarException.
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models.ListaPrecoReferencia

Namespace wsListaPrecoReferencia
Public Class wsListaPrecoReferencia
    Inherits UAUApiServRequest

    Public Sub New(URIApiServer As String, token As String)
        ' Call MyBase.New works like MyBase.New, and it must stay the constructor's first
        ' statement.
        Call MyBase.New(URIApiServer, token)
    End Sub

    Public Function ConsultarListaPrecoReferenciaFornPorFornecedor(
        codigoFornecedor As Integer,
        statusListaFornecedor As Integer
        ) As DataSet
        ' request aliases Me, so the Resource and body set below live on this instance and are
        ' what req.Execute receives.
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing

        Try
            request.Resource = "ListaPrecoReferencia\ConsultarListaPrecoReferenciaFornPorFornecedor"
            Dim paramReq = New ConsultarListaPrecoReferenciaFornPorFornecedorRequest
            paramReq.codigo_fornecedor = codigoFornecedor
            paramReq.statuslista_fornecedor = statusListaFornecedor
            request.AddJsonBody(paramReq)

            response = req.Execute(request)

            ' A 200 body is turned into a DataSet by JsonConvertCustom.DeserializeDataSet. Every
            ' other status, other 2xx codes included, becomes an exception built from the
            ' response.
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarItensListaPrecoReferenciaPorFornecedor(
        codigoFornecedor As Integer,
        numeroLista As Integer
        ) As DataSet
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing

        Try
            request.Resource = "ListaPrecoReferencia\ConsultarItensListaPrecoReferenciaPorFornecedor"
            Dim paramReq = New ConsultarItensListaPrecoReferenciaPorFornecedorRequest
            paramReq.codigo_fornecedor = codigoFornecedor
            paramReq.numero_lista = numeroLista
            request.AddJsonBody(paramReq)

            response = req.Execute(request)

            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' confirmarLista is a Byte rather than a Boolean, so it is serialized as a JSON number.
    ''' </summary>
    Public Function GravarItensPrecoReferenciaForn(
        listaItemPrecoReferenciaForn() As ItemAlteradoListaPrecoRefForn,
        confirmarLista As Byte,
        codFornecedor As Integer,
        numLista As Integer,
        usrAltIlprf As String
        ) As String()

        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing

        Try
            request.Resource = "ListaPrecoReferencia\GravarItensPrecoReferenciaForn"
            Dim paramReq As New GravarItensPrecoReferenciaFornRequest
            ' ToList copies the array into the list the model holds. A Nothing array throws
            ' ArgumentNullException here, before anything is sent.
            paramReq.listaitemprecoreferencia_forn = listaItemPrecoReferenciaForn.ToList
            paramReq.confirmar_lista = confirmarLista
            paramReq.codigo_fornecedor = codFornecedor
            paramReq.numero_lista = numLista
            paramReq.usralt_ilprf = usrAltIlprf
            request.AddJsonBody(paramReq)

            response = req.Execute(request)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' Unlike the queries, this reply is read with plain JsonConvert as a JSON array of
                ' strings. For example, ["a","b"] becomes a two-element String().
                Return JsonConvert.DeserializeObject(Of String())(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExisteVinculoFornecedordaEmpresa(
        codigoPessoa As Integer
        ) As Boolean
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing

        Try
            request.Resource = "ListaPrecoReferencia\ExisteVinculoFornecedordaEmpresa"
            Dim paramReq As New ExisteVinculoFornecedordaEmpresaRequest
            paramReq.codigo_pessoa = codigoPessoa
            request.AddJsonBody(paramReq)

            response = req.Execute(request)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' The body is read as a JSON Boolean, so a reply of true or false maps straight to
                ' the return value.
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its stack trace intact.
            Throw
        End Try
    End Function

End Class
End Namespace
