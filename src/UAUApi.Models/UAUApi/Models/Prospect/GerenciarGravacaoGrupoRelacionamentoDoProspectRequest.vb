' Bundles an array of group numbers with prospect keys, data_fim, data_cad, a Short empresa, an
' obra string and usr_logado.
Namespace UAUApi.Models.Prospect
Public Class GerenciarGravacaoGrupoRelacionamentoDoProspectRequest
    ''' <summary>
    ''' Because this is an array, one request can carry several values; it stays Nothing unless it
    ''' is set.
    ''' </summary>
    Public Property intnumgrupo_relac As Integer()
    Public Property numgruporelac_prosp As Integer
    Public Property num_prospect As Integer
    Public Property data_fim As Date
    Public Property empresa As Short
    Public Property obra As String
    Public Property data_cad As Date
    Public Property usr_logado As String

End Class
End Namespace
