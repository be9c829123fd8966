' Wraps the Composicoes endpoints of the remote API. They cover composition codes and entries
' keyed by a composition code plus an insumo code, and every call returns a DataSet. Each method
' sets the inherited Resource, builds a request model from its arguments and attaches it with
' AddJsonBody (ConsultarTodasComposicoes attaches none), then runs req.Execute(Me). A 200 response
' is deserialized, and any other status becomes the exception from WebApiException.CriarException,
' which the Catch blocks rethrow unchanged. The Geral and GeralPesada pairs differ in the request
' model and in the coefProd, coefImProd and dMT values the Pesada variants also send.
Imports RestSharp
Imports UAUApi.Models


Namespace wsComposicoes

    Public Class wsComposicoes
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Passes the server address and token to the base class; no state is kept here.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub


        ''' <summary>
        ''' Consulta Todas Composicoes
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ConsultarTodasComposicoes() As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Composicoes\ConsultarTodasComposicoes"

                ' No request model is built, so Execute runs with only the Resource set.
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
        ''' Consulta Composicoes Por Chave
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ConsultarComposicoesPorChave(ByVal codigo As String) As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Composicoes\ConsultarComposicoesPorChave"

                ' ComposicoesRequest is the same model InserirComposicoes uses; here only codigo
                ' is filled and every other field keeps its default.
                Dim objReq As New Composicoes.ComposicoesRequest

                objReq.codigo = codigo

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' Unlike the other methods, the body is read as a single DataTable and wrapped
                    ' in a new DataSet, so callers get exactly one table at Tables(0).
                    Dim ds As New Data.DataSet
                    ds.Tables.Add(JsonConvertCustom.DeserializeDataTable(response.Content))
                    Return ds
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            Finally

            End Try
        End Function

        ''' <summary>
        ''' The result comes back as a DataSet rather than a plain status.
        ''' </summary>
        Public Function InserirComposicoes(ByVal codigo As String, ByVal descricao As String, ByVal unidade As String, ByVal prodEquipe As Integer, ByVal tipoCusto As String, ByVal civilPes As Byte, ByVal categoria As String, ByVal cap As String, ByVal usuario As String) As Data.DataSet

            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Composicoes\InserirComposicoes"

                ' Reuses the key-lookup model, this time with its descriptive fields filled from
                ' the arguments; civilPes is sent as a Byte.
                Dim objReq As New Composicoes.ComposicoesRequest

                objReq.codigo = codigo
                objReq.descricao = descricao
                objReq.unidade = unidade
                objReq.prodEquipe = prodEquipe
                objReq.tipoCusto = tipoCusto
                objReq.civilPes = civilPes
                objReq.categoria = categoria
                objReq.CAP = cap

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


        Public Function InserirInsumoComposicoesGeral(ByVal codComposicao As String, ByVal codInsumo As String, ByVal tipoItem As Byte, ByVal coeficiente As Double, ByVal preco As Double) As Data.DataSet
            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Composicoes\InserirInsumoComposicoesGeral"

                ' Sends codComposicao, codInsumo, tipoItem, coeficiente and preco together in one
                ' InsumoComposicaoGeralRequest.
                Dim objReq As New Composicoes.InsumoComposicaoGeralRequest

                objReq.codComposicao = codComposicao
                objReq.codInsumo = codInsumo
                objReq.tipoItem = tipoItem
                objReq.coeficiente = coeficiente
                objReq.preco = preco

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


        Public Function InserirInsumoComposicoesGeralPesada(ByVal codComposicao As String, ByVal codInsumo As String, ByVal tipoItem As Byte, ByVal coeficiente As Double, ByVal preco As Double, ByVal coefProd As Double, ByVal coefImProd As Double, ByVal dMT As Double) As Data.DataSet
            'Grava - Tabela CompInsGeralPesada

            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Composicoes\InserirInsumoComposicoesGeralPesada"

                ' The Pesada model carries coefProd, coefImProd and dMT besides the five fields
                ' the Geral variant sends.
                Dim objReq As New Composicoes.InsumoComposicaoGeralPesadaRequest

                objReq.codComposicao = codComposicao
                objReq.codInsumo = codInsumo
                objReq.tipoItem = tipoItem
                objReq.coeficiente = coeficiente
                objReq.coefProd = coefProd
                objReq.coefImProd = coefImProd
                objReq.dMT = dMT
                objReq.preco = preco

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


        Public Function AlterarInsumoComposicoesGeral(ByVal codComposicao As String, ByVal codInsumo As String, ByVal coeficiente As Double, ByVal preco As Double) As Data.DataSet
            'altera - Tabela CompInsGeral pk(codcomp,codins)

            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Composicoes\AlterarInsumoComposicoesGeral"

                Dim objReq As New Composicoes.InsumoComposicaoGeralRequest

                objReq.codComposicao = codComposicao
                objReq.codInsumo = codInsumo
                ' The update signature has no tipoItem parameter, so it is always sent as 0.
                ' Changing this value affects every call made through this method.
                objReq.tipoItem = 0
                objReq.coeficiente = coeficiente
                objReq.preco = preco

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


        Public Function AlterarInsumoComposicoesGeralPesada(ByVal codComposicao As String, ByVal codInsumo As String, ByVal coeficiente As Double, ByVal preco As Double, ByVal coefProd As Double, ByVal coefImProd As Double, ByVal dMT As Double) As Data.DataSet
            'altera - Tabela CompInsGeralPesada pk(codcomp,codins)

            Dim response As RestResponse = Nothing
            Try

                MyBase.Resource = "Composicoes\AlterarInsumoComposicoesGeralPesada"

                ' Same model as the Pesada insert, with tipoItem fixed at 0 for the same reason as
                ' in AlterarInsumoComposicoesGeral.
                Dim objReq As New Composicoes.InsumoComposicaoGeralPesadaRequest

                objReq.codComposicao = codComposicao
                objReq.codInsumo = codInsumo
                objReq.tipoItem = 0
                objReq.coeficiente = coeficiente
                objReq.coefProd = coefProd
                objReq.coefImProd = coefImProd
                objReq.dMT = dMT
                objReq.preco = preco

                MyBase.AddJsonBody(objReq)
                response = req.Execute(Me)

                If response.StatusCode = Net.HttpStatusCode.OK Then
                    ' The same 200-only rule applies as elsewhere: a 404, for example, raises
                    ' rather than returning an empty DataSet.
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
