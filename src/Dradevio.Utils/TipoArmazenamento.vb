''' <summary>
''' The kinds of storage back end a configuration can select: Arquivo, Blob or Ftp.
''' </summary>
Public Enum TipoArmazenamento
    Arquivo
    Blob
    Ftp
End Enum
