' Request body that carries a start date and an end date bounding the query.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarPendenciasUsuarioLogadoPorDataRequest

    Public Property data_ini As Date
    Public Property data_fim As Date

End Class
End Namespace
