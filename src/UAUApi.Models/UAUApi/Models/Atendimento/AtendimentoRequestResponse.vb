' Declares the service-request enums: statuses and pending-item states numbered implicitly from 0,
' record actions, and an action code set numbered explicitly from 1.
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

    ''' <summary>
    ''' Explicit values run 1 to 13, so no member is 0 and a default-initialized AcaoAtendimento
    ''' matches none of them.
    ''' </summary>
    Public Enum AcaoAtendimento
        boleto = 1
        boletoAvulso = 2
        extCliente = 3
        IRPF = 4
        segViaBoleto = 5
        boletoUAUWEB = 6
        extClienteUAUWEB = 7
        segViaBoletoUAUWEB = 8
        valoresPagosUAUWEB = 9
        EnvResumoAtdCliente = 10
        EnvSMSInfoUAU = 11
        EnvEmailInfoUAU = 12
        GeracaoCartaCobranca = 13
    End Enum

    Public Enum StatusPendencia
        Pendente
        Resolvida
        Suspensa
        Cancelada
    End Enum

End Namespace
