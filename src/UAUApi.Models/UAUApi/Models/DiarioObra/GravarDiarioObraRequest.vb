' Holds five fields. Here empresa is an Integer, whereas ConsultarDadosDiariosDeObraRequest and
' RetornarNumeroDiarioRequest use a Short codigo_empresa.
Namespace UAUApi.Models.DiarioObra
Public Class GravarDiarioObraRequest
    Public Property empresa() As Integer
    Public Property obra() As String
    Public Property data_diario() As Date
    Public Property status_diario() As Integer
    Public Property usuario_cad() As String
End Class
End Namespace
