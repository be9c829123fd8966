' Order type filter, numbered implicitly: Material_Servico 0, Material 1, Servico 2.
Namespace Aprovacao.Enumeradores
Public Enum EnTipoPedido
    Material_Servico
    Material
    Servico
End Enum
End Namespace
