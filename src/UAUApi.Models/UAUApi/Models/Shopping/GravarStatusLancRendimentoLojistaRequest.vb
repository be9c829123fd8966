' Carries a rendimentos DataSet with the user and user type, storing the DataSet as JSON in
' ds_rendimentos_json. ds_rendimentos_add serializes and caches a DataSet, and ds_rendimentos
' rebuilds it from that JSON on first read.
Namespace UAUApi.Models.Shopping
Public Class GravarStatusLancRendimentoLojistaRequest
    Public Function ds_rendimentos() As DataSet
        If ds_rendimentosValue Is Nothing AndAlso Not String.IsNullOrEmpty(ds_rendimentos_json) Then
            ds_rendimentosValue = JsonConvertCustom.DeserializeDataSet(ds_rendimentos_json)
            ' Once the DataSet is cached, later reads ignore ds_rendimentos_json, so assigning new
            ' JSON afterwards does not refresh it.
            ds_rendimentos_json = String.Empty
        End If
        Return ds_rendimentosValue
    End Function
    Public Sub ds_rendimentos_add(ByVal data As DataSet)
        If data IsNot Nothing Then
            ds_rendimentos_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            ds_rendimentos_json = String.Empty
        End If
        ds_rendimentosValue = data
    End Sub
    Dim ds_rendimentosValue As DataSet
    Public Property ds_rendimentos_json As String
    Public Property s_usuario As String
    Public Property tipo_usuario As Byte
End Class
End Namespace
