Namespace NFe
''' <summary>
''' Values follow declaration order from 0, so inserting a member renumbers later ones.
''' </summary>
Public Enum SituacaoNFe
    '''<remarks/>
    NaoEnviado

    '''<remarks/>
    Enviado

    '''<remarks/>
    Pendente

    '''<remarks/>
    Aprovado

    Externo
End Enum
End Namespace
