' Holds a legal-entity person's extra data, keyed by the required cod_pj, with contacts,
' registration strings, nature code and a nullable Simples flag.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
    Public Class PesJur
        <Required>
        Public Property cod_pj As Integer
        Public Property contato_pj As String
        Public Property contato2_pj As String
        Public Property inssuframa_pj As String
        Public Property natureza_pj As Byte?
        Public Property optantesimples_pj As Boolean?
        Public Property ans_pj As String
    End Class
End Namespace
