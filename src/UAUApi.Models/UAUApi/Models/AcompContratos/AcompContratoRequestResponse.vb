' Holds five enums whose members take implicit values from 0 in declaration order, so inserting or
' reordering members changes later values.
Namespace UAUApi.Models.AcompContratos
    Public Enum AcaoRegistro
        Inserir
        Alterar
        Excluir
        Cancelar
    End Enum

    Public Enum EnumTipoBuscaMeses
        Todos
        ''' <summary>
        ''' The brackets only escape the identifier; the member is still named Abertos, with value
        ''' 1.
        ''' </summary>
        [Abertos]
        Fechados
    End Enum

    Public Enum TipoAlteracao
        Parametros
        Itens
        Acompanhamentos
    End Enum

    ''' <summary>
    ''' Pai is 0 and Filho is 1.
    ''' </summary>
    Public Enum TipoItemAcompanhamento
        Pai
        Filho
    End Enum

    Public Enum TipoConfigCasasDecimais
        Geral
        Contrato
    End Enum

End Namespace
