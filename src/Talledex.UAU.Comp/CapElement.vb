''' <summary>
''' Provision of a payroll register. Only the provision kind is used, as the closing kind
''' (tipoFechamento) that GerFechamFiscal.FechouCaixaContabil checks.
''' </summary>
Public Class CapElement

    Public Enum _enumTipoProvisão As Byte
        Real = 0
    End Enum

End Class
