''' <summary>
''' The payment-process enums of Enumeradores.
''' </summary>
Partial Public Class Enumeradores

    ''' <summary>
    ''' TipoDoc_Proc of the processes that come from an administration report or a service invoice,
    ''' whose installments carry measurement-linked discounts. 0 to 29 are taken (enTipoProcesso and
    ''' the payment validations); no file gives these two, so they take the next free numbers.
    ''' </summary>
    Enum TipoDocumento As Byte
        RelAdm = 30
        FaturaServico = 31
        MedicaoCompra = 32
    End Enum

End Class
