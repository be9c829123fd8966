Namespace Global.UAUCore

    ''' <summary>
    ''' The error record of the core component: the number of the last error. TesteInicializacaoSistema
    ''' creates one to check that the component loads.
    ''' </summary>
    Public Class clsUAUERRO
        Public Property lngNumber As Integer
    End Class

End Namespace
