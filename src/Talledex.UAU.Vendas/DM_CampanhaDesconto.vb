''' <summary>
''' Codes of CampanhaDesconto.AtInat_cd: 0 is an active campaign.
''' </summary>
Public Enum DM_CampanhaDesconto_AtInat As Byte
    Ativo = 0
    Inativo = 1
End Enum

''' <summary>
''' Codes of CampanhaDesconto.TipoDesconto_cd: the early-payment campaigns are stored with 0.
''' </summary>
Public Enum DM_CampanhaDesconto_TipoDesconto As Byte
    Antecipacao = 0
End Enum
