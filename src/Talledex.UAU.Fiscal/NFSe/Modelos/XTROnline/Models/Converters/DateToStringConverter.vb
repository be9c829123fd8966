' Json.NET converter that exchanges Date and Nullable(Of Date) values as plain yyyy-MM-dd strings.
' Any time of day is dropped when writing and must be absent when reading.
Imports System.Globalization
Imports Newtonsoft.Json

Namespace NFSe.Modelos.XTROnline.Models.Converters
    Friend Class DateToStringConverter
        Inherits JsonConverter

        Public Overrides Function CanConvert(objectType As Type) As Boolean
            Return objectType = GetType(Date) OrElse objectType = GetType(Date?)
        End Function

        Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
            If value Is Nothing Then
                writer.WriteNull()
                Return
            End If

            Dim dateValue As Date = CDate(value)
            writer.WriteValue(dateValue.ToString("yyyy-MM-dd"))
        End Sub

        Public Overrides Function ReadJson(reader As JsonReader, objectType As Type, existingValue As Object, serializer As JsonSerializer) As Object
            ' Null is accepted only for the nullable type; plain Date throws.
            If reader.TokenType = JsonToken.Null Then
                If objectType = GetType(Date?) Then
                    Return Nothing
                Else
                    Throw New JsonSerializationException("Cannot convert null value to Date.")
                End If
            End If

            Dim dateText As Object = reader.Value.ToString
            Dim dateValue As Date
            ' Exact parse with the invariant culture: the text must be a four-digit year,
            ' two-digit month and two-digit day joined by hyphens. Anything else, such as text
            ' with a time part or with slashes, throws.
            If Date.TryParseExact(CStr(dateText), "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, dateValue) Then
                Return dateValue
            Else
                Throw New JsonSerializationException("Invalid date value: " & dateText)
            End If
        End Function
    End Class
End Namespace
