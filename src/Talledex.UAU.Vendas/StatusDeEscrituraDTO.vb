''' <summary>
''' A deed status (code and description), as listed by GerDadosBasicosVendas.ConsultarStatusDeEscrituraAtivos.
''' Rows are mapped by property name, so the queries alias their columns with the PropName names.
''' </summary>
Public Class StatusDeEscrituraDTO

    Public Property Codigo As Integer
    Public Property Descricao As String

    ''' <summary>The property names, used as column aliases.</summary>
    Public NotInheritable Class PropName
        Public Const Codigo As String = "Codigo"
        Public Const Descricao As String = "Descricao"
    End Class

End Class
