''' <summary>
''' Carries a code and description, with NomeJSON constants holding the matching names Codigo and
''' Descricao.
''' </summary>
Public Class CodigoServicoFiscalDTO

    Public Class NomeJSON
        Public Const Num_csf = "Codigo"
        Public Const Descr_csf = "Descricao"
    End Class

    Public Property Codigo As String
    Public Property Descricao As String

End Class
