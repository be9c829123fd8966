''' <summary>
''' Tipo da obra, as stored in Obras.TipoObra_obr (1-Empreitada, 2-Incorporacao, 3-Administracao,
''' 4-Vendas, 5-Interno, as GerObras lists them).
''' </summary>
Public Enum TipoObra
    Incorporacao = 2
End Enum
