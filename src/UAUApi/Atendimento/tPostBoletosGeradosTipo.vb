Namespace Atendimento
    ''' <summary>
    ''' The kind of slip whose generation GravarAtendimentoAuto records (the request's tipo_bol):
    ''' a slip registered with the bank, or the first copy issued to the client.
    ''' </summary>
    Public Enum tPostBoletosGeradosTipo As Byte
        Bancaria = 0
        PrimeiraVia = 1
    End Enum
End Namespace
