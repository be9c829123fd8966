''' <summary>
''' Carries a code, description and byte type, with NomeJSON constants holding the matching names
''' Codigo, Descricao and Tipo.
''' </summary>
Public Class CapDTO

    Public Class NomeJSON

        Public Const Codigo_cger = "Codigo"
        Public Const Desc_cger = "Descricao"
        Public Const TipoCap_Cger = "Tipo"
    End Class

    Public Property Codigo As String
    Public Property Descricao As String
    Public Property Tipo As Byte

End Class
