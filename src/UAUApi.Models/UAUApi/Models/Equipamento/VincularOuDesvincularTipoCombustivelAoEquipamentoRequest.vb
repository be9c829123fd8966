' Carries codigo_equipamento, usuario and a DataSet held in datasettipo_combustivel_json. It uses
' the same lazy JSON round trip as GravarDadosEquipamentoRequest. A caller can set the JSON
' directly or call datasettipo_combustivel_add, then read the DataSet through
' datasettipo_combustivel.
Imports System.Data

Namespace UAUApi.Models.Equipamento
    Public Class VincularOuDesvincularTipoCombustivelAoEquipamentoRequest
        Public Property codigo_equipamento As Integer

        Private datasettipo_combustivelValue As DataSet

        ''' <summary>
        ''' Returns the cached DataSet if one exists. Otherwise it deserializes non-empty JSON once
        ''' and returns Nothing when both are empty.
        ''' </summary>
        Public Function datasettipo_combustivel() As DataSet
            If datasettipo_combustivelValue Is Nothing AndAlso Not String.IsNullOrEmpty(datasettipo_combustivel_json) Then
                datasettipo_combustivelValue = JsonConvertCustom.DeserializeDataSet(datasettipo_combustivel_json)
                ' Once the JSON has been parsed, the text is emptied, so the DataSet lives only in
                ' the private field from then on.
                datasettipo_combustivel_json = String.Empty
            End If
            Return datasettipo_combustivelValue
        End Function

        Public Sub datasettipo_combustivel_add(data As DataSet)
            If data IsNot Nothing Then
                ' Serializes immediately, so datasettipo_combustivel_json holds the data before
                ' any read occurs.
                datasettipo_combustivel_json = JsonConvertCustom.SerializeDataSet(data)
            Else
                datasettipo_combustivel_json = String.Empty
            End If
            ' The cache is set directly, so the next read skips deserialization; passing Nothing
            ' leaves both the cache and the JSON empty.
            datasettipo_combustivelValue = data
        End Sub

        Public Property datasettipo_combustivel_json As String
        Public Property usuario As String
    End Class
End Namespace
