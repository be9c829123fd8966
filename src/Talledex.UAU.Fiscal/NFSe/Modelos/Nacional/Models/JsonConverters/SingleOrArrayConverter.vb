' Reads a JSON value that can be either one object or an array into a List of the element type.
' This way replies that send a lone item and replies that send several both bind to IEnumerable
' properties.
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Models
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace NFSe.Modelos.Nacional.Models.JsonConverters
    Class SingleOrArrayConverter
        Inherits JsonConverter

        Public Overrides Function CanConvert(objectType As Type) As Boolean
            ' Matches only types built directly on IEnumerable(Of T), not List(Of T) or arrays.
            Return objectType.IsGenericType AndAlso objectType.GetGenericTypeDefinition() Is GetType(IEnumerable(Of ))
        End Function

        Public Overrides Function ReadJson(reader As JsonReader, objectType As Type,
                                           existingValue As Object, serializer As JsonSerializer) As Object

            Dim token As Object = JToken.Load(reader)
            Dim elementType As Object = objectType.GetGenericArguments()(0)
            ' The element type is taken from the property's generic argument, and a concrete
            ' List(Of T) is built as the object to return.
            Dim targetType As Object = GetType(List(Of )).MakeGenericType(DirectCast(elementType, Type))

            If token.Type = JTokenType.Array Then
                Return token.ToObject(targetType, serializer)
            ElseIf token.Type = JTokenType.Null Then
                Return Nothing
            Else
                ' A non-array token such as {"Codigo":"E1"} is converted to one T and added to a
                ' new list, giving a list with one item.
                Dim [single] As Object = Activator.CreateInstance(targetType)
                DirectCast([single], IList).Add(token.ToObject(elementType, serializer))
                Return [single]
            End If
        End Function

        Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
            ' Writing is not reshaped: the value is passed back to the serializer as it is.
            serializer.Serialize(writer, value)
        End Sub
    End Class
End Namespace
