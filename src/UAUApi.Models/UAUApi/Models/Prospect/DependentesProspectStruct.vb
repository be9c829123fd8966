' Request types for a prospect's dependents. Lookups and the spouse check are keyed by
' cod_prospect alone, while the link check and deletion identify one dependent by cod_prospect
' plus cod_dependente. Write requests wrap a ProspectDependente payload with the
' atualizadependente_pessoas flag and usuario_logado.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.Prospect

    Public Class ConsultarDependentesParaProspectRequest
        Public Property cod_prospect As Integer
    End Class
    Public Class ConsultarDependentesProspectRequest
        Public Property cod_prospect As Integer
    End Class
    ''' <summary>
    ''' Verifica se há conjuge para o prospect
    ''' </summary>
    Public Class ProspectPossuiConjugeRequest
        Public Property cod_prospect As Integer
    End Class
    Public Class GravarDependenteProspectRequest
        Public Property prospectdependente_info As ProspectDependente
        Public Property atualizadependente_pessoas As Boolean
        Public Property usuario_logado As String
    End Class
    ''' <summary>
    ''' Has the same three properties as GravarDependenteProspectRequest, so one payload object can
    ''' feed either request.
    ''' </summary>
    Public Class AlterarDependenteProspectRequest
        Public Property prospectdependente_info As ProspectDependente
        Public Property atualizadependente_pessoas As Boolean
        Public Property usuario_logado As String
    End Class
    Public Class ExisteVinculoDependenteRequest
        Public Property cod_prospect As Integer
        Public Property cod_dependente As Integer
    End Class
    Public Class ExcluirDependenteProspectRequest
        Public Property cod_prospect As Integer
        Public Property cod_dependente As Integer
        ''' <summary>
        ''' Deletion also carries grau_parentesco as a Short alongside the two codes.
        ''' </summary>
        Public Property grau_parentesco As Short
        Public Property atualizar_pessoas As Boolean
        Public Property usuario_logado As String
    End Class
End Namespace
