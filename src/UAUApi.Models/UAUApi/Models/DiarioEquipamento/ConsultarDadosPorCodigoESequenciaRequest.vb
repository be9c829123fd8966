' Request that identifies an entry by two Integers, codigo and numero_sequencia.
Namespace UAUApi.Models.DiarioEquipamento
Public Class ConsultarDadosPorCodigoESequenciaRequest
    Public Property codigo() As Integer
    Public Property numero_sequencia() As Integer
End Class
End Namespace
