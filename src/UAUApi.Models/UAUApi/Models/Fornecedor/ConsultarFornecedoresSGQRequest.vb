' Holds a company code as a string. With no access modifier, VB makes cod_empresa Public.
Namespace UAUApi.Models.Fornecedor
    Public Class ConsultarFornecedoresSGQRequest
        Property cod_empresa As String
    End Class
End Namespace
