Namespace Enumeradores

    ''' <summary>
    ''' Closing kind (tipo) given to GerFechamFiscal.FechouCaixaContabil: 5 is the closing of a bank
    ''' account, checked with the bank and account of the entry or exit.
    ''' </summary>
    Public Enum Origem As Byte
        EntradasSaidas = 5
    End Enum

End Namespace
