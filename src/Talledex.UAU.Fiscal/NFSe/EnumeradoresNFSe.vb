Namespace NFSe

    ''' <summary>
    ''' Environment a lot is sent to, as the Homologacao field of the sender carries it: 1
    ''' production, 2 homologation.
    ''' </summary>
    Public Enum NFSeWebServiceTipoAmbiente
        Producao = 1
        Homologacao = 2
    End Enum

    ''' <summary>
    ''' Environment of an RPS (its AmbienteTransmissao byte): 1 production, 2 homologation.
    ''' </summary>
    Public Enum AmbienteTransmissao As Byte
        Ambiente_Producao = 1
        Ambiente_Homologacao = 2
    End Enum

    ''' <summary>
    ''' Nature of the operation of an RPS: 1, taxed in the municipality.
    ''' </summary>
    Public Enum TipoNaturezaOperacao
        OperacaoTributavel = 1
    End Enum

    ''' <summary>
    ''' Situations stored in SituacaoLote_nflr.
    ''' </summary>
    Public NotInheritable Class NFSeSituacao

        ''' <summary>
        ''' 3: the town processed the lot and reported errors.
        ''' </summary>
        Public Enum LoteRPS
            NaoAprovado = 3
        End Enum

    End Class

End Namespace

Namespace ECSocial.eSocial

    ''' <summary>
    ''' Kind of a person's inscription as TipoInsc holds it (the person's TipoPes): 0 CPF, 1 CNPJ.
    ''' </summary>
    Public Enum TipoInscricao As Byte
        CPF = 0
        CNPJ = 1
    End Enum

End Namespace
