' Plain property holders with no logic: ConsultarParamConsultaGeral wraps an array of Table
' entries, whose Restrito, Tipo and MultiSelecao are untyped Object properties, and
' ConsultaGeralResquest holds two integers.
Namespace APIs.RotinasGerais
    Public Class Table
        Public Property Restrito
        Public Property Descricao As String
        Public Property Tipo
        Public Property MultiSelecao
        Public Property Parametro As String
    End Class

    Public Class ConsultarParamConsultaGeral
        Public Property Table As Table()
    End Class

    Public Class ConsultaGeralResquest
        Public Property Id As Integer
        Public Property Personalizado As Integer
    End Class


End Namespace
