''' <summary>
''' Maps an import file kind to the class that imports it. Only ALOCACAO_MAO_DE_OBRA yields an
''' instance; every other value falls through to Nothing, which callers must check.
''' </summary>
Public Class ImportacoesFactory

    Public Shared Function RetornaClasseImportacao(importar As EnImportacao.EnumArquivoImportacao) As IImportacoesFolha

        Select Case importar

            Case EnImportacao.EnumArquivoImportacao.ALOCACAO_MAO_DE_OBRA
                Return New ImportarAlocacaoMaoDeObra()

            Case EnImportacao.EnumArquivoImportacao.FUNCIONARIO

            Case EnImportacao.EnumArquivoImportacao.MOVIMENTACAO_MENSAL

            Case EnImportacao.EnumArquivoImportacao.MOVIMENTACAO_MENSAL_POR_OBRA

            Case Else

        End Select

        Return Nothing

    End Function

End Class
