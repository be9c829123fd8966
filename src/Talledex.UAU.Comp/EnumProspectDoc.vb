''' <summary>
''' Document types of a prospect (Tipo_ppd of ProspectDoc): the codes 1 to 4 that GerProspect copies
''' from PessoasDoc (1 identity card, 3 professional body registration, 4 driving licence).
''' </summary>
Public Enum EnumProspectDoc As Byte
    CartidadeIdentidade = 1
    TituloEleitoral = 2
    RegistroOrgaoClasse = 3
    CartidadeMotorista = 4
End Enum
