' Contract for building a pending-approval list as a String for a user login, from a Hashtable of
' approval cases and an EnTipoConsultaAprovacao; the longer overload adds company/work list,
' filters, department and role.
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores

Namespace Aprovacao.Interfaces
Public Interface IGerTipoAprovacao

    Function CriarListaAprovacaoPendente(ByVal usrLogin As String, ByVal casosDeAprovacao As Hashtable, ByVal tipoConsulta As EnTipoConsultaAprovacao) As String

    Function CriarListaAprovacaoPendente(ByVal usrLogin As String, ByVal casosDeAprovacao As Hashtable, ByVal listaEmpresasObras As String, ByVal listaFiltros As String, ByVal departamento As String, ByVal cargo As String, ByVal tipoConsulta As EnTipoConsultaAprovacao) As String

End Interface
End Namespace
