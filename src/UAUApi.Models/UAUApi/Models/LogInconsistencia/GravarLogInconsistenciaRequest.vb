' Wraps one LogInconsistencia record as the only property of a request object.
Namespace UAUApi.Models.LogInconsistencia
Public Class GravarLogInconsistenciaRequest

    Public Property logi As LogInconsistencia

End Class
End Namespace
