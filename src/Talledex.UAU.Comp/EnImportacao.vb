''' <summary>
''' Names the kinds of import file (labour allocation, monthly movement, monthly movement per work
''' site, employee) through a nested enum with fixed numeric values, exposed through a read-only
''' property.
''' </summary>
Public Class EnImportacao

    Private _ArquivoImportacao As EnumArquivoImportacao
    Public ReadOnly Property ArquivoImportacao() As EnumArquivoImportacao
        Get
            Return _ArquivoImportacao
        End Get
    End Property

    Public Enum EnumArquivoImportacao
        ALOCACAO_MAO_DE_OBRA = 0
        MOVIMENTACAO_MENSAL = 1
        MOVIMENTACAO_MENSAL_POR_OBRA = 2
        FUNCIONARIO = 3
    End Enum

End Class
