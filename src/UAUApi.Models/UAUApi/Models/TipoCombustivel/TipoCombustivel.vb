' Model with two text fields, a Date, a user string and a Boolean; when unset they hold Nothing,
' Date.MinValue and False.
Namespace UAUApi.Models.TipoCombustivel
Public Class TipoCombustivel
    Public Property codigo_tcomb As String
    Public Property descricao_tcomb As String
    Public Property dataalt_tcomb As Date
    Public Property usralt_tcomb As String
    Public Property atinat_tcomb As Boolean
End Class
End Namespace
