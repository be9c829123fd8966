''' <summary>
''' Table that MobileIntegration.Utilitarios.UAUObras.ConsultarItensDoPedido reads, by its
''' bytTipoConsulta code.
''' </summary>
Public Enum EnumTipoPedido As Byte
    SI = 1
End Enum
