' Request shapes for the scheduled-revision operations: lookup, save, delete, generating
' maintenance for an asset, saving items and checking generated maintenance. Most of them identify
' a revision by the same three integers: numero_revisao, codigo_revisao and numero_patrimonio.
' None carries validation attributes, so an omitted integer binds as 0.
Namespace UAUApi.Models.RevisaoProgramada

#Region " Request e Response consulta"
    Public Class ConsultarRevisaoProgramadaPorChaveRequest

        Public Property numero_revisao As Integer
        Public Property codigo_revisao As Integer
        Public Property numero_patrimonio As Integer

    End Class

    Public Class ObterRevisaoProgramadaPorChaveRequest

        Public Property numero_revisao As Integer
        Public Property codigo_revisao As Integer
        Public Property numero_patrimonio As Integer

    End Class

    ''' <summary>
    ''' Sends the whole revision object and also a separate numero_revisao beside it.
    ''' </summary>
    Public Class GravarDadosRevisaoProgramadaRequest

        Public Property dadosrevisao_programada As RevisaoProgramada
        Public Property numero_revisao As Integer

    End Class

    Public Class ExcluirRevisaoProgramadaRequest

        Public Property dadosrevisao_programada As RevisaoProgramada

    End Class

    ''' <summary>
    ''' This is the only request that also carries a user name, and nothing here stops it from being
    ''' Nothing.
    ''' </summary>
    Public Class GerarManutencaoPatrimonioRequest

        Public Property numero_revisao As Integer
        Public Property codigo_revisao As Integer
        Public Property numero_patrimonio As Integer
        Public Property usuario As String

    End Class

    ''' <summary>
    ''' The item list may arrive as Nothing or empty, since no rule here requires entries.
    ''' </summary>
    Public Class GravarItensRevisaoProgramadaRequest

        Public Property itens_revisao As List(Of ItensRevisaoProgramada)
        Public Property numero_revisao As Integer
        Public Property codigo_revisao As Integer
        Public Property numero_patrimonio As Integer

    End Class

    Public Class ManutencaoGeradaRequest

        Public Property numero_revisao As Integer
        Public Property codigo_revisao As Integer
        Public Property numero_patrimonio As Integer


    End Class
#End Region
End Namespace
