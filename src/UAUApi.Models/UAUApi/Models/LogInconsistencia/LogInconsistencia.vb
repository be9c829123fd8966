' A flat bag of fourteen auto-properties with no logic or validation: two Integer, one DateTime
' and eleven String.
Namespace UAUApi.Models.LogInconsistencia
Public Class LogInconsistencia

    ''' <summary>
    ''' These value types have no Nullable wrapper, so an unset Integer reads 0 rather than Nothing.
    ''' </summary>
    Public Property numinc_logi As Integer
    Public Property nativoinc_logi As Integer
    Public Property origem_logi As String
    Public Property usrcad_logi As String
    ''' <summary>
    ''' An unset DateTime holds DateTime.MinValue, not Nothing, so an absent date and that value
    ''' look the same.
    ''' </summary>
    Public Property datacad_logi As DateTime
    Public Property descr_logi As String
    Public Property atividade_logi As String
    Public Property objeto_logi As String
    Public Property computador_logi As String
    Public Property sistemaoper_logi As String
    Public Property chaveregatual_logi As String
    Public Property modulo_logi As String
    Public Property numver_logi As String
    Public Property sqlserver_logi As String

End Class
End Namespace
