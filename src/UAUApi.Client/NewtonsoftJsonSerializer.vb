Imports Newtonsoft.Json
Imports RestSharp.Serializers

''' <summary>
''' Writes request bodies with Json.NET; the clients assign Default to a request before AddJsonBody.
''' </summary>
Public Class NewtonsoftJsonSerializer
    Implements ISerializer

    Public Shared ReadOnly Property [Default] As New NewtonsoftJsonSerializer()

    Public Property ContentType As String = "application/json" Implements ISerializer.ContentType

    Public Function Serialize(obj As Object) As String Implements ISerializer.Serialize
        Return JsonConvert.SerializeObject(obj)
    End Function
End Class
