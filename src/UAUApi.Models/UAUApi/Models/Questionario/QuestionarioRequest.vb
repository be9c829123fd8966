' These request models carry questionnaire data, each DataSet travelling as a JSON string
' property. The add method serializes a DataSet into that string and keeps the object too. The
' reader method parses the string only when no object is held yet.
Namespace UAUApi.Models.Questionario
Public Class ConsultarQuestionariosParaImportacaoRequest
    Public Property login As String
End Class

Public Class ImportarDadosQuestionarioRequest
    Dim dsValue As DataSet
    Public Function ds() As DataSet
        ' Parsing is lazy and happens at most once per request object.
        If dsValue Is Nothing AndAlso Not String.IsNullOrEmpty(ds_json) Then
            dsValue = JsonConvertCustom.DeserializeDataSet(ds_json)
            ' After parsing, ds_json no longer carries the data. Call ds_add again before this
            ' object is serialized and sent on.
            ds_json = String.Empty
        End If
        Return dsValue
    End Function
    Public Sub ds_add(data As DataSet)
        If data IsNot Nothing Then
            ds_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            ds_json = String.Empty
        End If
        ' Keeping the same object lets ds() return it without parsing. Passing Nothing clears both
        ' the object and the JSON.
        dsValue = data
    End Sub

    Public Property ds_json As String

End Class

''' <summary>
''' Follows the same JSON-backed DataSet pattern, with ds_questionario_json as the serialized form.
''' </summary>
Public Class ImportarDadosFVSQuestionarioRequest
    Dim ds_questionarioValue As DataSet
    Public Function ds_questionario() As DataSet
        If ds_questionarioValue Is Nothing AndAlso Not String.IsNullOrEmpty(ds_questionario_json) Then
            ds_questionarioValue = JsonConvertCustom.DeserializeDataSet(ds_questionario_json)
            ds_questionario_json = String.Empty
        End If
        Return ds_questionarioValue
    End Function
    Public Sub ds_questionario_add(data As DataSet)
        If data IsNot Nothing Then
            ds_questionario_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            ds_questionario_json = String.Empty
        End If
        ds_questionarioValue = data
    End Sub

    Public Property ds_questionario_json As String
    Public Property identificador As String
End Class

''' <summary>
''' Follows the same JSON-backed DataSet pattern as ImportarDadosQuestionarioRequest, plus the
''' login.
''' </summary>
Public Class AtualizarDadosQuestionarioPocketRequest
    Dim dsValue As DataSet
    Public Function ds() As DataSet
        If dsValue Is Nothing AndAlso Not String.IsNullOrEmpty(ds_json) Then
            dsValue = JsonConvertCustom.DeserializeDataSet(ds_json)
            ds_json = String.Empty
        End If
        Return dsValue
    End Function
    Public Sub ds_add(data As DataSet)
        If data IsNot Nothing Then
            ds_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            ds_json = String.Empty
        End If
        dsValue = data
    End Sub

    Public Property ds_json As String
    Public Property login As String
End Class

Public Class EncontrarRespostasPorQuestionarioRequest
    Public Property num_form As Int16
    Public Property identificador As String
End Class

End Namespace
