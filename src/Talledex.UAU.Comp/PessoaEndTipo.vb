''' <summary>
''' Tipo_pend of a person's or prospect's address: 0 is the principal address.
''' </summary>
Public Enum pessoaEndTipo
    principal = 0
End Enum
