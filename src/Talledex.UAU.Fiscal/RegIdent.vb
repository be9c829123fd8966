' Describes the layout of one fixed-width "ident" record as twenty-eight field descriptors, each a
' LayoutRegistro created together with the RegIdent instance. Every descriptor gets an ordinal, a
' field name, a description, a True flag, four numbers and the Alfanumerico type. In every field
' the last two numbers act as inclusive start and end positions: end minus start plus one equals
' the first number. Each field begins one past the previous field's end, so the fields cover
' positions 1 through 360 with no gaps or overlaps. IRegistroBase exposes the record through its
' TipoReg tag and a Nivel value. The class holds only the layout and does no reading or writing
' itself.
Imports Talledex.UAU.Comp

#Region "Registro ident"
''' <summary>
''' The descriptors are instance properties, not Shared, so each RegIdent builds its own set. The
''' setters are public, so a caller can replace a descriptor, and the gap-free 1 to 360 layout holds
''' only for the initial values.
''' </summary>
Public Class RegIdent
    Implements IRegistroBase

    ''' <summary>
    ''' The default "ident" is the tag the interface reports for this record. Because it is
    ''' settable, an instance can end up carrying a different tag.
    ''' </summary>
    Public Property TipoReg As String = "ident" Implements IRegistroBase.TipoReg
    ''' <summary>
    ''' Nivel has no initializer, so it stays 0 until a caller sets it.
    ''' </summary>
    Public Property Nivel As Integer Implements IRegistroBase.Nivel


    ''' <summary>
    ''' Ordinal 1 takes positions 1 to 4, a width of 4 (4 - 1 + 1), which matches the four
    ''' characters of the fixed value in its description. The zero argument is the same for all 28
    ''' fields.
    ''' </summary>
    Public Property Tipo As New LayoutRegistro(1,
                                               "TipoRegistro",
                                               "Valor Fixo: 0100",
                                                True,
                                                4, 0, 1, 4, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' This field starts at 5, one past Tipo's end at 4, and runs to 19, so its width is 19 - 5 + 1
    ''' = 15. That matches the fifteen-character fixed value in the description.
    ''' </summary>
    Public Property NumSeqDeclaracao As New LayoutRegistro(2,
                                                           "NumSeqDeclaracao",
                                                           "Valor Fixo: 000000000000001",
                                                           True,
                                                           15, 0, 5, 19, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' This field takes 8 positions, 20 to 27, and ends just before AnoReferencia begins at 28.
    ''' </summary>
    Public Property InscricaoEstadual As New LayoutRegistro(3,
                                                            "InscricaoEstadual",
                                                            "Inscrição Estadual",
                                                            True,
                                                            8, 0, 20, 27, LayoutRegistro.TipoCampo.Alfanumerico)


    ''' <summary>
    ''' The four-digit year format in the description matches the width 4, positions 28 to 31. The
    ''' type is still Alfanumerico, not a numeric type.
    ''' </summary>
    Public Property AnoReferencia As New LayoutRegistro(4,
                                                        "AnoReferencia",
                                                        "Formato: AAAA (Ex.: 2009)",
                                                        True,
                                                        4, 0, 28, 31, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' This is the first of three one-character flags at positions 32, 33 and 34. Each holds one of
    ''' the single letters listed in its description, and for each one the start and end positions
    ''' are the same.
    ''' </summary>
    Public Property DecRetificadora As New LayoutRegistro(5,
                                                          "DecRetificadora",
                                                          "S = Sim; N = Não",
                                                          True,
                                                          1, 0, 32, 32, LayoutRegistro.TipoCampo.Alfanumerico)


    Public Property RegContribuinteAnoBase As New LayoutRegistro(6,
                                                                 "RegContribuinteAnoBase",
                                                                 "A = Ambos;N = Normal, Estimativa e Outros;S = Simples Nacional",
                                                                 True,
                                                                 1, 0, 33, 33, LayoutRegistro.TipoCampo.Alfanumerico)


    Public Property TipoPessoa As New LayoutRegistro(7,
                                                     "TipoPessoa",
                                                     "J = Jurídica, F = Física",
                                                     True,
                                                     1, 0, 34, 34, LayoutRegistro.TipoCampo.Alfanumerico)


    ''' <summary>
    ''' A single 14-position field, 35 to 48, holds either identifier, and TipoPessoa just before it
    ''' says which one.
    ''' </summary>
    Public Property CnpjCpfContribuinte As New LayoutRegistro(8,
                                                              "CnpjCpfContribuinte",
                                                              "CNPJ/CPF do Contribuinte",
                                                              True,
                                                              14, 0, 35, 48, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' Width 64, positions 49 to 112, the widest text in the record. NomeRepresentanteLegal (185 to
    ''' 248) and NomeContabilista (261 to 324) use the same width.
    ''' </summary>
    Public Property RazaoSocialContribuinte As New LayoutRegistro(9,
                                                                  "RazaoSocialContribuinte",
                                                                  "Razão Social do Contribuinte",
                                                                  True,
                                                                  64, 0, 49, 112, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' Positions 113 to 152 give 40 characters, so any longer address must be cut or rejected
    ''' before it is written to this field.
    ''' </summary>
    Public Property CorreioEletContribuinte As New LayoutRegistro(10,
                                                                  "CorreioEletContribuinte",
                                                                  "Correio Eletrônico do Contribuinte",
                                                                  True,
                                                                  40, 0, 113, 152, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' An area code of 4 positions followed by a number of 8 positions repeats four times: for the
    ''' contributor's phone (153 to 164), fax (165 to 176), legal representative (249 to 260) and
    ''' accountant (325 to 336).
    ''' </summary>
    Public Property DDDContribuinte As New LayoutRegistro(11,
                                                          "DDDContribuinte",
                                                          "DDD do Contribuinte",
                                                          True,
                                                          4, 0, 153, 156, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property TelContribuinte As New LayoutRegistro(12,
                                                          "TelContribuinte",
                                                          "Telefone do Contribuinte",
                                                          True,
                                                          8, 0, 157, 164, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property DDDFaxContribuinte As New LayoutRegistro(13,
                                                             "DDDFaxContribuinte",
                                                             "DDD do Fax do Contribuinte",
                                                             True,
                                                             4, 0, 165, 168, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property FaxContribuinte As New LayoutRegistro(14,
                                                          "FaxContribuinte",
                                                          "Fax do Contribuinte",
                                                          True,
                                                          8, 0, 169, 176, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' Positions 177 to 184 give a width of 8. It is the last contributor field before the
    ''' representative block starts at 185.
    ''' </summary>
    Public Property CodLocalidadeContribuinte As New LayoutRegistro(15,
                                                                    "CodLocalidadeContribuinte",
                                                                    "Código da Localidade do Contribuinte",
                                                                    True,
                                                                    8, 0, 177, 184, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property NomeRepresentanteLegal As New LayoutRegistro(16,
                                                                 "NomeRepresentanteLegal",
                                                                 "Nome do Representante Legal",
                                                                 True,
                                                                 64, 0, 185, 248, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property DDDRepresentanteLegal As New LayoutRegistro(17,
                                                                "DDDRepresentanteLegal",
                                                                "DDD Representante Legal",
                                                                True,
                                                                4, 0, 249, 252, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property TelRepresentanteLegal As New LayoutRegistro(18,
                                                                "TelRepresentanteLegal",
                                                                "Telefone do Representante Legal",
                                                                True,
                                                                8, 0, 253, 260, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' Its description says there may be no accountant, yet it gets the same True flag as every
    ''' other field. The constructor arguments alone don't show any other handling of an absent
    ''' accountant.
    ''' </summary>
    Public Property NomeContabilista As New LayoutRegistro(19,
                                                           "NomeContabilista",
                                                           "Nome do Contabilista (se houver)",
                                                           True,
                                                           64, 0, 261, 324, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property DDDContabilista As New LayoutRegistro(20,
                                                          "DDDContabilista",
                                                          "DDD Contabilista",
                                                          True,
                                                          4, 0, 325, 328, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property TelContabilista As New LayoutRegistro(21,
                                                          "TelContabilista",
                                                          "Telefone do Contabilista",
                                                          True,
                                                          8, 0, 329, 336, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' This is a one-character S/N flag at position 337. Four more single-position S/N flags follow
    ''' at 352 to 355, after the 14-position date field.
    ''' </summary>
    Public Property DecBaixaInscricao As New LayoutRegistro(22,
                                                            "DecBaixaInscricao",
                                                            "Declaração de Baixa de Inscrição. S = Sim; N = Não",
                                                            True,
                                                            1, 0, 337, 337, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' The date takes positions 338 to 351, a width of 14, and is typed Alfanumerico like every
    ''' other field here. No date-specific type is used.
    ''' </summary>
    Public Property DataEncerramentoAtiv As New LayoutRegistro(23,
                                                               "DataEncerramentoAtiv",
                                                               "Data de Encerramento das Atividades",
                                                               True,
                                                               14, 0, 338, 351, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' Positions 352 to 355 hold four adjacent one-character S/N flags, in ordinals 24 to 27, and
    ''' all four refer in their descriptions to the same monthly gross-revenue sheet.
    ''' </summary>
    Public Property EstabUnicoEstado As New LayoutRegistro(24,
                                                           "EstabUnicoEstado",
                                                           "Estabelecimento Principal ou Único no Estado (Ficha Receita Bruta Mensal). S = Sim; N = Não",
                                                           True,
                                                           1, 0, 352, 352, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property EstabUnicoNacional As New LayoutRegistro(25,
                                                             "EstabUnicoNacional",
                                                             "Estabelecimento único em território nacional (Ficha Receita Bruta Mensal). S = Sim; N = Não",
                                                             True,
                                                             1, 0, 353, 353, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property EstabSemReceitaAnoBase As New LayoutRegistro(26,
                                                                 "EstabSemReceitaAnoBase",
                                                                 "Estabelecimento sem receita no ano-base (Ficha Receita Bruta Mensal). S = Sim; N = Não",
                                                                 True,
                                                                 1, 0, 354, 354, LayoutRegistro.TipoCampo.Alfanumerico)

    Public Property EmpSemReceitaAnoBase As New LayoutRegistro(27,
                                                               "EmpSemReceitaAnoBase",
                                                               "Empresa sem receita no ano-base (Ficha Receita Bruta Mensal). S = Sim; N = Não",
                                                               True,
                                                               1, 0, 355, 355, LayoutRegistro.TipoCampo.Alfanumerico)

    ''' <summary>
    ''' The last field takes positions 356 to 360, a width of 5, so the record is 360 positions
    ''' long. A new field added at the end would start at 361 and take ordinal 29, or else every
    ''' later start and end value would have to shift.
    ''' </summary>
    Public Property NumLinha As New LayoutRegistro(28,
                                                   "NumLinha",
                                                   "Número da linha",
                                                   True,
                                                   5, 0, 356, 360, LayoutRegistro.TipoCampo.Alfanumerico)


End Class
#End Region
