' Carries measurement identifiers, quantity and price formats and a user, plus item rows that
' travel as JSON in dados_itens_med_json and are rebuilt on demand as a cached DataTable.
Namespace UAUApi.Models.Medicao
Public Class GravarItemMedicaoRequest
  Public Property empresa As Short
  Public Property obra As String
  Public Property contrato As Integer
  Public Property medicao As Short

  Private dados_itens_medValue As DataTable

  Public Function dados_itens_med() As DataTable
    If dados_itens_medValue Is Nothing AndAlso Not String.IsNullOrEmpty(dados_itens_med_json) Then
      dados_itens_medValue = JsonConvertCustom.DeserializeDataTable(dados_itens_med_json)
      ' From here on the JSON is empty, so only the cache holds the rows until dados_itens_med_add
      ' runs again.
      dados_itens_med_json = String.Empty
    End If
    Return dados_itens_medValue
  End Function

  Public Sub dados_itens_med_add(data As DataTable)
    If data IsNot Nothing Then
      dados_itens_med_json = JsonConvertCustom.SerializeDataTable(data)
    Else
      dados_itens_med_json = String.Empty
    End If
    dados_itens_medValue = data
  End Sub

  Public Property dados_itens_med_json As String
  Public Property format_qtde As String
  Public Property format_preco As String
  Public Property usuario As String
End Class
End Namespace
