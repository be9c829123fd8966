' Carries five integer keys, a usr_cod string and the enviaremail_responsavel flag.
Namespace UAUApi.Models.Prospect
Public Class GerenciarExclusaoAcompanhamentoRequest
    Public Property num_prosp As Integer
    Public Property num_grlc As Integer
    Public Property num_pgr As Integer
    Public Property num_rlc As Integer
    Public Property num_acomp As Integer
    Public Property usr_cod As String
    ''' <summary>
    ''' A Boolean defaults to False, so this flag stays off unless the caller sets it.
    ''' </summary>
    Public Property enviaremail_responsavel As Boolean
End Class
End Namespace
