''' <summary>
''' Where a linked file (ArquivoVinculado.Origem_arq) is kept; the numbers are stored with each
''' file: 1 the server's folder, 2 AWS S3 (EnumArquivoVinculado.TipoOrigem), 3 OneDrive.
''' </summary>
Public Class Enumerador

    Public Enum Origem
        Servidor = 1
    End Enum

    Public Enum TipoOrigem
        OneDrive = 3
    End Enum

End Class

''' <summary>
''' Origin given to a file that GerAnexo links when the caller names none: the server's folder.
''' </summary>
Public Enum OrigemArquivo
    GerAnexo = 1
End Enum
