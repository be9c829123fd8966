' Numbers the four join kinds from 1, so a default value of 0 matches no member.
Namespace MobileIntegration.AplicacaoMaterial.Utilitarios
    Public Enum EnumJoinType
        INNER = 1
        LEFT = 2
        RIGHT = 3
        FULL = 4
    End Enum
End Namespace
