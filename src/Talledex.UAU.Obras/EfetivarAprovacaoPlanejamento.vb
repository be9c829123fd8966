''' <summary>
''' Puts an approved planning change into effect. Only the projected-cost entry is held here.
''' </summary>
Partial Public Class EfetivarAprovacaoPlanejamento

    ''' <summary>
    ''' The projected cost of one input in one month of a site's planning.
    ''' </summary>
    Public Class CustoProjetado
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property Mes As Date
        Public Property Valor As Double
    End Class

End Class
