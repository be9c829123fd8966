' Plain data record with no logic; every value-typed property is non-nullable, so unset ones
' default to zero or DateTime.MinValue rather than Nothing.
Option Explicit On
Option Infer Off
Option Strict On

Namespace UAUApi.Models.Atendimento
Public Class PendenciaObs
    Public Property num_pdo As Integer
    Public Property quemrpen_pdo As String
    Public Property qdolpen_pdo As DateTime
    Public Property numpen_pdo As Short
    Public Property usrcad_pdo As String
    Public Property obs_pdo As String
    Public Property datacad_pdo As DateTime
    Public Property visiveluauweb_pdo As Byte
    Public Property tipo_pdo As Byte
End Class
End Namespace
