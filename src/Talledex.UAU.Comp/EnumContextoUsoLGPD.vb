''' <summary>
''' Action of a privacy audit entry as LogAuditoriaLgpd.GravarLog takes it (acao As Byte), with
''' the numbers of the library's enTipoAcao (3 a deletion).
''' </summary>
Public Enum EnumContextoUsoLGPD As Byte
    Excluir = 3
End Enum
