' Request with codigo_insumo and descricao_insumo Strings, Integer codigosub_grupo, and
' FiltroPorItemManutencao and FiltroPorPatrimonio properties.
Namespace UAUApi.Models.InsumosGeral
Public Class ConsultarInsumosGeralRequest
    Public Property codigo_insumo As String
    Public Property descricao_insumo As String
    Public Property codigosub_grupo As Integer
    Public Property item_manutencao As FiltroPorItemManutencao
    Public Property patrimonio As FiltroPorPatrimonio
End Class
End Namespace
