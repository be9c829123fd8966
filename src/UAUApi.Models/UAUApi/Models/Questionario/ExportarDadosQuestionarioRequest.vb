' Holds questionnaire answers for export either as a DataSet or as its JSON text.
' dsrespostas_quest_add sets both at once, while reading dsrespostas_quest turns pending JSON into
' a DataSet on first use and caches it. Because the JSON is emptied after that first read, the
' text property is filled only until the answers are first read.
Namespace UAUApi.Models.Questionario
Public Class ExportarDadosQuestionarioRequest
    ''' <summary>
    ''' Cache of the deserialized answers; Nothing until dsrespostas_quest_add runs or stored JSON
    ''' is read.
    ''' </summary>
    Private dsrespostas_questValue As DataSet

    Public Function dsrespostas_quest() As DataSet
        ' Deserializes only when nothing is cached and JSON is present; otherwise returns the
        ' cache, which is Nothing when both are empty.
        If dsrespostas_questValue Is Nothing AndAlso Not String.IsNullOrEmpty(_dsrespostas_quest_json) Then

            dsrespostas_questValue = JsonConvertCustom.DeserializeDataSet(_dsrespostas_quest_json)
            ' Clears the auto-property's backing field, so dsrespostas_quest_json reads empty from
            ' here on.
            _dsrespostas_quest_json = String.Empty
        End If
        Return dsrespostas_questValue
    End Function

    Public Sub dsrespostas_quest_add(data As DataSet)
        If data IsNot Nothing Then
            ' Stores the JSON form so that serializing the request still carries the answers.
            _dsrespostas_quest_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            _dsrespostas_quest_json = String.Empty
        End If
        ' Caches the same object passed in, so later dsrespostas_quest calls return it without
        ' deserializing.
        dsrespostas_questValue = data
    End Sub

    Public Property dsrespostas_quest_json As String
    Public Property num_form As Int16
    Public Property identificador As String
    Public Property login As String
    Public Property mdata_aplicacao As DateTime
End Class
End Namespace
