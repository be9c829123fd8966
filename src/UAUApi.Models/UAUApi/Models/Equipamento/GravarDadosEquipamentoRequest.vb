' Combines an Equipamento with a DataSet that is stored as JSON text in
' datasettipo_combustivel_json and rebuilt on demand. datasettipo_combustivel_add writes both the
' DataSet and its JSON form. The first call to datasettipo_combustivel after that parses any
' non-empty JSON into the private cache and empties the text.
Imports System.Data

Namespace UAUApi.Models.Equipamento
    Public Class GravarDadosEquipamentoRequest
        Public Property info_equipamento As Equipamento

        Private datasettipo_combustivelValue As DataSet

        ''' <summary>
        ''' The cache takes priority: deserialization runs only when the cache is Nothing and the
        ''' JSON string is non-empty.
        ''' </summary>
        Public Function datasettipo_combustivel() As DataSet
            If datasettipo_combustivelValue Is Nothing AndAlso Not String.IsNullOrEmpty(datasettipo_combustivel_json) Then
                datasettipo_combustivelValue = JsonConvertCustom.DeserializeDataSet(datasettipo_combustivel_json)
                ' After this line, reading datasettipo_combustivel_json returns an empty string,
                ' so the DataSet exists only in the private field.
                datasettipo_combustivel_json = String.Empty
            End If
            Return datasettipo_combustivelValue
        End Function

        Public Sub datasettipo_combustivel_add(data As DataSet)
            If data IsNot Nothing Then
                datasettipo_combustivel_json = JsonConvertCustom.SerializeDataSet(data)
            Else
                datasettipo_combustivel_json = String.Empty
            End If
            ' Passing Nothing empties both the cache and the JSON, so a later read returns
            ' Nothing.
            datasettipo_combustivelValue = data
        End Sub

        Public Property datasettipo_combustivel_json As String
    End Class
End Namespace
