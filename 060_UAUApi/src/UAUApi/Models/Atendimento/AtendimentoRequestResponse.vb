Namespace UAUApi.Models.Atendimento
    ''' <summary>
    ''' Implicit values 0 to 3 follow declaration order, so inserting a member before ARetornar
    ''' would renumber it.
    ''' </summary>
    Public Enum StatusAtendimento
        Aberto
        Encerrado
        Cancelado
        ARetornar
    End Enum

    Public Enum AcaoRegistro
        Inserir
        Alterar
        Excluir
        Cancelar
    End Enum

    Public Enum AcaoAtendimento
        boleto
        boletoAvulso
        extCliente
        IRPF
        segViaBoleto
        boletoUAUWEB
        extClienteUAUWEB
        segViaBoletoUAUWEB
        valoresPagosUAUWEB
        EnvResumoAtdCliente
        EnvSMSInfoUAU
        EnvEmailInfoUAU
        GeracaoCartaCobranca
    End Enum

    Public Enum StatusPendencia
        Pendente
        Resolvida
        Suspensa
        Cancelada
    End Enum

End Namespace
