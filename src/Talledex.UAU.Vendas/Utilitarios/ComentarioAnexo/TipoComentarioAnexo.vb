' Two comment or attachment kinds, starting at 1: ComentarioVendas and CementarioParcela.
Namespace Utilitarios.ComentarioAnexo
Public Enum TipoComentarioAnexo
    ComentarioVendas = 1
    CementarioParcela = 2
End Enum
End Namespace
