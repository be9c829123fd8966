' Looks up one record by empresa and obra through the Obras\ConsultarObraPorChave endpoint and
' returns the reply as a single-table DataSet. Any status other than 200 raises a WebApiException.
Imports RestSharp
Imports UAUApi.Models
Imports System.Net
Namespace wsObras
    Public Class wsObras
        Inherits UAUApiServRequest

        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        Public Function ConsultarObraPorChave(empresa As Short, obra As String) As DataSet
            Dim restResponse As RestSharp.RestResponse = Nothing
            Try
                ' It is set on each call because this instance is itself the request passed to
                ' Req.Execute.
                MyBase.Resource = "Obras\ConsultarObraPorChave"
                Dim jsonRequest As New Models.Obras.ObrasRequest() With {
                    .empresa = empresa,
                    .obra = obra
                }
                MyBase.AddJsonBody(jsonRequest)
                restResponse = Req.Execute(Me)
                If restResponse.StatusCode = HttpStatusCode.OK Then
                    Dim ds As New DataSet
                    ' Each call builds a new DataSet that holds only the table deserialized from
                    ' the response content.
                    ds.Tables.Add(Models.JsonConvertCustom.DeserializeDataTable(restResponse.Content))
                    Return ds
                Else
                    Throw WebApiException.CriarException(restResponse)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class

End Namespace
