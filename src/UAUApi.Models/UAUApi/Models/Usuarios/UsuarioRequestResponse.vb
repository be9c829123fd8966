' User enums numbered by position from 0. AcaoRegistro repeats Fvs.AcaoRegistro's codes, and
' StatusRetorno has Falha as 0, the default of an unset value.
Namespace UAUApi.Models.Usuarios

    Public Enum EnumStatusUsuario
        Ativo
        Inativo
    End Enum

    Public Enum AcaoRegistro
        Inserir
        Alterar
        Excluir
        Cancelar
    End Enum

    Public Enum RecuperaDados
        Uau
        Portal
    End Enum

    Public Enum StatusRetorno
        Falha
        Sucesso
    End Enum

End Namespace
