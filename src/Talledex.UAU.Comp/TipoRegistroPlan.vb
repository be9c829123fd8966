''' <summary>
''' Planning record kinds, implicitly numbered produto 0 through empObra 5.
''' </summary>
Public Enum TipoRegistroPlan
    produto
    item
    servico
    insumo
    impPlan
    empObra
End Enum
