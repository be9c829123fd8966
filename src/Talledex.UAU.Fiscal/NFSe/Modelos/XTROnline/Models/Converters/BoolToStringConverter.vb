' Json.NET converter that writes Boolean and Nullable(Of Boolean) values as the strings "S" and
' "N" and reads them back. On reading, only those two letters in either case are accepted, and
' null is allowed only for the nullable type.
Imports Newtonsoft.Json

Namespace NFSe.Modelos.XTROnline.Models.Converters
    Friend Class BoolToStringConverter
        Inherits JsonConverter

        Public Overrides Function CanConvert(objectType As Type) As Boolean
            Return objectType = GetType(Boolean) OrElse objectType = GetType(Boolean?)
        End Function

        Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
            ' Nothing is written as JSON null rather than "N".
            If value Is Nothing Then
                writer.WriteNull()
                Return
            End If

            Dim boolValue As Boolean = CBool(value)
            writer.WriteValue(If(boolValue = True, "S", "N"))
        End Sub

        Public Overrides Function ReadJson(reader As JsonReader, objectType As Type, existingValue As Object, serializer As JsonSerializer) As Object
            ' Null becomes Nothing for Boolean? but throws for plain Boolean, which cannot hold
            ' it.
            If reader.TokenType = JsonToken.Null Then
                If objectType = GetType(Boolean?) Then
                    Return Nothing
                Else
                    Throw New JsonSerializationException("Cannot convert null value to Boolean.")
                End If
            End If

            ' Token text is upper-cased invariantly, so "s" reads as True. A JSON true token
            ' becomes "TRUE" and throws, like any other text.
            Dim textValue As Object = reader.Value.ToString().ToUpperInvariant()
            Select Case textValue
                Case "S"
                    Return True

                Case "N"
                    Return False

                Case Else
                    Throw New JsonSerializationException("Invalid boolean value: " & textValue)
            End Select
        End Function
    End Class
End Namespace
