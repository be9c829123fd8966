Namespace UAUApi.Models.Localidade
    ''' <summary>
    ''' Implicit values 0 to 2 match the explicit EnumAtInatDivulg numbering.
    ''' </summary>
    Public Enum EnumAtInatCidade
        Ativo             ' - Ativo 
        Inativo           ' - Inativo 
        Todos              ' - Todos
    End Enum
End Namespace
