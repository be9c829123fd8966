Namespace Geral

    ''' <summary>
    ''' The eSocial codes the history classes filter their events by: the environment of the event
    ''' (TipoAmbiente_evtp, 2 for homologação, as the business components filter VW_EventosESocial)
    ''' and the action of a history row (the event's action code, 3 for an exclusion).
    ''' </summary>
    Public Class Enumerador

        Public Enum enumTipoAmbiente As Byte
            Homologacao = 2
        End Enum

        Public Enum enumACao As Byte
            Exclusao = 3
        End Enum

    End Class

End Namespace
