' Keeps reservation data either as a cached DataSet or as dados_reserva_json text, and converts
' between the two with JsonConvertCustom when needed.
Namespace UAUApi.Models.Reserva
Public Class GravarReservaRequest
    Dim _dados_reserva As System.Data.DataSet

    Property dados_reserva_json As String

    Public Function dados_reserva() As System.Data.DataSet

        If _dados_reserva Is Nothing AndAlso Not String.IsNullOrEmpty(dados_reserva_json) Then
            _dados_reserva = JsonConvertCustom.DeserializeDataSet(dados_reserva_json)
            ' Once the JSON is deserialized it is cleared, so later calls return the cached
            ' DataSet and dados_reserva_json reads empty.
            dados_reserva_json = String.Empty
        End If

        Return _dados_reserva
    End Function

    Sub dados_reserva_add(data As System.Data.DataSet)
        If data IsNot Nothing Then
            dados_reserva_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            dados_reserva_json = String.Empty
        End If
        _dados_reserva = data
    End Sub
End Class
End Namespace
