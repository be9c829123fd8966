' COM-visible approval query kinds, 0 to 4, passed as tipoConsulta to IGerTipoAprovacao.
Imports System.Runtime.InteropServices

Namespace Aprovacao.Enumeradores
<ComVisible(True)>
Public Enum EnTipoConsultaAprovacao
    Pendentes
    PendentesNaEstrutura
    Aprovados
    ConsultaPorUsuario
    ConsultaTodas
End Enum
End Namespace
