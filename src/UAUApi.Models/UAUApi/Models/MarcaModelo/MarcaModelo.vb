' Holds a brand record and the request bodies for listing, saving and deleting brands. A save
' wraps a full MarcaModelo with an operation kind, while a delete identifies the brand by its code
' only.
Namespace UAUApi.Models.MarcaModelo
Public Class MarcaModelo
    Public Property codigo_marc As String
    Public Property desc_marc As String
    Public Property anexos_marc As Nullable(Of Byte)
End Class

Public Class ConsultarMarcasRequest
    Public Property filtro As String
    Public Property tipo_consulta As ConsultarPor
End Class

Public Class GravarMarcaRequest
    Public Property dados_marca As MarcaModelo
    Public Property tipo_operacao As EnumPermissaoUAU
End Class

Public Class ExcluirMarcaRequest
    Public Property codigo_marca As String
End Class
End Namespace
