''' <summary>
''' An installment type (code and description), as listed by GerDadosBasicosVendas.ConsultarTiposDeParcelasAtivas.
''' Rows are mapped by property name, so the queries alias their columns with the PropName names.
''' </summary>
Public Class ParcelasDTO

    Public Property Tipo As String
    Public Property Descricao As String

    ''' <summary>The property names, used as column aliases.</summary>
    Public NotInheritable Class PropName
        Public Const Tipo As String = "Tipo"
        Public Const Descricao As String = "Descricao"
    End Class

End Class
