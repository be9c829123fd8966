' Request types for prospect follow-up queries and writes, each only a set of public
' auto-properties with no logic, so they carry keys and values between a caller and whatever
' consumes them. The integer keys num_prosp, num_grlc, num_pgr, num_rlc and num_acomp form a
' chain, and each request holds a leading part of it: three keys to list groupings, four to list
' every follow-up, and all five to reach one follow-up.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.Prospect

    ''' <summary>
    ''' Holds exactly the same five keys as ConsultarAcompanhamentoPorChaveRequest, so one key set
    ''' can fill either request; any Integer key left unset stays at 0.
    ''' </summary>
    Public Class ConsultarAcompanhamentoPorChaveOrdenadoPorNumeroRequest
        Public Property num_prosp As Integer
        Public Property num_grlc As Integer
        Public Property num_pgr As Integer
        Public Property num_rlc As Integer
        Public Property num_acomp As Integer
    End Class
    Public Class ConsultarGrupoDeRelacionamentoPorEmpresaObraRequest
        Public Property empresa_obra As String
        Public Property num_prosp As Integer
        ''' <summary>
        ''' If enum_visao is left unset, it holds the enum's zero value.
        ''' </summary>
        Public Property enum_visao As EnumVisaoProsp
    End Class
    ''' <summary>
    ''' Lista todos os grupos pelo grupo de relacionamento (num_grlc)
    ''' </summary>
    Public Class ConsultarGrupoDeRelacionamentoSemEmpresaObraRequest
        Public Property num_prosp As Integer
        Public Property todos As Boolean
        Public Property enum_visao As EnumVisaoProsp
    End Class
    Public Class ConsultarGrupoDeRelacionamentoDeUmaEmpresaObraRequest
        Public Property num_prosp As Integer
        Public Property empresa As Integer
        Public Property obra As String
        Public Property enum_visao As EnumVisaoProsp
    End Class
    ''' <summary>
    ''' Lista os agrupamentos de relacionamento pelo prosp, grlc e pgr
    ''' </summary>
    Public Class ConsultarAgrupamentoPorProspGrupoRelacionamentoRequest
        Public Property num_prosp As Integer
        Public Property num_grlc As Integer
        Public Property num_pgr As Integer
    End Class

    Public Class ConsultarTodosAcompanhamentosPorProspGrupoRelacionamentoRequest
        Public Property num_prosp As Integer
        Public Property num_grlc As Integer
        Public Property num_pgr As Integer
        Public Property num_rlc As Integer
    End Class

    Public Class ConsultarAcompanhamentoPorChaveRequest
        Public Property num_prosp As Integer
        Public Property num_grlc As Integer
        Public Property num_pgr As Integer
        Public Property num_rlc As Integer
        Public Property num_acomp As Integer
    End Class

    ''' <summary>
    ''' Grava ou altera um acompanhamento
    ''' </summary>
    Public Class GravarAcompanhamentoDoProspectRequest
        ''' <summary>
        ''' Next to the new text and user, the request carries obs_anterior and usr_antigo, so the
        ''' earlier values travel with the write; Date properties left unset hold Date.MinValue, and
        ''' email_responavel defaults to False.
        ''' </summary>
        Public Property num_acomp As Integer
        Public Property num_pgr As Integer
        Public Property num_grlc As Integer
        Public Property num_rlc As Integer
        Public Property num_prosp As Integer
        Public Property usr_cad As String
        Public Property data_cadastro As Date
        Public Property data_acomp As Date
        Public Property obs_acomp As String
        Public Property obs_anterior As String
        Public Property usr_antigo As String
        Public Property email_responavel As Boolean
    End Class

End Namespace
