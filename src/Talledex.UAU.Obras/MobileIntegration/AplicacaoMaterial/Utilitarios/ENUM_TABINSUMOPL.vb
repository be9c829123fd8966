' Gives four members explicit values 0 to 3, so their numbers do not depend on declaration order.
Namespace MobileIntegration.AplicacaoMaterial.Utilitarios
    Public Enum ENUM_TABINSUMOPL
        EnumInsumos = 0
        EnumInsumoMes = 1
        EnumCompIns = 2
        EnumInsumoMesDesc = 3
    End Enum
End Namespace
