' Wraps three InsumosGeral operations of the UAU API server as synchronous calls, each returning a
' DataSet. Every method sets Resource on this instance and attaches a request model as the JSON
' body. It then runs the request through req.Execute and converts a 200 reply. Any other status
' becomes the exception built by WebApiException.CriarException.
Imports RestSharp
Imports UAUApi.Models.InsumosGeral

Namespace wsInsumosGeral
Public Class wsInsumosGeral
    Inherits UAUApiServRequest
    ''' <summary>
    ''' URIApiServer and token go unchanged to the base request, which each method then uses as its
    ''' own request object.
    ''' </summary>
    Public Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub
    ''' <summary>
    ''' The five filters are copied into one ConsultarInsumosGeralRequest, so the filter objects
    ''' reach the body exactly as passed.
    ''' </summary>
    Public Function ConsultarInsumosGeral(
        CodigoInsumo As String,
        DescricaoInsumo As String,
        CodigoSubGrupo As Integer,
        ItemManutencao As FiltroPorItemManutencao,
        Patrimonio As FiltroPorPatrimonio
        ) As DataSet
        ' request is simply Me, so Resource and the body are set on the object the caller holds,
        ' and calls on one instance share it.
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "InsumosGeral\ConsultarInsumosGeral"
            Dim paramReq = New ConsultarInsumosGeralRequest
            paramReq.codigo_insumo = CodigoInsumo
            paramReq.descricao_insumo = DescricaoInsumo
            paramReq.codigosub_grupo = CodigoSubGrupo
            paramReq.item_manutencao = ItemManutencao
            paramReq.patrimonio = Patrimonio
            request.AddJsonBody(paramReq)

            response = req.Execute(request)
            ' Only exactly 200 counts as success. Any other code, including other 2xx replies,
            ' ends in the thrown exception.
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Return Models.JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so errors from Execute or
            ' deserialization reach the caller unchanged.
            Throw
        End Try
    End Function

    Public Function ConsultarInsumosGeralPorChave(
        codigo As String
        ) As DataSet
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "InsumosGeral\ConsultarInsumosGeralPorChave"
            ' InsumosGeralRequest is reused with only codigo set. Its other fields keep their
            ' defaults.
            Dim paramReq = New InsumosGeralRequest
            paramReq.codigo = codigo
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

    Public Function InserirInsumosGeral(
        codigo As String,
        descricao As String,
        unidade As String,
        usuario As String
        ) As DataSet
        Dim request As UAUApiServRequest = Me
        Dim response As RestResponse = Nothing
        Try
            request.Resource = "InsumosGeral\InserirInsumosGeral"
            Dim paramReq = New InsumosGeralRequest
            paramReq.codigo = codigo
            paramReq.descricao = descricao
            paramReq.unidade = unidade
            paramReq.usuario = usuario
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


End Class
End Namespace
