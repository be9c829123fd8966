''' <summary>
''' Recipient kind stored as a Byte: to is 1, copy is 2, blind copy is 3.
''' </summary>
Friend Enum EmailDestinoTipo As Byte
    Destinatario = 1
    Copia = 2
    CopiaOculta = 3
End Enum
