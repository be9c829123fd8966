' Json.NET converter that writes Integer and Nullable(Of Integer) values as JSON strings, so 42
' becomes "42". On reading it accepts any token whose text parses as a 32-bit integer.
Imports Newtonsoft.Json

Namespace NFSe.Modelos.XTROnline.Models.Converters
    Friend Class IntToStringConverter
        Inherits JsonConverter

        Public Overrides Function CanConvert(objectType As Type) As Boolean
            Return objectType = GetType(Integer) OrElse objectType = GetType(Integer?)
        End Function

        Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
            ' Nothing becomes JSON null rather than a string.
            If value Is Nothing Then
                writer.WriteNull()
            Else
                writer.WriteValue(value.ToString())
            End If
        End Sub

        Public Overrides Function ReadJson(reader As JsonReader, objectType As Type, existingValue As Object, serializer As JsonSerializer) As Object
            ' Null is allowed only for Integer?; plain Integer throws.
            If reader.TokenType = JsonToken.Null Then
                If objectType = GetType(Integer?) Then
                    Return Nothing
                Else
                    Throw New JsonSerializationException("Cannot convert null value to Integer.")
                End If
            End If

            Dim textValue As Object = reader.Value.ToString
            Dim intValue As Integer
            ' Integer.TryParse uses the current culture. Text such as "4.5", "abc" or a value
            ' beyond the Int32 range fails and raises JsonSerializationException.
            If Integer.TryParse(CStr(textValue), intValue) Then
                Return intValue
            Else
                Throw New JsonSerializationException("Invalid integer value: " & textValue)
            End If
        End Function
    End Class
End Namespace
