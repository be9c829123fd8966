' Converts objects to and from UTF-8 JSON text with DataContractJsonSerializer, for a type the
' caller names.
Imports Newtonsoft.Json

Namespace Utilitarios.Serializacao
    Public Class JsonConvert
        ''' <summary>
        ''' tipo sets the contract, so obj must be of that type or one it knows. ToArray copies the
        ''' whole stream whatever its position.
        ''' </summary>
        Public Shared Function JsonSerialize(obj As Object, tipo As Type) As String
            Dim serializer As New System.Runtime.Serialization.Json.DataContractJsonSerializer(tipo)
            Dim ms As New System.IO.MemoryStream()
            serializer.WriteObject(ms, obj)
            Dim retVal As String = System.Text.Encoding.UTF8.GetString(ms.ToArray())
            ms.Close()
            Return retVal
        End Function
        ''' <summary>
        ''' Returns Object, which the caller casts to tipo.
        ''' </summary>
        Public Shared Function DeserializeObject(jsonString As String, tipo As Type) As Object
            Dim serializer As New System.Runtime.Serialization.Json.DataContractJsonSerializer(tipo)
            Dim ms As New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(jsonString))
            Dim retVal As Object = serializer.ReadObject(ms)
            Return retVal
        End Function
    End Class
End Namespace
