Namespace UAUApi.Models.ContratoMaterialServico

    Public Class InsumosItensContratoRequest
        Public Property Empresa As Integer

        Public Property Obra As String

        Public Property Contrato As Integer

        ''' <summary>
        ''' A MesPL that is never set holds Date.MinValue, and ItemsContrato stays Nothing until
        ''' assigned.
        ''' </summary>
        Public Property MesPL As Date

        'Lista de itens que deseja filtrar
        Public Property ItemsContrato As List(Of Integer)

        'Pagina da consulta (default = 0)
        Public Property Page As Integer

        'Itens que a pagina é composta
        Public Property PageSize As Integer

    End Class

End Namespace
