' Calls the SubGrupoPat endpoints to search, delete and save sub-group records. Each method sets
' Resource on the inherited request, attaches a request model with AddJsonBody and sends this
' instance via req.Execute(Me). Search and save read a 200 body as a DataSet or a JSON string and
' throw CriarException otherwise, while delete hands status and response to CriarResultadoExecucao
' and returns its object.
Imports UAUApi.Models.SubGrupoPat
Imports UAUApi.Models
Imports Newtonsoft.Json


Namespace wsSubGrupoPat
    Public Class wsSubGrupoPat
       Inherits UAUApiServRequest


        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' The search mode and filter text go in the body unchanged; an empty filter is sent as it
        ''' is.
        ''' </summary>
        Public Function ConsultarSubGrupoPatrimonio(ConsultarPor As ConsultarPor, FiltroPesquisa As String) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "SubGrupoPat\ConsultarSubGrupoPatrimonio"

                Dim p As New ConsultarSubGrupoPatrimonioRequest()

                With p
                    .consultar_por = ConsultarPor
                    .filtro_pesquisa = FiltroPesquisa

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Unlike the other methods, no status check happens here; the outcome is reported through
        ''' the returned ResultadoExecucao.
        ''' </summary>
        Public Function ExcluirSubGrupoPatrimonio(CodigoSubGrupoPat As Int32) As ResultadoExecucao
            Dim resp As RestSharp.RestResponse = Nothing
            Dim uauResultado As ResultadoExecucao = Nothing

            Try

                MyBase.Resource = "SubGrupoPat\ExcluirSubGrupoPatrimonio"

                Dim p As New ExcluirSubGrupoPatrimonioRequest()

                With p
                    .codigosubgrupo_pat = CodigoSubGrupoPat

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                ' StatusCode is passed alongside the full response, and whatever
                ' CriarResultadoExecucao builds becomes the return value.
                uauResultado = WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)

            Catch ex As Exception
                Throw
            End Try

            ' Reached only when the Try finished, because any exception is rethrown before this
            ' line.
            Return uauResultado
        End Function

        ''' <summary>
        ''' TipoOperacao is typed as EnumPermissaoUAU, the same enum the permission checks take, and
        ''' travels as tipo_operacao with the whole SubGrupoPatrimonio object.
        ''' </summary>
        Public Function GravarSubGrupoPatrimonio(TipoOperacao As EnumPermissaoUAU, InfoSubGrupoPat As SubGrupoPatrimonio) As String
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "SubGrupoPat\GravarSubGrupoPatrimonio"

                Dim p As New GravarSubGrupoPatrimonioRequest()

                With p
                    .tipo_operacao = TipoOperacao
                    .infosubgrupo_pat = InfoSubGrupoPat

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    ' The 200 body must be a JSON string literal, and its text is returned.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

    End Class
End Namespace
