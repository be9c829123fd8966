Namespace MobileIntegration.AplicacaoMaterial.Utilitarios

    ''' <summary>
    ''' The planning table that UAUObras.AtualizarServicoPL updates; each name is the table's. The
    ''' values are those of the same tables in the Obras enum of this name.
    ''' </summary>
    Public Enum ENUM_TABSERVICOPL
        PlanTotal = 0
        PlanServ = 1
        PlanTotalExe = 3
        PlanServExe = 4
        PlanTotalGe = 5
        PlanServGe = 6
    End Enum

End Namespace
