''' <summary>
''' Accounting entry of a process. Only the process kind is used, as the closing type that
''' GerFechamFiscal.FechouCaixaContabil checks.
''' </summary>
Public Class LancContabElement

    Public Enum enumTipoProcesLancamento As Byte
        ATIVO_IMOBILIZADO = 0
    End Enum

End Class
