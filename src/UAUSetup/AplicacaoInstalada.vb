''' <summary>
''' Holds one installed application's name as a settable property.
''' </summary>
Public Class AplicacaoInstalada
    Public Property nome As String
End Class
