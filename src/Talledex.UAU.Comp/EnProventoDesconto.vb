''' <summary>
''' Catalog of payroll item codes exposed to COM. The class has no fields, and every member builds
''' its value each time it is read, so any instance yields the same codes and reading a member
''' changes nothing. Each EnumeradorBase property returns a new object on every read, so two reads
''' of the same property are separate objects. Compare items by Codigo rather than by reference,
''' unless EnumeradorBase defines its own equality.
''' </summary>
<ComClass()>
Public Class EnProventoDesconto

#Region "ComEnums"

#Region "Enumeradores"

  ''' <summary>
  ''' Event types used by payroll calculations. Only the first four members have explicit values.
  ''' Every later member takes the previous value plus one, so the order of the lines is part of the
  ''' contract. No member equals 0, so an ENUM_TIPOEVENTO variable left at its default of 0 matches
  ''' none of them.
  ''' </summary>
  Public Enum ENUM_TIPOEVENTO As Integer
    ''' <summary>
    ''' Event types are plain Integer values in their own number space, separate from the item codes
    ''' returned by the properties below, which start at 42. ENUM_TIPOEVENTO.Ferias = 1 and the item
    ''' MediaFerias = 136 measure different things, so never pass one where the other is expected.
    ''' </summary>
    Ferias = 1
    ''' <summary>
    ''' FeriasPensao = 2. FeriasPensaoEventoFolha (33), FeriasPensaoEventoFerias (34) and
    ''' FeriasPensaoDecTerceiro (67) are separate members with their own numbers. None of them is
    ''' derived from 2.
    ''' </summary>
    FeriasPensao = 2
    ''' <summary>
    ''' Inside this class a bare FeriasDobro resolves to the property that returns item 950. This
    ''' member must be written ENUM_TIPOEVENTO.FeriasDobro, and it equals 3. The same name therefore
    ''' yields 950 or 3 depending on how it is qualified.
    ''' </summary>
    FeriasDobro = 3
    ''' <summary>
    ''' Last explicit value. FeriasRescisao has no initializer, so it becomes FeriasDif + 1.
    ''' Changing this 4 to 10, for example, would make FeriasRescisao 11 and move
    ''' BaseIsencaoPatronalMaternidade from 79 to 85.
    ''' </summary>
    FeriasDif = 4
    ''' <summary>
    ''' Implicit numbering starts here: FeriasRescisao = 5, DecTerc = 6, NaoProcEveFerias = 7, and
    ''' so on down the list. Inserting, removing or reordering any member from here down renumbers
    ''' every member after it. That changes any value already stored or passed as an integer,
    ''' including values passed through COM.
    ''' </summary>
    FeriasRescisao
    DecTerc
    NaoProcEveFerias
    FeriasINSS
    ''' <summary>
    ''' Values here follow from counting down from FeriasRescisao at 5: RateioDecTercRescisao is
    ''' four lines below it and so equals 9, and RateioFeriasRescisao equals 10.
    ''' </summary>
    RateioDecTercRescisao
    RateioFeriasRescisao
    LicencaFerias
    FeriasDifINSS
    ''' <summary>
    ''' Rescisao_FeriasIndenizadas = 13. The termination members from here run through 20 as one
    ''' contiguous block. Rescisao_Desconto13 (23), Rescisao_INSS (73) and Rescisao_IRRF (74) fall
    ''' outside it, so a range test on 13 to 20 would miss them.
    ''' </summary>
    Rescisao_FeriasIndenizadas
    Rescisao_MediasFeriasIndenizadas
    Rescisao_AvisoPrevioIndenizado
    Rescisao_MediasAvisoPrevioIndenizado
    Rescisao_Gratificacao
    Rescisao_Dissidio
    Rescisao_SegParcela13
    Rescisao_MediasSegParcela13
    ''' <summary>
    ''' FPAS_SALFAMILIA = 21 and FPAS_SALMATERNIDADE = 22. The FPAS members are not contiguous:
    ''' Rescisao_Desconto13 takes 23, and the FPAS run resumes at 24 with
    ''' FPAS_SalMaternidade_DecTerc and continues to 27.
    ''' </summary>
    FPAS_SALFAMILIA
    FPAS_SALMATERNIDADE
    Rescisao_Desconto13
    FPAS_SalMaternidade_DecTerc
    FPAS_SalMaternidade_Dev
    FPAS_INSALUBRIDADE_SALMATERNIDADE
    FPAS_Insalubridade_SalMaternidade_DecTerc
    Insalubridade_Estabilidade_SalMaternidade
    Insalubridade_SalMaternidade_Adiant13
    Dev_Insalubridade_SalMaternidade_Adiant13
    Dev_Insalubridade_SalMaternidade_13
    ''' <summary>
    ''' INSS_Outras_Empresas = 32 is an event type. The item for INSS from other employers is the
    ''' property InssOutrasEmpresas at code 967, with its base at 968. The two numbers are not
    ''' interchangeable.
    ''' </summary>
    INSS_Outras_Empresas
    FeriasPensaoEventoFolha
    FeriasPensaoEventoFerias
    ''' <summary>
    ''' ENUM_TIPOEVENTO.FeriasDobroRescisao is 35, while the class property of the same name returns
    ''' item code 3000. As with FeriasDobro, the qualified enum name and the bare property name give
    ''' different numbers.
    ''' </summary>
    FeriasDobroRescisao
    ''' <summary>
    ''' SalarioFolha through SalarioFolhaSemRPAHorista occupy 36 to 42, and the termination salary
    ''' members follow at 43 to 45. The names differ only in their suffixes, so map stored integers
    ''' back by value, not by a name prefix.
    ''' </summary>
    SalarioFolha
    SalarioFolhaMensalistaEstagiario
    SalarioFolhaMensalistaHorista
    SalarioFolhaSemEstagiario
    SalarioFolhaSemHorista
    SalarioFolhaSemEstagiarioHorista
    SalarioFolhaSemRPAHorista
    SalarioRescisao
    SalarioRescisaoAvisoPrevioTrabalhado
    SalarioRescisaoSemEstagiarioAvisoPrevioTrab
    ''' <summary>
    ''' RemuneracaoDiasAfastamento = 46 and its SemEstagiario variant = 47. The absence-pay item
    ''' codes are a different set: 3002 to 3007, one per worker type, plus 3018.
    ''' </summary>
    RemuneracaoDiasAfastamento
    RemuneracaoDiasAfastamentoSemEstagiario
    Informativas
    ''' <summary>
    ''' Antecipacao = 49 is an event number. The items whose property names start with Antecipacao
    ''' use codes 3009 to 3015 and 3019, and nothing here converts between the two.
    ''' </summary>
    Antecipacao
    BaseRemuneracaoUmTerco
    BaseDifFeriasUmTerco
    AdicionalUmTerco
    EncargoDARFIRRFDecTercComIRRFFerias
    EncargoDARFINSSDecTercComIRRFDecTerc
    FeriasDifGozoLicenca
    MovimentacaoFerias
    FeriasDecTercNaRescisao
    FeriasDecTercComRateioNaRescisao
    FeriasDecTercComRateioNaRescisaoSemIrrfFerias
    ''' <summary>
    ''' FeriasFolha = 60 is a single event number. Nothing in this class links it to the payroll
    ''' copies of vacation items, which are found by adding 3000 to the vacation code.
    ''' </summary>
    FeriasFolha
    ''' <summary>
    ''' PensaoDirf = 61 and PensaoDirfII = 62 are adjacent. AbonoDirf (63) and AbonoDirfFerias (71)
    ''' are not, so the Dirf members cannot be picked out by one numeric range.
    ''' </summary>
    PensaoDirf
    PensaoDirfII
    AbonoDirf
    VerbasRescisao
    MovimentacaoFeriasDif
    MovimentacaoFeriasDifPensao
    FeriasPensaoDecTerceiro
    ''' <summary>
    ''' RubricasDeFerias = 68 and RubricasDeFeriasFolhaGerenciamento = 69 are single integers. The
    ''' code lists with similar names are the List(Of Integer) properties of the class, and this
    ''' enum does not refer to them.
    ''' </summary>
    RubricasDeFerias
    RubricasDeFeriasFolhaGerenciamento
    AntecipacaoComIndenizacao
    AbonoDirfFerias
    ''' <summary>
    ''' RubricasDeFeriasDecTerc = 72 comes after AntecipacaoComIndenizacao (70) and AbonoDirfFerias
    ''' (71). It does not sit next to RubricasDeFerias (68).
    ''' </summary>
    RubricasDeFeriasDecTerc
    ''' <summary>
    ''' Rescisao_INSS = 73 and Rescisao_IRRF = 74 are event types. The termination tax items are the
    ''' codes 355 and 356 returned by InssRescisao and IrrfRescisao.
    ''' </summary>
    Rescisao_INSS
    Rescisao_IRRF
    ''' <summary>
    ''' Tax origin pairs: INSS_Automatico = 75, INSS_Informado = 76, IRRF_Automatico = 77,
    ''' IRRF_Informado = 78. In both pairs the Informado value is the Automatico value plus one,
    ''' which holds while the four keep this order.
    ''' </summary>
    INSS_Automatico
    INSS_Informado
    IRRF_Automatico
    ''' <summary>
    ''' IRRF_Informado = 78 is an event type. The item for informed income tax is IRInformado at
    ''' code 257, and informed INSS is InssInformado at 255.
    ''' </summary>
    IRRF_Informado
    ''' <summary>
    ''' Last member, value 79. Add new members after it so existing values stay the same. A member
    ''' placed in the middle would push this one to 80.
    ''' </summary>
    BaseIsencaoPatronalMaternidade
  End Enum

#Region "Novos Enumeradores"

  ''' <summary>
  ''' Vacation items as the vacation calculation produces them, 29 codes, all below 1000. Entry i
  ''' here and entry i + 1 of RubricasReprensentivasDeFeriasNaFolha name the same item, and the
  ''' second list's code is 3000 higher. For example, 117 pairs with 3117, 136 with 3136, and the
  ''' last entry, 221, with 3221. Adding, removing or moving an entry here without the matching
  ''' change there breaks that alignment.
  ''' </summary>
  Public ReadOnly Property RubricasDeFeriasParaReprensentarNaFolha As List(Of Integer)
    Get
      ' A new list is built on every read. A caller can add or remove entries without affecting
      ' other callers or later reads.
      Return New List(Of Integer)({MediaLicencaRemunerada.Codigo,
                                  MediaFerias.Codigo,
                                  MediaDsrFerias.Codigo,
                                  MediaDsrLicencaRemunerada.Codigo,
                                  AdicionalTercoFerias.Codigo,
                                  DescontoRemuneracaoFerias.Codigo,
                                  RemuneracaoFerias.Codigo,
                                  GratificacaoAdicFerias.Codigo,
                                  LicencaRemunerada.Codigo,
                                  EmprestimoFerias.Codigo,
                                  DevolucaoEmprestimoFerias.Codigo,
                                  ArredondamentoFerias.Codigo,
                                  InssFerias.Codigo,
                                  IrrfFerias.Codigo,
                                  MediaFeriasDobro.Codigo,
                                  MediaTercoFeriasDobro.Codigo,
                                  MediaDsrFeriasDobro.Codigo,
                                  MediaDsrTercoFeriasDobro.Codigo,
                                  FeriasDobro.Codigo,
                                  AdicTercoFeriasDobro.Codigo,
                                  MediaTercoFerias.Codigo,
                                  MediaDsrTercoFerias.Codigo,
                                  MediaAbonoFerias.Codigo,
                                  MediaTercoAbonoFerias.Codigo,
                                  MediaDsrAbonoFerias.Codigo,
                                  MediaDsrTercoAbonoFerias.Codigo,
                                  AbonoPecuniario.Codigo,
                                  AdicTercoAbonoFerias.Codigo,
                                  Abono5Dias.Codigo})
    End Get
  End Property

  ''' <summary>
  ''' The same vacation items as they appear on the monthly payroll, 30 codes. The first entry,
  ''' 3019, has no partner in RubricasDeFeriasParaReprensentarNaFolha. From the second entry on,
  ''' each code is its partner's code plus 3000, in the same order: 3117 for 117, 3136 for 136, and
  ''' so on to 3221 for 221.
  ''' </summary>
  Public ReadOnly Property RubricasReprensentivasDeFeriasNaFolha As List(Of Integer)
    Get
      ' 3019 has the same description as 3015 but is not 3015 + 3000, and 3015 is not in the
      ' vacation list. While 3019 stays first, the other 29 entries stay exactly one position
      ' behind their partners.
      Return New List(Of Integer)({AntecipacaoDescRemuneracaoEUmTercoFeriasFolha.Codigo,
                                  MediaLicencaRemuneradaFeriasFolha.Codigo,
                                  MediaFeriasFolha.Codigo,
                                  MediaDsrFeriasFolha.Codigo,
                                  MediaDsrLicencaRemuneradaFolha.Codigo,
                                  AdicionalTercoFeriasFolha.Codigo,
                                  DescontoRemuneracaoFeriasFolha.Codigo,
                                  RemuneracaoFeriasFolha.Codigo,
                                  GratificacaoAdicFeriasFolha.Codigo,
                                  LicencaRemuneradaFolha.Codigo,
                                  EmprestimoFeriasFolha.Codigo,
                                  DevolucaoEmprestimoFeriasFolha.Codigo,
                                  ArredondamentoFeriasFolha.Codigo,
                                  InssFeriasFolha.Codigo,
                                  IrrfFeriasFolha.Codigo,
                                  MediaFeriasDobroFolha.Codigo,
                                  MediaTercoFeriasDobroFolha.Codigo,
                                  MediaDsrFeriasDobroFolha.Codigo,
                                  MediaDsrTercoFeriasDobroFolha.Codigo,
                                  FeriasDobroFolha.Codigo,
                                  AdicTercoFeriasDobroFolha.Codigo,
                                  MediaTercoFeriasFolha.Codigo,
                                  MediaDsrTercoFeriasFolha.Codigo,
                                  MediaAbonoFeriasFolha.Codigo,
                                  MediaTercoAbonoFeriasFolha.Codigo,
                                  MediaDsrAbonoFeriasFolha.Codigo,
                                  MediaDsrTercoAbonoFeriasFolha.Codigo,
                                  AbonoPecuniarioFolha.Codigo,
                                  AdicTercoAbonoFeriasFolha.Codigo,
                                  Abono5DiasFolha.Codigo})
    End Get
  End Property

  ''' <summary>
  ''' Thirteenth-salary items as shown on the monthly payroll, 6 codes. This list lines up with
  ''' RubricasDeDecimoTerceiroParaReprensentarNasFerias with no offset: entry i here is entry i
  ''' there plus 3000. For example, 3910 pairs with 910, 3974 with 974 and 3964 with 964.
  ''' </summary>
  Public ReadOnly Property RubricasDeDecimoTerceiroFeriasParaReprensentarNaFolha As List(Of Integer)
    Get
      ' The six getters run in this order. Each builds an EnumeradorBase, and only its Codigo goes
      ' into the list. The result is 3910, 3974, 3975, 3976, 3963, 3964. To translate a payroll
      ' code back, find its index here, for example 3975 at index 2, then read index 2 of
      ' RubricasDeDecimoTerceiroParaReprensentarNasFerias, which is 975.
      Return New List(Of Integer)({PrimeiraParcela13SalFolha.Codigo,
                                  DecTercSalarioLicencasFolha.Codigo,
                                  DevolucaoDecTercSalarioLicencasFolha.Codigo,
                                  PrimeiraParcela13SalLicMaternidadeFolha.Codigo,
                                  DevolucaoAcidenteTrabalho13SalFolha.Codigo,
                                  AcidenteTrabalho13SalFolha.Codigo})
    End Get
  End Property

  ''' <summary>
  ''' Codes of the same six thirteenth-salary items as used in the vacation calculation, in the same
  ''' order as RubricasDeDecimoTerceiroFeriasParaReprensentarNaFolha. Change both lists together. A
  ''' new list is returned on every read.
  ''' </summary>
  Public ReadOnly Property RubricasDeDecimoTerceiroParaReprensentarNasFerias As List(Of Integer)
    Get
      ' Yields 910, 974, 975, 976, 963, 964, which is not ascending because 963 and 964 come after
      ' 976. A binary search would need a sorted copy, and sorting one list without the other
      ' would break the index pairing with the payroll list. The six codes are distinct, so
      ' IndexOf finds a single match.
      Return New List(Of Integer)({PrimeiraParcela13Sal.Codigo,
                                  DecTercSalarioLicencas.Codigo,
                                  DevolucaoDecTercSalarioLicencas.Codigo,
                                  PrimeiraParcela13SalLicMaternidade.Codigo,
                                  DevolucaoAcidenteTrabalho13Sal.Codigo,
                                  AcidenteTrabalho13Sal.Codigo})
    End Get
  End Property

#End Region

#Region "Enumeradores"

  ''' <summary>
  ''' Each property below assigns to its own name, which in Visual Basic sets the value the Get
  ''' returns. The first argument is the item code and the second its display text. No two
  ''' properties here share a code, but several share a description, so look items up by code and
  ''' never by text.
  ''' </summary>
  Public ReadOnly Property ConvenioSaude() As EnumeradorBase
    Get
      ' Code 42 is the lowest item code in the class. The codes are sparse (43 is followed by 50),
      ' so a caller cannot list the items by counting up from 42 and must read the properties by
      ' name.
      ConvenioSaude = New EnumeradorBase(42, "Convênio Saúde")
    End Get
  End Property

  ''' <summary>
  ''' The identifier contains a non-ASCII letter, so late-bound and COM callers must use exactly
  ''' this spelling. Code 43, separate from ConvenioSaude at 42.
  ''' </summary>
  Public ReadOnly Property Convênio() As EnumeradorBase
    Get
      ' The texts "Convênio" and "Convênio Saúde" share a prefix. A starts-with search on
      ' "Convênio" would match both 43 and 42.
      Convênio = New EnumeradorBase(43, "Convênio")
    End Get
  End Property

  Public ReadOnly Property RPA() As EnumeradorBase
    Get
      ' Item 50 is distinct from the absence pay for RPA workers (3004) and from INSSProLaboreRPA
      ' (969). None of these three codes is computed from another.
      RPA = New EnumeradorBase(50, "RPA / Autônomo")
    End Get
  End Property

  Public ReadOnly Property LicencaMedica() As EnumeradorBase
    Get
      ' LicencaMedica (55) and the medical certificate items AtestadoMedico (239) and
      ' AtestadoMedicoVlr (401) are separate codes with no arithmetic link between them.
      LicencaMedica = New EnumeradorBase(55, "Licença Médica")
    End Get
  End Property

  Public ReadOnly Property DifHorasAviso() As EnumeradorBase
    Get
      DifHorasAviso = New EnumeradorBase(59, "Dif  Horas Sobre Aviso")
    End Get
  End Property

  Public ReadOnly Property SalarioMaternidadeEmpr() As EnumeradorBase
    Get
      ' Maternity pay appears under three unrelated codes: 65 here, 105 for SalarioMaternidadeINSS
      ' and 3008 for SalarioMaternidadeEmpCidada. The difference item for this one is the next
      ' code, 66.
      SalarioMaternidadeEmpr = New EnumeradorBase(65, "Salário Maternidade Empr.")
    End Get
  End Property

  Public ReadOnly Property DifSalarioMaternidadeEmpr() As EnumeradorBase
    Get
      ' Here 66 = 65 + 1, but that neighbour rule is local. The vacation difference items sit in
      ' the 391 to 397 block rather than next to their base codes.
      DifSalarioMaternidadeEmpr = New EnumeradorBase(66, "Dif. Salário Maternidade Empr.")
    End Get
  End Property

  Public ReadOnly Property DescArt480() As EnumeradorBase
    Get
      ' Code 67. The other CLT-article items are far away: IndenizacaoContratoExperienciaArt479 is
      ' 314 and IndenizacaoArt477 is 319, so a higher article number does not mean a higher code.
      DescArt480 = New EnumeradorBase(67, "Desc. Art.480 CLT")
    End Get
  End Property

  ''' <summary>
  ''' LicenaAcidenteTrabalho (69) and LicencaAcidenteTrabalho (163) are separate items with
  ''' different codes and descriptions. The exact spelling of the name decides which code a caller
  ''' gets.
  ''' </summary>
  Public ReadOnly Property LicenaAcidenteTrabalho() As EnumeradorBase
    Get
      LicenaAcidenteTrabalho = New EnumeradorBase(69, "Licença Acidente Trabalho")
    End Get
  End Property

  Public ReadOnly Property DiaSalarioFerias() As EnumeradorBase
    Get
      ' Codes 100 to 111 are consecutive, from DiaSalarioFerias through SalarioFamiliaAnterior.
      ' Neither 112 nor 113 is defined, and the next item is 114.
      DiaSalarioFerias = New EnumeradorBase(100, "Dia de Salário para Férias")
    End Get
  End Property

  Public ReadOnly Property SalarioBase() As EnumeradorBase
    Get
      SalarioBase = New EnumeradorBase(101, "Salário Base")
    End Get
  End Property

  Public ReadOnly Property SalarioHora() As EnumeradorBase
    Get
      SalarioHora = New EnumeradorBase(102, "Salário Hora")
    End Get
  End Property

  Public ReadOnly Property SalarioHorista() As EnumeradorBase
    Get
      ' The text passed as the second argument does not restate the property name. Anything that
      ' shows that text for code 103 shows the string as given, not the name SalarioHorista.
      SalarioHorista = New EnumeradorBase(103, "Hn Claus. 07 $3§ CCT")
    End Get
  End Property

  Public ReadOnly Property EmprestimoFolha() As EnumeradorBase
    Get
      ' Despite the Folha suffix, code 104 is not a payroll copy. The vacation loan is
      ' EmprestimoFerias at 420, and its payroll copy is 3420. No item with code 104 + 3000 = 3104
      ' is defined in this class.
      EmprestimoFolha = New EnumeradorBase(104, "Empréstimo Folha")
    End Get
  End Property

  Public ReadOnly Property SalarioMaternidadeINSS() As EnumeradorBase
    Get
      SalarioMaternidadeINSS = New EnumeradorBase(105, "Salário Maternidade INSS")
    End Get
  End Property

  ''' <summary>
  ''' Shares the text "Adiantamento Quinzenal" with ProvAdiantamentoQuinzenal (107). Only the code,
  ''' 106 here, tells the two apart.
  ''' </summary>
  Public ReadOnly Property DescAdiantamentoQuinzenal() As EnumeradorBase
    Get
      DescAdiantamentoQuinzenal = New EnumeradorBase(106, "Adiantamento Quinzenal")
    End Get
  End Property

  ''' <summary>
  ''' Same description as DescAdiantamentoQuinzenal (106). Only code 107 identifies this one.
  ''' </summary>
  Public ReadOnly Property ProvAdiantamentoQuinzenal() As EnumeradorBase
    Get
      ProvAdiantamentoQuinzenal = New EnumeradorBase(107, "Adiantamento Quinzenal")
    End Get
  End Property

  Public ReadOnly Property AuxiliNatalidade() As EnumeradorBase
    Get
      AuxiliNatalidade = New EnumeradorBase(108, "Auxílio Natalidade")
    End Get
  End Property

  Public ReadOnly Property DsrComissoes() As EnumeradorBase
    Get
      ' The DSR items are spread out rather than grouped: commissions 109, overtime 110, piecework
      ' 128 and daytime hours 135. The DSR averages (138, 139, 149, 150, 151, 157, 158) are
      ' separate again.
      DsrComissoes = New EnumeradorBase(109, "DSR s/ Comissões")
    End Get
  End Property

  Public ReadOnly Property DsrHoraExtra() As EnumeradorBase
    Get
      DsrHoraExtra = New EnumeradorBase(110, "DSR s/ Hora Extra")
    End Get
  End Property

  Public ReadOnly Property SalarioFamiliaAnterior() As EnumeradorBase
    Get
      ' Family allowance has three codes: 111 here, 316 on termination and 903 for SalarioFamilia.
      ' None is computed from another.
      SalarioFamiliaAnterior = New EnumeradorBase(111, "Salário família anterior")
    End Get
  End Property

  ''' <summary>
  ''' Three INSS items with similar names and separate codes: InssRescisaoMesAnterior 114,
  ''' InssRescisaoAnterior 358 and InssRescisaoAnter 390.
  ''' </summary>
  Public ReadOnly Property InssRescisaoMesAnterior() As EnumeradorBase
    Get
      InssRescisaoMesAnterior = New EnumeradorBase(114, "INSS Resc. Mês Ant.")
    End Get
  End Property

  ''' <summary>
  ''' First entry of RubricasDeFeriasParaReprensentarNaFolha. Its payroll copy is
  ''' MediaLicencaRemuneradaFeriasFolha, 3117.
  ''' </summary>
  Public ReadOnly Property MediaLicencaRemunerada() As EnumeradorBase
    Get
      MediaLicencaRemunerada = New EnumeradorBase(117, "Médias - Licença Remunerada")
    End Get
  End Property

  Public ReadOnly Property PensaoAlimenticiaFeriasFolha() As EnumeradorBase
    Get
      ' The Folha suffix here does not mean a +3000 payroll copy. This is code 119,
      ' PensaoAlimenticiaFerias is 129, and neither code appears in the two vacation lists.
      PensaoAlimenticiaFeriasFolha = New EnumeradorBase(119, "Pensão alimentícia férias")
    End Get
  End Property

  Public ReadOnly Property PensaoAlimenticia() As EnumeradorBase
    Get
      ' Alimony codes: 120 here, 121 for the 13th salary, 129 for vacation, 144 for the previous
      ' period, 119 with the vacation-payroll wording and 419 for the vacation difference. Their
      ' spacing follows no rule that code could compute.
      PensaoAlimenticia = New EnumeradorBase(120, "Pensão Alimentícia")
    End Get
  End Property

  Public ReadOnly Property PensaoAlimenticia13Sal() As EnumeradorBase
    Get
      PensaoAlimenticia13Sal = New EnumeradorBase(121, "Pensão Alimentícia 13o. Salário")
    End Get
  End Property

  Public ReadOnly Property Comissoes() As EnumeradorBase
    Get
      ' Commission items: 122 here, difference 124, DSR 109 and average 230. The difference is two
      ' codes above the item, not one.
      Comissoes = New EnumeradorBase(122, "Comissões")
    End Get
  End Property

  Public ReadOnly Property DifComissao() As EnumeradorBase
    Get
      DifComissao = New EnumeradorBase(124, "Dif. Comissao")
    End Get
  End Property

  Public ReadOnly Property DsrTarefa() As EnumeradorBase
    Get
      DsrTarefa = New EnumeradorBase(128, "DSR s/ Tarefa")
    End Get
  End Property

  Public ReadOnly Property PensaoAlimenticiaFerias() As EnumeradorBase
    Get
      PensaoAlimenticiaFerias = New EnumeradorBase(129, "Pensão Alimentícia Férias")
    End Get
  End Property

  Public ReadOnly Property BolsaAuxilio() As EnumeradorBase
    Get
      ' BolsaAuxilio is 131. The termination balance of the same allowance is
      ' SaldoBolsaAuxilioRescisao at 431.
      BolsaAuxilio = New EnumeradorBase(131, "Bolsa Auxílio")
    End Get
  End Property

  Public ReadOnly Property Quinquenio() As EnumeradorBase
    Get
      Quinquenio = New EnumeradorBase(132, "Quinquenio")
    End Get
  End Property

  ''' <summary>
  ''' The identifier contains a non-ASCII letter, so callers that resolve members by name must match
  ''' it exactly. Code 133.
  ''' </summary>
  Public ReadOnly Property InsalubridadeLicençaMaternidade() As EnumeradorBase
    Get
      InsalubridadeLicençaMaternidade = New EnumeradorBase(133, "Insalubridade licença maternidade")
    End Get
  End Property

  Public ReadOnly Property InsalubridadeEstabilidadeProvisoria() As EnumeradorBase
    Get
      ' Code 134 directly follows 133. The provisional-stability item without hazard pay is
      ' EstabilidadeProvisoria at 146.
      InsalubridadeEstabilidadeProvisoria = New EnumeradorBase(134, "Insalubridade estabilidade provisória")
    End Get
  End Property

  Public ReadOnly Property DsrHorasDiurnas() As EnumeradorBase
    Get
      ' Code 135 ends the consecutive run from 131 to 135. The vacation averages start at 136.
      DsrHorasDiurnas = New EnumeradorBase(135, "DSR s/ Horas Diurnas")
    End Get
  End Property

  ''' <summary>
  ''' Vacation averages come in groups of four: plain, one third, DSR, and DSR one third. The groups
  ''' are 136–139 for normal vacation, 147–150 for double vacation and 155–158 for the vacation
  ''' bonus. Each has a payroll copy 3000 higher.
  ''' </summary>
  Public ReadOnly Property MediaFerias() As EnumeradorBase
    Get
      MediaFerias = New EnumeradorBase(136, "Médias - Férias")
    End Get
  End Property

  Public ReadOnly Property MediaTercoFerias() As EnumeradorBase
    Get
      ' Code 137 comes right after 136, but in RubricasDeFeriasParaReprensentarNaFolha it sits at
      ' zero-based index 20, not index 2. List position does not follow code order, so an entry's
      ' index cannot be worked out from its code.
      MediaTercoFerias = New EnumeradorBase(137, "Médias - 1/3 Férias")
    End Get
  End Property

  Public ReadOnly Property MediaDsrFerias() As EnumeradorBase
    Get
      ' Code 138 is at index 2 of the vacation list, directly after 136. 137 and 139 come much
      ' later, at indexes 20 and 21.
      MediaDsrFerias = New EnumeradorBase(138, "Médias DSR - Férias")
    End Get
  End Property

  Public ReadOnly Property MediaDsrTercoFerias() As EnumeradorBase
    Get
      ' Code 139 is at index 21 of the vacation list. Its payroll copy, 3139, is at index 22 of
      ' the payroll list.
      MediaDsrTercoFerias = New EnumeradorBase(139, "Médias DSR - 1/3 Férias")
    End Get
  End Property

  Public ReadOnly Property CCTClaus39_2001() As EnumeradorBase
    Get
      CCTClaus39_2001 = New EnumeradorBase(140, "CCT Claus 39/2001")
    End Get
  End Property

  Public ReadOnly Property ContribuicaoRetributiva() As EnumeradorBase
    Get
      ContribuicaoRetributiva = New EnumeradorBase(141, "Contribuição Retributiva")
    End Get
  End Property

  Public ReadOnly Property PensaoAlimenticiaAnterior() As EnumeradorBase
    Get
      PensaoAlimenticiaAnterior = New EnumeradorBase(144, "Pensão Alimentícia Ant.")
    End Get
  End Property

  Public ReadOnly Property EstabilidadeProvisoria() As EnumeradorBase
    Get
      EstabilidadeProvisoria = New EnumeradorBase(146, "Estabilidade provisória")
    End Get
  End Property

  Public ReadOnly Property MediaFeriasDobro() As EnumeradorBase
    Get
      ' The Dobro items 147 to 150 are in the vacation list. The similarly named Dobrado
      ' termination averages (181, 182, 189 and 190) are in neither list, so compare the names
      ' letter by letter before reusing one.
      MediaFeriasDobro = New EnumeradorBase(147, "Médias - Férias em Dobro")
    End Get
  End Property

  Public ReadOnly Property MediaTercoFeriasDobro() As EnumeradorBase
    Get
      MediaTercoFeriasDobro = New EnumeradorBase(148, "Médias - 1/3 Férias em Dobro")
    End Get
  End Property

  Public ReadOnly Property MediaDsrFeriasDobro() As EnumeradorBase
    Get
      MediaDsrFeriasDobro = New EnumeradorBase(149, "Médias DSR - Férias em Dobro")
    End Get
  End Property

  Public ReadOnly Property MediaDsrTercoFeriasDobro() As EnumeradorBase
    Get
      MediaDsrTercoFeriasDobro = New EnumeradorBase(150, "Médias DSR - 1/3 Férias em Dobro")
    End Get
  End Property

  Public ReadOnly Property MediaDsrLicencaRemunerada() As EnumeradorBase
    Get
      ' Code 151 is the DSR counterpart of the licence average 117, though its code places it
      ' after the double-vacation group. In the vacation list the two sit at index 0 (117) and
      ' index 3 (151).
      MediaDsrLicencaRemunerada = New EnumeradorBase(151, "Médias DSR - Licença Remunerada")
    End Get
  End Property

  Public ReadOnly Property Faltas() As EnumeradorBase
    Get
      ' Absence codes are 152 here with its return at 153, plus 164, 801, 810, 953 and 954. In
      ' this case the return is the next code.
      Faltas = New EnumeradorBase(152, "Faltas")
    End Get
  End Property

  Public ReadOnly Property DevolucaoFaltas() As EnumeradorBase
    Get
      DevolucaoFaltas = New EnumeradorBase(153, "Dev. de Faltas")
    End Get
  End Property

  Public ReadOnly Property MediaAbonoFerias() As EnumeradorBase
    Get
      ' Codes 155 to 158 sit at indexes 22 to 25 of the vacation list, in code order. Their
      ' copies, 3155 to 3158, sit at indexes 23 to 26 of the payroll list.
      MediaAbonoFerias = New EnumeradorBase(155, "Médias - Abono Férias")
    End Get
  End Property

  Public ReadOnly Property MediaTercoAbonoFerias() As EnumeradorBase
    Get
      MediaTercoAbonoFerias = New EnumeradorBase(156, "Médias - 1/3 Abono Férias")
    End Get
  End Property

  Public ReadOnly Property MediaDsrAbonoFerias() As EnumeradorBase
    Get
      MediaDsrAbonoFerias = New EnumeradorBase(157, "Médias DSR - Abono Férias")
    End Get
  End Property

  Public ReadOnly Property MediaDsrTercoAbonoFerias() As EnumeradorBase
    Get
      MediaDsrTercoAbonoFerias = New EnumeradorBase(158, "Médias DSR - 1/3 Abono Férias")
    End Get
  End Property

  Public ReadOnly Property TaxaConvecaoColetiva() As EnumeradorBase
    Get
      ' Code 160 here, and 259 for TaxaConvecaoColetiva2015. The year is part of that other
      ' identifier and is not passed as a value.
      TaxaConvecaoColetiva = New EnumeradorBase(160, "Tx. Convenção Coletiva")
    End Get
  End Property

  ''' <summary>
  ''' Code 163, not the same item as LicenaAcidenteTrabalho (69), even though the names differ by
  ''' one letter.
  ''' </summary>
  Public ReadOnly Property LicencaAcidenteTrabalho() As EnumeradorBase
    Get
      LicencaAcidenteTrabalho = New EnumeradorBase(163, "Licença / Acidente Trabalho")
    End Get
  End Property

  Public ReadOnly Property AtrasosFaltas() As EnumeradorBase
    Get
      ' Code 164 combines lateness and absences in one item. It is separate from Faltas (152) and
      ' its return (153).
      AtrasosFaltas = New EnumeradorBase(164, "Atrasos / Faltas")
    End Get
  End Property

  Public ReadOnly Property GozoFeriasLicenca() As EnumeradorBase
    Get
      ' Code 165 covers vacation or leave taken, per its text. GozoLicenca at 170 has the text for
      ' leave alone.
      GozoFeriasLicenca = New EnumeradorBase(165, "Gozo férias / licença")
    End Get
  End Property

  Public ReadOnly Property LicencaAcidenteTrabalhoInformado() As EnumeradorBase
    Get
      ' Code 166 is the informed counterpart of 163, three codes later. The other informed items
      ' keep no fixed distance from their base codes; for example, informed vacation INSS is 287
      ' while vacation INSS is 937.
      LicencaAcidenteTrabalhoInformado = New EnumeradorBase(166, "Licença / acidente trabalho informado")
    End Get
  End Property

  Public ReadOnly Property GratificacaoFuncao() As EnumeradorBase
    Get
      GratificacaoFuncao = New EnumeradorBase(167, "Gratificação de Função")
    End Get
  End Property

  Public ReadOnly Property GozoLicenca() As EnumeradorBase
    Get
      GozoLicenca = New EnumeradorBase(170, "Gozo de Licença")
    End Get
  End Property

  Public ReadOnly Property DifInsalubridade() As EnumeradorBase
    Get
      DifInsalubridade = New EnumeradorBase(171, "Dif insalubridade")
    End Get
  End Property

  Public ReadOnly Property DevolucaoValeTransporte() As EnumeradorBase
    Get
      ' The transport voucher return (172) has a lower code than the voucher itself (282) and its
      ' informed variant (285). A rule such as return = item + 1 does not hold here.
      DevolucaoValeTransporte = New EnumeradorBase(172, "Devolução vale transporte")
    End Get
  End Property

  Public ReadOnly Property AjusteCustoRescisao() As EnumeradorBase
    Get
      AjusteCustoRescisao = New EnumeradorBase(173, "Ajuste custo rescisão")
    End Get
  End Property

  Public ReadOnly Property DevLicencaHorista() As EnumeradorBase
    Get
      DevLicencaHorista = New EnumeradorBase(174, "Dev. Licença Horista")
    End Get
  End Property

  ''' <summary>
  ''' Averages used on termination, in pairs from 175 to 198. The odd code is the DSR average and
  ''' the next even code is the plain average of the same kind: 175 and 176 for proportional
  ''' vacation, 191 and 192 for the proportional 13th, 197 and 198 for notice by length of service.
  ''' </summary>
  Public ReadOnly Property MediaDsrFeriasProporcional() As EnumeradorBase
    Get
      MediaDsrFeriasProporcional = New EnumeradorBase(175, "Médias DSR - Férias (Proporcional)")
    End Get
  End Property

  Public ReadOnly Property MediaFeriasProporcional() As EnumeradorBase
    Get
      MediaFeriasProporcional = New EnumeradorBase(176, "Médias - Férias (Proporcional)")
    End Get
  End Property

  Public ReadOnly Property MediaDsrFeriasIndenizado() As EnumeradorBase
    Get
      MediaDsrFeriasIndenizado = New EnumeradorBase(177, "Médias DSR - Férias (Indenizado)")
    End Get
  End Property

  Public ReadOnly Property MediaFeriasIndenizado() As EnumeradorBase
    Get
      MediaFeriasIndenizado = New EnumeradorBase(178, "Médias - Férias (Indenizado)")
    End Get
  End Property

  Public ReadOnly Property MediaDsrFeriasAPIndenizado() As EnumeradorBase
    Get
      MediaDsrFeriasAPIndenizado = New EnumeradorBase(179, "Médias DSR - Férias (A.P.Indenizado)")
    End Get
  End Property

  Public ReadOnly Property MediaFeriasAPIndenizado() As EnumeradorBase
    Get
      MediaFeriasAPIndenizado = New EnumeradorBase(180, "Médias - Férias (A.P.Indenizado)")
    End Get
  End Property

  Public ReadOnly Property MediaDsrFeriasDobrado() As EnumeradorBase
    Get
      MediaDsrFeriasDobrado = New EnumeradorBase(181, "Médias DSR - Férias Dobrado")
    End Get
  End Property

  Public ReadOnly Property MediaFeriasDobrado() As EnumeradorBase
    Get
      MediaFeriasDobrado = New EnumeradorBase(182, "Médias - Férias Dobrado")
    End Get
  End Property

  Public ReadOnly Property MediaDsrTercoFeriasProporcional() As EnumeradorBase
    Get
      ' The one-third averages repeat the order of 175 to 182 with an offset of 8: 175 → 183 and
      ' 176 → 184, and in the same way 178 → 186, 180 → 188 and 182 → 190.
      MediaDsrTercoFeriasProporcional = New EnumeradorBase(183, "Médias DSR - 1/3 Férias (Proporcional)")
    End Get
  End Property

  Public ReadOnly Property MediaTercoFeriasProporcional() As EnumeradorBase
    Get
      MediaTercoFeriasProporcional = New EnumeradorBase(184, "Médias - 1/3 Férias (Proporcional)")
    End Get
  End Property

  Public ReadOnly Property MediaDsrTercoFeriasIndenizado() As EnumeradorBase
    Get
      MediaDsrTercoFeriasIndenizado = New EnumeradorBase(185, "Médias DSR - 1/3 Férias (Indenizado)")
    End Get
  End Property

  Public ReadOnly Property MediaTercoFeriasIndenizado() As EnumeradorBase
    Get
      MediaTercoFeriasIndenizado = New EnumeradorBase(186, "Médias - 1/3 Férias (Indenizado)")
    End Get
  End Property

  Public ReadOnly Property MediaDsrTercoFeriasAPIndenizado() As EnumeradorBase
    Get
      MediaDsrTercoFeriasAPIndenizado = New EnumeradorBase(187, "Médias DSR - 1/3 Férias (A.P.Indenizado)")
    End Get
  End Property

  Public ReadOnly Property MediaTercoFeriasAPIndenizado() As EnumeradorBase
    Get
      MediaTercoFeriasAPIndenizado = New EnumeradorBase(188, "Médias - 1/3 Férias (A.P.Indenizado)")
    End Get
  End Property

  Public ReadOnly Property MediaDsrTercoFeriasDobrado() As EnumeradorBase
    Get
      MediaDsrTercoFeriasDobrado = New EnumeradorBase(189, "Médias DSR - 1/3 Férias Dobrado")
    End Get
  End Property

  Public ReadOnly Property MediaTercoFeriasDobrado() As EnumeradorBase
    Get
      MediaTercoFeriasDobrado = New EnumeradorBase(190, "Médias - 1/3 Férias Dobrado")
    End Get
  End Property

  Public ReadOnly Property MediaDsrTerco13SalProporcional() As EnumeradorBase
    Get
      ' The property name contains Terco, but the text has no one-third. Code 191 pairs with 192
      ' as the DSR and plain averages, so go by the code when matching items.
      MediaDsrTerco13SalProporcional = New EnumeradorBase(191, "Médias DSR - 13o. Salário (Proporcional)")
    End Get
  End Property

  Public ReadOnly Property Media13SalProporcional() As EnumeradorBase
    Get
      Media13SalProporcional = New EnumeradorBase(192, "Médias - 13o. Salário (Proporcional)")
    End Get
  End Property

  Public ReadOnly Property MediaDsrTerco13SalIndenizado() As EnumeradorBase
    Get
      ' Codes 193 and 194 follow the pattern of 191 and 192 for the indemnified 13th: the odd code
      ' is the DSR average and the next even code the plain one.
      MediaDsrTerco13SalIndenizado = New EnumeradorBase(193, "Médias DSR - 13o. Salário (Indenizado)")
    End Get
  End Property

  Public ReadOnly Property Media13SalIndenizado() As EnumeradorBase
    Get
      Media13SalIndenizado = New EnumeradorBase(194, "Médias - 13o. Salário (Indenizado)")
    End Get
  End Property

  Public ReadOnly Property MediaDsrAvisoPrevio() As EnumeradorBase
    Get
      MediaDsrAvisoPrevio = New EnumeradorBase(195, "Médias DSR - Aviso Prévio")
    End Get
  End Property

  Public ReadOnly Property MediaAvisoPrevio() As EnumeradorBase
    Get
      MediaAvisoPrevio = New EnumeradorBase(196, "Médias - Aviso Prévio")
    End Get
  End Property

  Public ReadOnly Property MediaDsrAvisoPrevioTempoServico() As EnumeradorBase
    Get
      MediaDsrAvisoPrevioTempoServico = New EnumeradorBase(197, "Médias DSR - Aviso Prévio (Tempo Serviço)")
    End Get
  End Property

  Public ReadOnly Property MediaAvisoPrevioTempoServico() As EnumeradorBase
    Get
      MediaAvisoPrevioTempoServico = New EnumeradorBase(198, "Médias - Aviso Prévio (Tempo Serviço)")
    End Get
  End Property

  Public ReadOnly Property AdiantamentoFuncaoComissionada() As EnumeradorBase
    Get
      ' The advance for the commissioned function (201) sits just below the function item itself
      ' (202).
      AdiantamentoFuncaoComissionada = New EnumeradorBase(201, "Adiantamento Função Comissionada")
    End Get
  End Property

  Public ReadOnly Property FuncaoComissionada() As EnumeradorBase
    Get
      FuncaoComissionada = New EnumeradorBase(202, "Função Comissionada")
    End Get
  End Property

  Public ReadOnly Property Produtividade() As EnumeradorBase
    Get
      Produtividade = New EnumeradorBase(204, "Produtividade")
    End Get
  End Property

  Public ReadOnly Property AdicionalNoturno20() As EnumeradorBase
    Get
      ' Night premium has several codes: 206 (20%, fixed daily hours), 219 (previous month), 606
      ' (30%, monthly hours) and 806 (20% on salary). A percentage in a name does not pick out one
      ' item, since 206 and 806 both say 20%.
      AdicionalNoturno20 = New EnumeradorBase(206, "Adicional Noturno 20% (horas diárias fixas)")
    End Get
  End Property

  Public ReadOnly Property HoraExtra50() As EnumeradorBase
    Get
      ' Overtime codes by rate are 50% 207, 60% 212, 65% 291 and 100% 208, with night overtime at
      ' 227 (50%) and 228 (100%). The rate is not encoded in the code, which is why 65% sits far
      ' from the others.
      HoraExtra50 = New EnumeradorBase(207, "Hora Extra 50%")
    End Get
  End Property

  Public ReadOnly Property HoraExtra100() As EnumeradorBase
    Get
      HoraExtra100 = New EnumeradorBase(208, "Hora Extra 100%")
    End Get
  End Property

  Public ReadOnly Property AdicionalTercoFerias() As EnumeradorBase
    Get
      ' Code 209 is at index 4 of the vacation list, and its copy 3209 is at index 5 of the
      ' payroll list. The one-third items 309, 430, 451, 920 and 958 are in neither list.
      AdicionalTercoFerias = New EnumeradorBase(209, "Adicional 1/3 Férias")
    End Get
  End Property

  Public ReadOnly Property Tarefa() As EnumeradorBase
    Get
      Tarefa = New EnumeradorBase(211, "Tarefa")
    End Get
  End Property

  Public ReadOnly Property HoraExtra60() As EnumeradorBase
    Get
      HoraExtra60 = New EnumeradorBase(212, "Hora Extra 60%")
    End Get
  End Property

  Public ReadOnly Property AdicionalPericulosidade() As EnumeradorBase
    Get
      AdicionalPericulosidade = New EnumeradorBase(215, "Adicional Periculosidade")
    End Get
  End Property

  Public ReadOnly Property AuxilioDoenca() As EnumeradorBase
    Get
      AuxilioDoenca = New EnumeradorBase(216, "Auxílio Doença")
    End Get
  End Property

  Public ReadOnly Property PremioAssiduidade() As EnumeradorBase
    Get
      PremioAssiduidade = New EnumeradorBase(217, "Prêmio Assiduidade")
    End Get
  End Property

  Public ReadOnly Property Adicional20() As EnumeradorBase
    Get
      Adicional20 = New EnumeradorBase(218, "Adicional 20%")
    End Get
  End Property

  Public ReadOnly Property AdicionaNoturnoMesAnterior() As EnumeradorBase
    Get
      AdicionaNoturnoMesAnterior = New EnumeradorBase(219, "Adicional noturno mês ant")
    End Get
  End Property

  Public ReadOnly Property Abono5Dias() As EnumeradorBase
    Get
      ' Code 221 is the last vacation-list entry, even though 222 (index 26) and 938 (index 27)
      ' come before it. A new pair appended to both lists must go after 221 here and after 3221
      ' there to keep the indexes aligned.
      Abono5Dias = New EnumeradorBase(221, "Abono de 5 dias")
    End Get
  End Property

  Public ReadOnly Property AbonoPecuniario() As EnumeradorBase
    Get
      ' Code 222 is at index 26 of the vacation list, with its copy 3222 at index 27 of the
      ' payroll list. Its difference item, 396, is in neither list.
      AbonoPecuniario = New EnumeradorBase(222, "Abono Pecuniário")
    End Get
  End Property

  Public ReadOnly Property AjudaCusto() As EnumeradorBase
    Get
      AjudaCusto = New EnumeradorBase(224, "Ajuda de Custo")
    End Get
  End Property

  Public ReadOnly Property PremioPermanencia() As EnumeradorBase
    Get
      PremioPermanencia = New EnumeradorBase(225, "Prêmio Permanência")
    End Get
  End Property

  Public ReadOnly Property AdicionalInsalubridade() As EnumeradorBase
    Get
      ' Hazard pay spans several codes: 226 here, 231 for values, 171 for the difference, 133 and
      ' 134 for the maternity and stability variants, and 978 to 981 on the 13th during maternity
      ' leave.
      AdicionalInsalubridade = New EnumeradorBase(226, "Adicional Insalubridade")
    End Get
  End Property

  Public ReadOnly Property HoraExtraNoturna50() As EnumeradorBase
    Get
      HoraExtraNoturna50 = New EnumeradorBase(227, "Hora Extra Noturna 50%")
    End Get
  End Property

  Public ReadOnly Property HoraExtraNoturna100() As EnumeradorBase
    Get
      HoraExtraNoturna100 = New EnumeradorBase(228, "Hora Extra Noturna 100%")
    End Get
  End Property

  Public ReadOnly Property DescontoRemuneracaoFerias() As EnumeradorBase
    Get
      ' Code 229 is at index 5 of the vacation list. Its difference item, 418, is outside both
      ' lists.
      DescontoRemuneracaoFerias = New EnumeradorBase(229, "Desconto Remuner. Férias")
    End Get
  End Property

  Public ReadOnly Property MediaComissoes() As EnumeradorBase
    Get
      MediaComissoes = New EnumeradorBase(230, "Média Comissões")
    End Get
  End Property

  Public ReadOnly Property AdicionalInsalubridadeVlr() As EnumeradorBase
    Get
      AdicionalInsalubridadeVlr = New EnumeradorBase(231, "Adicional Insalub.(vlrs)")
    End Get
  End Property

  Public ReadOnly Property ProLabore() As EnumeradorBase
    Get
      ProLabore = New EnumeradorBase(232, "Pró-Labore")
    End Get
  End Property

  Public ReadOnly Property Ipasgo() As EnumeradorBase
    Get
      Ipasgo = New EnumeradorBase(233, "IPASGO")
    End Get
  End Property

  Public ReadOnly Property RemuneracaoFerias() As EnumeradorBase
    Get
      ' Code 236 is at index 6 of the vacation list, with its copy 3236 at index 7 of the payroll
      ' list. The difference item, 391, is outside both lists.
      RemuneracaoFerias = New EnumeradorBase(236, "Remuneração Férias")
    End Get
  End Property

  Public ReadOnly Property AtestadoMedico() As EnumeradorBase
    Get
      AtestadoMedico = New EnumeradorBase(239, "Atestado Médico")
    End Get
  End Property

  Public ReadOnly Property SaldoDevedor() As EnumeradorBase
    Get
      SaldoDevedor = New EnumeradorBase(241, "Saldo devedor")
    End Get
  End Property

  Public ReadOnly Property PgtoIndevidoIRRF() As EnumeradorBase
    Get
      PgtoIndevidoIRRF = New EnumeradorBase(245, "Pagto. indevido IRRF informado")
    End Get
  End Property

  Public ReadOnly Property DifDecTerSalario() As EnumeradorBase
    Get
      ' The 13th-salary differences have separate codes: 247 here, 323 on termination and 337 for
      ' the indemnified 13th.
      DifDecTerSalario = New EnumeradorBase(247, "Dif. 13o. Salário")
    End Get
  End Property

  Public ReadOnly Property Lei7238Dissidio() As EnumeradorBase
    Get
      Lei7238Dissidio = New EnumeradorBase(251, "Lei 7238")
    End Get
  End Property

  Public ReadOnly Property InssInformado() As EnumeradorBase
    Get
      ' The informed INSS variants each have their own code, for example 255 here, 287 for
      ' vacation, 358 and 390 for previous terminations, 936 for pro-labore and 967 for other
      ' employers.
      InssInformado = New EnumeradorBase(255, "INSS Informado")
    End Get
  End Property

  Public ReadOnly Property IRInformado() As EnumeradorBase
    Get
      IRInformado = New EnumeradorBase(257, "Imp. renda informado")
    End Get
  End Property

  Public ReadOnly Property MensalidadeSindical() As EnumeradorBase
    Get
      ' The union-related deductions are separate codes: 258 for the monthly fee, 271 for the
      ' contribution, 277 confederative and 141 retributive.
      MensalidadeSindical = New EnumeradorBase(258, "Mensalidade sindical")
    End Get
  End Property

  Public ReadOnly Property TaxaConvecaoColetiva2015() As EnumeradorBase
    Get
      TaxaConvecaoColetiva2015 = New EnumeradorBase(259, "Taxa conv. coletiva 2015")
    End Get
  End Property

  Public ReadOnly Property DescontoAdiantamento13Sal() As EnumeradorBase
    Get
      ' Code 261 returns the first installment of the 13th (910). The maternity-leave equivalent,
      ' 977, returns 976 and sits right next to it, which 261 does not.
      DescontoAdiantamento13Sal = New EnumeradorBase(261, "Dev. 1ª parc. 13º salário")
    End Get
  End Property

  Public ReadOnly Property DevolucaoAdiantamentoFerias() As EnumeradorBase
    Get
      ' Code 262 returns the vacation advance. Its difference item is 417.
      DevolucaoAdiantamentoFerias = New EnumeradorBase(262, "Dev. Adiantamento Férias")
    End Get
  End Property

  Public ReadOnly Property DevolucaoProventos() As EnumeradorBase
    Get
      DevolucaoProventos = New EnumeradorBase(268, "Devolução Proventos")
    End Get
  End Property

  Public ReadOnly Property EmprestimosSicoob() As EnumeradorBase
    Get
      EmprestimosSicoob = New EnumeradorBase(270, "Empréstimos Sicoob")
    End Get
  End Property

  Public ReadOnly Property ContribSindical() As EnumeradorBase
    Get
      ContribSindical = New EnumeradorBase(271, "Contrib. sindical")
    End Get
  End Property

  Public ReadOnly Property ValeRefeicao() As EnumeradorBase
    Get
      ValeRefeicao = New EnumeradorBase(272, "Vale refeição")
    End Get
  End Property

  Public ReadOnly Property ContribuicaoConfederativa() As EnumeradorBase
    Get
      ContribuicaoConfederativa = New EnumeradorBase(277, "Contr. confederativa")
    End Get
  End Property

  Public ReadOnly Property DescontoDsrFaltaHora() As EnumeradorBase
    Get
      DescontoDsrFaltaHora = New EnumeradorBase(278, "Desconto DSR falta hor.")
    End Get
  End Property

  Public ReadOnly Property DescontoAbono13Sal() As EnumeradorBase
    Get
      ' Here the deduction (279) is one below its item, Abono13Sal at 280. That is the reverse of
      ' Faltas (152) and its return (153).
      DescontoAbono13Sal = New EnumeradorBase(279, "Desconto Abono 13o. Salário")
    End Get
  End Property

  Public ReadOnly Property Abono13Sal() As EnumeradorBase
    Get
      Abono13Sal = New EnumeradorBase(280, "Abono 13o. Salário")
    End Get
  End Property

  Public ReadOnly Property ValeTransporte() As EnumeradorBase
    Get
      ValeTransporte = New EnumeradorBase(282, "Vale transporte")
    End Get
  End Property

  Public ReadOnly Property ValeTransporteInformado() As EnumeradorBase
    Get
      ValeTransporteInformado = New EnumeradorBase(285, "Vale transporte inform.")
    End Get
  End Property

  Public ReadOnly Property AdicionalTempoServico() As EnumeradorBase
    Get
      ' Code 286 and Quinquenio at 132 are separate items with no numeric link.
      AdicionalTempoServico = New EnumeradorBase(286, "Adicional tempo serviço")
    End Get
  End Property

  Public ReadOnly Property InssFeriasInformado() As EnumeradorBase
    Get
      ' Code 287 holds informed vacation INSS. The non-informed vacation INSS item is 937, and
      ' INSS on vacation at termination is 388.
      InssFeriasInformado = New EnumeradorBase(287, "INSS s/ férias informado")
    End Get
  End Property

  Public ReadOnly Property HoraExtra65() As EnumeradorBase
    Get
      HoraExtra65 = New EnumeradorBase(291, "Hora extra 65%")
    End Get
  End Property

  Public ReadOnly Property SeguroVida() As EnumeradorBase
    Get
      SeguroVida = New EnumeradorBase(296, "Seguro de vida")
    End Get
  End Property

  Public ReadOnly Property SaldoSalarioRescisao() As EnumeradorBase
    Get
      ' Code 301 opens the 300s block where many termination items sit, for example notice at 317,
      ' the 13th at 318, and vacation at 320 and 321.
      SaldoSalarioRescisao = New EnumeradorBase(301, "Saldo de Salário Rescisão")
    End Get
  End Property

  Public ReadOnly Property GratificacaoRescisao() As EnumeradorBase
    Get
      GratificacaoRescisao = New EnumeradorBase(302, "Gratificação Resc.")
    End Get
  End Property

  Public ReadOnly Property AdicionalTercoFeriasRescisao() As EnumeradorBase
    Get
      ' Code 309 is the one-third on termination. The one-third on indemnified vacation is 430,
      ' and 958 covers the previous period.
      AdicionalTercoFeriasRescisao = New EnumeradorBase(309, "Adicional 1/3 férias resc")
    End Get
  End Property

  Public ReadOnly Property FgtsArtigo22() As EnumeradorBase
    Get
      ' The FGTS items are 310 here, 327 for settlement and 333 for the previous month. The FGTS
      ' calculation bases are 519 to 521.
      FgtsArtigo22 = New EnumeradorBase(310, "FGTS artigo 22")
    End Get
  End Property

  Public ReadOnly Property IndenizacaoContratoExperienciaArt479() As EnumeradorBase
    Get
      IndenizacaoContratoExperienciaArt479 = New EnumeradorBase(314, "Ind. cont. exp. art.479")
    End Get
  End Property

  Public ReadOnly Property SalarioFamiliaRescisao() As EnumeradorBase
    Get
      SalarioFamiliaRescisao = New EnumeradorBase(316, "Salário família rescisão")
    End Get
  End Property

  Public ReadOnly Property AvisoPrevioIndenizado() As EnumeradorBase
    Get
      ' The notice items are 317 indemnified, 326 worked and 328 deducted. The notice averages are
      ' 195 to 198, and vacation on indemnified notice is 450 and 451.
      AvisoPrevioIndenizado = New EnumeradorBase(317, "Aviso Prévio Indeniz")
    End Get
  End Property

  Public ReadOnly Property DecTercSalarioRescisao() As EnumeradorBase
    Get
      ' The 13th on termination spreads over 318, difference 323, indemnified 336 and its
      ' difference 337, previous 382, INSS 387 and return of the advance 361.
      DecTercSalarioRescisao = New EnumeradorBase(318, "13o. salário rescisão")
    End Get
  End Property

  Public ReadOnly Property IndenizacaoArt477() As EnumeradorBase
    Get
      IndenizacaoArt477 = New EnumeradorBase(319, "Indenização art 477")
    End Get
  End Property

  Public ReadOnly Property FeriasIndenizadasRescisao() As EnumeradorBase
    Get
      ' Indemnified vacation on termination is 320, with its difference at 345 and the previous
      ' period at 957 (one-third at 958). Proportional vacation is 321, with its difference at
      ' 331.
      FeriasIndenizadasRescisao = New EnumeradorBase(320, "Férias indeniz. resc.")
    End Get
  End Property

  Public ReadOnly Property FeriasProporcionaisRescisao() As EnumeradorBase
    Get
      FeriasProporcionaisRescisao = New EnumeradorBase(321, "Férias proporc. resc.")
    End Get
  End Property

  Public ReadOnly Property DifDecTercSalarioRescisao() As EnumeradorBase
    Get
      DifDecTercSalarioRescisao = New EnumeradorBase(323, "Dif. 13o. salário resc.")
    End Get
  End Property

  Public ReadOnly Property AvisoPrevioTrab() As EnumeradorBase
    Get
      AvisoPrevioTrab = New EnumeradorBase(326, "Aviso Prévio Trab.")
    End Get
  End Property

  Public ReadOnly Property FgtsQuitacao() As EnumeradorBase
    Get
      FgtsQuitacao = New EnumeradorBase(327, "FGTS quitação")
    End Get
  End Property

  Public ReadOnly Property AvisoPrevioDesconto() As EnumeradorBase
    Get
      AvisoPrevioDesconto = New EnumeradorBase(328, "Aviso prévio desconto")
    End Get
  End Property

  Public ReadOnly Property DifFeriasProporcionaisRescisao() As EnumeradorBase
    Get
      DifFeriasProporcionaisRescisao = New EnumeradorBase(331, "Dif. férias prop. resc")
    End Get
  End Property

  Public ReadOnly Property FgtsMesAnterior() As EnumeradorBase
    Get
      FgtsMesAnterior = New EnumeradorBase(333, "FGTS mês anterior")
    End Get
  End Property

  Public ReadOnly Property DecTercSalarioIndenizacaoRescisao() As EnumeradorBase
    Get
      DecTercSalarioIndenizacaoRescisao = New EnumeradorBase(336, "13o. salário ind. resc")
    End Get
  End Property

  Public ReadOnly Property DifDecTercSalarioIndenizacaoRescisao() As EnumeradorBase
    Get
      DifDecTercSalarioIndenizacaoRescisao = New EnumeradorBase(337, "Dif. 13o. salário inden. res")
    End Get
  End Property

  Public ReadOnly Property DifFeriasIndenizadasRescisao() As EnumeradorBase
    Get
      DifFeriasIndenizadasRescisao = New EnumeradorBase(345, "Dif. férias ind. resc")
    End Get
  End Property

  Public ReadOnly Property IndenizacaoTempoServico() As EnumeradorBase
    Get
      IndenizacaoTempoServico = New EnumeradorBase(348, "Indenização por tempo de serviço.")
    End Get
  End Property

  Public ReadOnly Property DescontoINSSResAnt() As EnumeradorBase
    Get
      ' Code 352 is another previous-termination INSS item, alongside 114, 358 and 390. The four
      ' are distinct codes.
      DescontoINSSResAnt = New EnumeradorBase(352, "Desconto INSS Res. ant. informado")
    End Get
  End Property

  Public ReadOnly Property InssRescisao() As EnumeradorBase
    Get
      ' INSS and IRRF on termination are adjacent, 355 and 356. The informed previous ones, 358
      ' and 363, are not.
      InssRescisao = New EnumeradorBase(355, "INSS s/ Rescisão")
    End Get
  End Property

  Public ReadOnly Property IrrfRescisao() As EnumeradorBase
    Get
      IrrfRescisao = New EnumeradorBase(356, "IRRF s/ Rescisão")
    End Get
  End Property

  Public ReadOnly Property InssRescisaoAnterior() As EnumeradorBase
    Get
      InssRescisaoAnterior = New EnumeradorBase(358, "INSS Rescisão Ant. informado")
    End Get
  End Property

  Public ReadOnly Property DevolucaoAdiantamentoDecTercSalarioRescisao() As EnumeradorBase
    Get
      DevolucaoAdiantamentoDecTercSalarioRescisao = New EnumeradorBase(361, "Dev. ad. 13o. salário resc.")
    End Get
  End Property

  Public ReadOnly Property DifINSSDecTercSalarioRes() As EnumeradorBase
    Get
      DifINSSDecTercSalarioRes = New EnumeradorBase(362, "Dif. INSS 13o. Salário Res informado")
    End Get
  End Property

  Public ReadOnly Property IrrfRescisaoAnterior() As EnumeradorBase
    Get
      IrrfRescisaoAnterior = New EnumeradorBase(363, "IRRF Rescisão Ant. informado")
    End Get
  End Property

  Public ReadOnly Property InssDecTercRescisaoAnterior() As EnumeradorBase
    Get
      InssDecTercRescisaoAnterior = New EnumeradorBase(364, "INSS 13o. Resc. Ant. informado")
    End Get
  End Property

  Public ReadOnly Property LiquidoTribFgtsDecTerSalarioAnterior() As EnumeradorBase
    Get
      LiquidoTribFgtsDecTerSalarioAnterior = New EnumeradorBase(377, "Líq. trib. FGTS 13o. Ant/I")
    End Get
  End Property

  Public ReadOnly Property DecTercRescisaoAnterior() As EnumeradorBase
    Get
      DecTercRescisaoAnterior = New EnumeradorBase(382, "13o. Salário Resc. Ant")
    End Get
  End Property

  Public ReadOnly Property FeriasRescisaoAnterior() As EnumeradorBase
    Get
      FeriasRescisaoAnterior = New EnumeradorBase(384, "Férias resc. anterior")
    End Get
  End Property

  Public ReadOnly Property InssSobreDecTercSalarioRescisao() As EnumeradorBase
    Get
      ' Codes 387 and 388 are adjacent and hold INSS on the termination 13th and on termination
      ' vacation. The general termination INSS is 355.
      InssSobreDecTercSalarioRescisao = New EnumeradorBase(387, "INSS s/ 13o. salário resc.")
    End Get
  End Property

  Public ReadOnly Property InssFeriasRescisao() As EnumeradorBase
    Get
      InssFeriasRescisao = New EnumeradorBase(388, "INSS s/ férias resc.")
    End Get
  End Property

  ''' <summary>
  ''' Code 390. It is distinct from InssRescisaoAnterior (358), which has a nearly identical
  ''' description.
  ''' </summary>
  Public ReadOnly Property InssRescisaoAnter() As EnumeradorBase
    Get
      InssRescisaoAnter = New EnumeradorBase(390, "INSS Rescisão Anter. informado")
    End Get
  End Property

  Public ReadOnly Property DifRemuneracaoFerias() As EnumeradorBase
    Get
      ' The vacation differences occupy 391 to 397 in the order remuneration, one third, INSS,
      ' IRRF, average, bonus and bonus one third. Their base items are 236, 209, 937, 941, 939,
      ' 222 and 938. The offsets vary (391 − 236 = 155, 392 − 209 = 183), so a difference code
      ' cannot be computed from its base.
      DifRemuneracaoFerias = New EnumeradorBase(391, "Dif. Remuneração Férias")
    End Get
  End Property

  Public ReadOnly Property DifAdiconalTercoFerias() As EnumeradorBase
    Get
      DifAdiconalTercoFerias = New EnumeradorBase(392, "Dif. Adicional 1/3 Férias")
    End Get
  End Property

  Public ReadOnly Property DifInssFerias() As EnumeradorBase
    Get
      DifInssFerias = New EnumeradorBase(393, "Dif. INSS s/ Férias")
    End Get
  End Property

  Public ReadOnly Property DifIrrfFerias() As EnumeradorBase
    Get
      DifIrrfFerias = New EnumeradorBase(394, "Dif. IRRF s/ Férias")
    End Get
  End Property

  Public ReadOnly Property DifMediaSobreFerias() As EnumeradorBase
    Get
      DifMediaSobreFerias = New EnumeradorBase(395, "Dif. média s/ férias")
    End Get
  End Property

  Public ReadOnly Property DifAbonoPecuniario() As EnumeradorBase
    Get
      DifAbonoPecuniario = New EnumeradorBase(396, "Dif. Abono Pecuniário")
    End Get
  End Property

  Public ReadOnly Property DifAdicionalTercoSobreAbonoFerias() As EnumeradorBase
    Get
      DifAdicionalTercoSobreAbonoFerias = New EnumeradorBase(397, "Dif. adicional 1/3 s/ab. férias")
    End Get
  End Property

  Public ReadOnly Property DescansoIndenizado() As EnumeradorBase
    Get
      DescansoIndenizado = New EnumeradorBase(398, "Descanso Indenizado")
    End Get
  End Property

  Public ReadOnly Property AtestadoMedicoVlr() As EnumeradorBase
    Get
      AtestadoMedicoVlr = New EnumeradorBase(401, "Atestado médico vlr")
    End Get
  End Property

  Public ReadOnly Property DifAbono5Dias() As EnumeradorBase
    Get
      ' More vacation differences continue at 414, 415, 417, 418 and 419, for 221, 925, 262, 229
      ' and 129. No difference code appears in the vacation lists.
      DifAbono5Dias = New EnumeradorBase(414, "Dif. abono de 5 dias")
    End Get
  End Property

  Public ReadOnly Property DifLicencaRemunerada() As EnumeradorBase
    Get
      DifLicencaRemunerada = New EnumeradorBase(415, "Dif. licença remunerada")
    End Get
  End Property

  Public ReadOnly Property DifDevolucaoAdiantamentoFerias() As EnumeradorBase
    Get
      DifDevolucaoAdiantamentoFerias = New EnumeradorBase(417, "Dif. dev. adiantamento férias")
    End Get
  End Property

  Public ReadOnly Property DifDescontoRemuneracaoFerias() As EnumeradorBase
    Get
      DifDescontoRemuneracaoFerias = New EnumeradorBase(418, "Dif. desconto remuner. férias")
    End Get
  End Property

  Public ReadOnly Property DifPensaoAlimenticiaFerias() As EnumeradorBase
    Get
      DifPensaoAlimenticiaFerias = New EnumeradorBase(419, "Dif. pensão alimentícia férias")
    End Get
  End Property

  Public ReadOnly Property EmprestimoFerias() As EnumeradorBase
    Get
      ' Codes 420 and 421 are adjacent in the vacation list at indexes 9 and 10, as they are in
      ' code order. Their copies, 3420 and 3421, sit at indexes 10 and 11.
      EmprestimoFerias = New EnumeradorBase(420, "Empréstimo Férias")
    End Get
  End Property

  Public ReadOnly Property DevolucaoEmprestimoFerias() As EnumeradorBase
    Get
      DevolucaoEmprestimoFerias = New EnumeradorBase(421, "Dev. empréstimo Férias")
    End Get
  End Property

  Public ReadOnly Property AdicionalTercoFeriasIndenizadasRescisao() As EnumeradorBase
    Get
      AdicionalTercoFeriasIndenizadasRescisao = New EnumeradorBase(430, "Adicional 1/3 férias ind. resc.")
    End Get
  End Property

  Public ReadOnly Property SaldoBolsaAuxilioRescisao() As EnumeradorBase
    Get
      SaldoBolsaAuxilioRescisao = New EnumeradorBase(431, "Saldo Bolsa Auxílio Rescisão")
    End Get
  End Property

  Public ReadOnly Property FeriasAvisoPrevioIndenizado() As EnumeradorBase
    Get
      ' Codes 450 and 451 hold vacation and its one-third on indemnified notice. The matching
      ' averages are 179 and 180, and 187 and 188.
      FeriasAvisoPrevioIndenizado = New EnumeradorBase(450, "Férias (Aviso Prévio Indenizado)")
    End Get
  End Property

  Public ReadOnly Property AdicTercoFeriasAvisoPrevioIndenizado() As EnumeradorBase
    Get
      AdicTercoFeriasAvisoPrevioIndenizado = New EnumeradorBase(451, "Adicional 1/3 Férias (Aviso Prévio Indenizado)")
    End Get
  End Property

  ''' <summary>
  ''' Calculation bases run from 510 to 521, grouped by tax: INSS 510–513, IRRF 514–518 and FGTS
  ''' 519–521. IRRF also has a base for the fortnightly advance (518), and FGTS has no vacation base
  ''' among these codes.
  ''' </summary>
  Public ReadOnly Property BaseInssFolhaMensal() As EnumeradorBase
    Get
      BaseInssFolhaMensal = New EnumeradorBase(510, "BASE DE INSS - CÁLCULO FOLHA MENSAL")
    End Get
  End Property

  Public ReadOnly Property BaseInssFerias() As EnumeradorBase
    Get
      BaseInssFerias = New EnumeradorBase(511, "BASE DE INSS - CÁLCULO FÉRIAS")
    End Get
  End Property

  Public ReadOnly Property BaseInss13Sal() As EnumeradorBase
    Get
      BaseInss13Sal = New EnumeradorBase(512, "BASE DE INSS - CÁLCULO DÉCIMO TERCEIRO")
    End Get
  End Property

  Public ReadOnly Property BaseInssRescisao() As EnumeradorBase
    Get
      BaseInssRescisao = New EnumeradorBase(513, "BASE DE INSS - CÁLCULO RESCISÃO")
    End Get
  End Property

  Public ReadOnly Property BaseIrrfFolhaMensal() As EnumeradorBase
    Get
      ' The IRRF bases repeat the INSS order with an offset of 4: 510 → 514 monthly, 511 → 515
      ' vacation, 512 → 516 13th, 513 → 517 termination.
      BaseIrrfFolhaMensal = New EnumeradorBase(514, "BASE DE IRRF - CÁLCULO FOLHA MENSAL")
    End Get
  End Property

  Public ReadOnly Property BaseIrrfFerias() As EnumeradorBase
    Get
      BaseIrrfFerias = New EnumeradorBase(515, "BASE DE IRRF - CÁLCULO FÉRIAS")
    End Get
  End Property

  Public ReadOnly Property BaseIrrf13Sal() As EnumeradorBase
    Get
      BaseIrrf13Sal = New EnumeradorBase(516, "BASE DE IRRF - CÁLCULO DÉCIMO TERCEIRO")
    End Get
  End Property

  Public ReadOnly Property BaseIrrfRescisao() As EnumeradorBase
    Get
      BaseIrrfRescisao = New EnumeradorBase(517, "BASE DE IRRF - CÁLCULO RESCISÃO")
    End Get
  End Property

  Public ReadOnly Property BaseIrrfAdiantamentoQuinzenal() As EnumeradorBase
    Get
      ' Code 518 has no INSS counterpart. The IRRF item for the fortnightly advance is 922, and
      ' the advance items themselves are 106 and 107.
      BaseIrrfAdiantamentoQuinzenal = New EnumeradorBase(518, "BASE DE IRRF - CÁLCULO ADIANTAMENTO QUINZENAL")
    End Get
  End Property

  Public ReadOnly Property BaseFgtsFolhaMensal() As EnumeradorBase
    Get
      ' Compared with IRRF, 516 → 520 and 517 → 521 are +4, but 514 → 519 is +5. The FGTS run
      ' skips the vacation slot, so no single offset maps every IRRF base to FGTS.
      BaseFgtsFolhaMensal = New EnumeradorBase(519, "BASE DE FGTS - CÁLCULO FOLHA MENSAL")
    End Get
  End Property

  Public ReadOnly Property BaseFgts13Sal() As EnumeradorBase
    Get
      BaseFgts13Sal = New EnumeradorBase(520, "BASE DE FGTS - CÁLCULO DÉCIMO TERCEIRO")
    End Get
  End Property

  Public ReadOnly Property BaseFgtsRescisao() As EnumeradorBase
    Get
      BaseFgtsRescisao = New EnumeradorBase(521, "BASE DE FGTS - CÁLCULO RESCISÃO")
    End Get
  End Property

  ''' <summary>
  ''' Day-count items, codes 601 to 604. Monthly-paid workers come first and hourly-paid after, with
  ''' the advance variants at 603 and 604.
  ''' </summary>
  Public ReadOnly Property DiasTrabalhadosMensalista() As EnumeradorBase
    Get
      DiasTrabalhadosMensalista = New EnumeradorBase(601, "Dias Trabalhados Mensalista")
    End Get
  End Property

  Public ReadOnly Property DiasUteisTrabalhadosHorista() As EnumeradorBase
    Get
      ' Code 602 counts working weekdays for hourly workers, while 601 counts days worked for
      ' monthly workers. The two are counted differently, so they cannot be added as the same
      ' unit.
      DiasUteisTrabalhadosHorista = New EnumeradorBase(602, "Dias úteis trabalhados horistas")
    End Get
  End Property

  Public ReadOnly Property DiasTrabalhadosMensalistaAdiantamento() As EnumeradorBase
    Get
      DiasTrabalhadosMensalistaAdiantamento = New EnumeradorBase(603, "Dias Trabalhados para Mensalista no Adiantamento")
    End Get
  End Property

  Public ReadOnly Property DiasTrabalhadosHoristaAdiantamento() As EnumeradorBase
    Get
      DiasTrabalhadosHoristaAdiantamento = New EnumeradorBase(604, "Dias Trabalhados para Horista no Adiantamento")
    End Get
  End Property

  Public ReadOnly Property AdicNoturno30HorasMensais() As EnumeradorBase
    Get
      AdicNoturno30HorasMensais = New EnumeradorBase(606, "Adicional Noturno 30% (horas mensais)")
    End Get
  End Property
  Public ReadOnly Property Adiantamento() As EnumeradorBase
    Get
      ' Adiantamento (796) has no numeric link to the fortnightly advance (106 and 107) or to the
      ' advance items 3009 to 3015. The rounding items for advances are 907 and 908.
      Adiantamento = New EnumeradorBase(796, "Adiantamento")
    End Get
  End Property
  Public ReadOnly Property FaltasInformada() As EnumeradorBase
    Get
      FaltasInformada = New EnumeradorBase(801, "Faltas informada")
    End Get
  End Property
  Public ReadOnly Property AdicionalMesAnterior() As EnumeradorBase
    Get
      ' Code 805 is a different item from AdicionaNoturnoMesAnterior at 219. A caller must use the
      ' exact property name to get the intended code.
      AdicionalMesAnterior = New EnumeradorBase(805, "Adicional (mês ant.)")
    End Get
  End Property
  Public ReadOnly Property AdicNoturno20Salario() As EnumeradorBase
    Get
      AdicNoturno20Salario = New EnumeradorBase(806, "Adicional Noturno (20% s/ salário)")
    End Get
  End Property
  Public ReadOnly Property Faltas100() As EnumeradorBase
    Get
      Faltas100 = New EnumeradorBase(810, "Faltas 100%")
    End Get
  End Property
  Public ReadOnly Property FeriasMensalistaRescisaoInformado() As EnumeradorBase
    Get
      ' Codes 900 to 902 are consecutive informed termination items: vacation for monthly workers,
      ' vacation for hourly workers, and the vacation bonus.
      FeriasMensalistaRescisaoInformado = New EnumeradorBase(900, "Férias (Mensalista) resc. informado")
    End Get
  End Property
  Public ReadOnly Property FeriasHoristaRescisaoInformado() As EnumeradorBase
    Get
      FeriasHoristaRescisaoInformado = New EnumeradorBase(901, "Férias (Horista) resc. informado")
    End Get
  End Property
  Public ReadOnly Property AbonoFeriasRescisaoInformado() As EnumeradorBase
    Get
      AbonoFeriasRescisaoInformado = New EnumeradorBase(902, "Abono de férias resc. informado")
    End Get
  End Property
  Public ReadOnly Property SalarioFamilia() As EnumeradorBase
    Get
      SalarioFamilia = New EnumeradorBase(903, "Salário família")
    End Get
  End Property
  Public ReadOnly Property AjusteAtualProv() As EnumeradorBase
    Get
      ' The adjustment items are 906 here, 917 for the previous deduction and 918 for the previous
      ' provento. This class defines no current deduction item to pair with 906.
      AjusteAtualProv = New EnumeradorBase(906, "Ajuste Atual Prov.")
    End Get
  End Property
  ''' <summary>
  ''' 907 and 908 share the text "Arred.s/Adiantamento". Only the code tells them apart.
  ''' </summary>
  Public ReadOnly Property ArredondamentoAdiantamentoProv() As EnumeradorBase
    Get
      ArredondamentoAdiantamentoProv = New EnumeradorBase(907, "Arred.s/Adiantamento")
    End Get
  End Property
  Public ReadOnly Property ArredondamentoAdiantamentoDesc() As EnumeradorBase
    Get
      ArredondamentoAdiantamentoDesc = New EnumeradorBase(908, "Arred.s/Adiantamento")
    End Get
  End Property
  ''' <summary>
  ''' Listed in RubricasDeDecimoTerceiroParaReprensentarNasFerias. Its payroll copy is
  ''' PrimeiraParcela13SalFolha at 910 + 3000 = 3910.
  ''' </summary>
  Public ReadOnly Property PrimeiraParcela13Sal() As EnumeradorBase
    Get
      PrimeiraParcela13Sal = New EnumeradorBase(910, "1ª parcela 13º salário")
    End Get
  End Property
  ''' <summary>
  ''' Named DecTercSalario, but its description is the second installment, code 911. The first
  ''' installment is 910 and the third is 912.
  ''' </summary>
  Public ReadOnly Property DecTercSalario() As EnumeradorBase
    Get
      DecTercSalario = New EnumeradorBase(911, "2ª parcela 13º salário")
    End Get
  End Property
  Public ReadOnly Property TerceiraParcela13Sal() As EnumeradorBase
    Get
      ' Code 912 is the third installment. The 13th lists hold 910 but neither 911 nor 912.
      TerceiraParcela13Sal = New EnumeradorBase(912, "3ª parcela 13º salário")
    End Get
  End Property
  Public ReadOnly Property Inss13Sal() As EnumeradorBase
    Get
      ' Code 913 is INSS on the 13th, and 923 is IRRF on the 13th. The 13th-salary bases for INSS
      ' and IRRF are 512 and 516.
      Inss13Sal = New EnumeradorBase(913, "INSS 13o. Salário")
    End Get
  End Property
  Public ReadOnly Property DevolucaoSegundaParcela13Sal() As EnumeradorBase
    Get
      ' Code 914 returns the second installment, 911. The first installment's return is 261.
      DevolucaoSegundaParcela13Sal = New EnumeradorBase(914, "Dev. 2ª parc. 13º Salário")
    End Get
  End Property
  Public ReadOnly Property DecTercSalarioMedias() As EnumeradorBase
    Get
      DecTercSalarioMedias = New EnumeradorBase(915, "13o. Salário (Médias)")
    End Get
  End Property
  Public ReadOnly Property AjusteAnteriorDesconto() As EnumeradorBase
    Get
      AjusteAnteriorDesconto = New EnumeradorBase(917, "Ajuste anterior desc.")
    End Get
  End Property
  Public ReadOnly Property AjusteAnteriorProvento() As EnumeradorBase
    Get
      AjusteAnteriorProvento = New EnumeradorBase(918, "Ajuste anterior prov.")
    End Get
  End Property
  Public ReadOnly Property ArredondamentoFerias() As EnumeradorBase
    Get
      ' Code 919 is at index 11 of the vacation list, and its copy 3919 is at index 12 of the
      ' payroll list.
      ArredondamentoFerias = New EnumeradorBase(919, "Arred. s/ férias")
    End Get
  End Property
  Public ReadOnly Property AdicionalTercoFeriasRescisaoInformado() As EnumeradorBase
    Get
      ' The text "Adicional 1/3 férias" differs from that of 209, "Adicional 1/3 Férias", only in
      ' the case of one letter. A case-insensitive text match finds 920, 209 and 3209 together.
      AdicionalTercoFeriasRescisaoInformado = New EnumeradorBase(920, "Adicional 1/3 férias")
    End Get
  End Property
  Public ReadOnly Property DiferencaINSSFerias() As EnumeradorBase
    Get
      ' Vacation INSS differences have three codes: 921 here, 934 for INSS and/or advance, and
      ' 393.
      DiferencaINSSFerias = New EnumeradorBase(921, "Diferença INSS de férias")
    End Get
  End Property
  Public ReadOnly Property IrrfAdiantamentoQuinzenal() As EnumeradorBase
    Get
      ' Code 922 is the IRRF on the fortnightly advance. Its calculation base is 518.
      IrrfAdiantamentoQuinzenal = New EnumeradorBase(922, "IRRF s/ Adiantamento Quinz.")
    End Get
  End Property
  Public ReadOnly Property Irrf13Sal() As EnumeradorBase
    Get
      Irrf13Sal = New EnumeradorBase(923, "IRRF s/ 13o. Salário")
    End Get
  End Property
  Public ReadOnly Property GratificacaoAdicFerias() As EnumeradorBase
    Get
      ' Code 924 is at index 7 of the vacation list. Its payroll copy, 3924, writes the text with
      ' different capitalization, so a case-sensitive comparison of the two texts fails.
      GratificacaoAdicFerias = New EnumeradorBase(924, "Gratificação adic. férias")
    End Get
  End Property
  Public ReadOnly Property LicencaRemunerada() As EnumeradorBase
    Get
      ' Code 925 is at index 8 of the vacation list. Its difference is 415, and the licence
      ' averages are 117 and 151.
      LicencaRemunerada = New EnumeradorBase(925, "Licença remunerada")
    End Get
  End Property
  Public ReadOnly Property DiferencaINSSEOuAntecipFerias() As EnumeradorBase
    Get
        DiferencaINSSEOuAntecipFerias = New EnumeradorBase(934, "Diferença INSS e/ou antecip. férias")
    End Get
  End Property
  ''' <summary>
  ''' General INSS item, 935. Vacation, 13th-salary and termination INSS use their own codes: 937,
  ''' 913 and 355.
  ''' </summary>
  Public ReadOnly Property INSS() As EnumeradorBase
    Get
        INSS = New EnumeradorBase(935, "INSS")
    End Get
  End Property
  Public ReadOnly Property InssProlabore() As EnumeradorBase
    Get
      ' The pro-labore tax items are informed INSS at 936, INSS combined with RPA at 969, and IRRF
      ' at 944.
      InssProlabore = New EnumeradorBase(936, "INSS s/ Pró-Labore informado")
    End Get
  End Property
  Public ReadOnly Property InssFerias() As EnumeradorBase
    Get
      ' Code 937 is at index 12 of the vacation list, with its copy 3937 at index 13. The informed
      ' variant is 287, and the termination variant is 388.
      InssFerias = New EnumeradorBase(937, "INSS s/ Férias")
    End Get
  End Property
  Public ReadOnly Property AdicTercoAbonoFerias() As EnumeradorBase
    Get
      ' Code 938 is at index 27 of the vacation list, with its copy 3938 at index 28. Its
      ' difference item is 397.
      AdicTercoAbonoFerias = New EnumeradorBase(938, "Adicional 1/3 s/Ab. férias")
    End Get
  End Property
  Public ReadOnly Property MediaSobreFerias() As EnumeradorBase
    Get
      ' Code 939 is not in the vacation list, although its difference item 395 exists. It is
      ' separate from the grouped averages 136 to 139.
      MediaSobreFerias = New EnumeradorBase(939, "Média s/ férias")
    End Get
  End Property
  ''' <summary>
  ''' General IRRF item, 940. Vacation IRRF is 941 and vacation IRRF on termination is 943.
  ''' </summary>
  Public ReadOnly Property IRRF() As EnumeradorBase
    Get
      IRRF = New EnumeradorBase(940, "IRRF")
    End Get
  End Property
  Public ReadOnly Property IrrfFerias() As EnumeradorBase
    Get
      ' Code 941 is at index 13 of the vacation list, with its copy 3941 at index 14. The
      ' termination variant is 943, and the difference is 394.
      IrrfFerias = New EnumeradorBase(941, "IRRF s/ Férias")
    End Get
  End Property
  Public ReadOnly Property IrrfFeriasRescisao() As EnumeradorBase
    Get
      IrrfFeriasRescisao = New EnumeradorBase(943, "IRRF s/férias rescisão")
    End Get
  End Property
  Public ReadOnly Property IrrfProlabore() As EnumeradorBase
    Get
      IrrfProlabore = New EnumeradorBase(944, "IRRF s/ pró-labore")
    End Get
  End Property
  ''' <summary>
  ''' Vacation-list item whose payroll copy is FeriasDobroFolha, 3950. The termination variant,
  ''' FeriasDobroRescisao, is a separate code, 3000.
  ''' </summary>
  Public ReadOnly Property FeriasDobro() As EnumeradorBase
    Get
      FeriasDobro = New EnumeradorBase(950, "Férias em dobro")
    End Get
  End Property
  Public ReadOnly Property AdicTercoFeriasDobro() As EnumeradorBase
    Get
      ' Code 951 is at index 19 of the vacation list, right after 950 at index 18. Their copies,
      ' 3950 and 3951, are at indexes 19 and 20. The termination variant is 3001.
      AdicTercoFeriasDobro = New EnumeradorBase(951, "Adicional 1/3 s/ Férias Dobro")
    End Get
  End Property
  Public ReadOnly Property FaltasMesAnterior() As EnumeradorBase
    Get
      FaltasMesAnterior = New EnumeradorBase(953, "Faltas mês anterior")
    End Get
  End Property

  Public ReadOnly Property FaltasSobreDSR() As EnumeradorBase
    Get
      FaltasSobreDSR = New EnumeradorBase(954, "Faltas s/ DSR")
    End Get
  End Property

  Public ReadOnly Property FeriasIndenizadasRescisaoAnterior() As EnumeradorBase
    Get
      ' Codes 957 and 958 are adjacent and hold previous-period indemnified vacation and its
      ' one-third.
      FeriasIndenizadasRescisaoAnterior = New EnumeradorBase(957, "Férias indeniz. resc. (Período anter.)")
    End Get
  End Property
  Public ReadOnly Property AdicionalTercoFeriasIndenizadasRescisaoAnterior() As EnumeradorBase
    Get
      AdicionalTercoFeriasIndenizadasRescisaoAnterior = New EnumeradorBase(958, "Adic. 1/3 férias indeniz. resc. (Período anter.)")
    End Get
  End Property

  Public ReadOnly Property DiasSalarioMaternidade() As EnumeradorBase
    Get
      ' Code 962 counts maternity days. The other day counts are 601 to 604.
      DiasSalarioMaternidade = New EnumeradorBase(962, "Dias Salário Maternidade")
    End Get
  End Property

  Public ReadOnly Property DevolucaoAcidenteTrabalho13Sal() As EnumeradorBase
    Get
      ' The return, 963, is one below its item, 964, while for licences the return follows the
      ' item: 974 then 975. The 13th lists keep 963 before 964, at indexes 4 and 5.
      DevolucaoAcidenteTrabalho13Sal = New EnumeradorBase(963, "Dev. 13º salário acidente trabalho")
    End Get
  End Property

  Public ReadOnly Property AcidenteTrabalho13Sal() As EnumeradorBase
    Get
      AcidenteTrabalho13Sal = New EnumeradorBase(964, "13º salário acidente trabalho")
    End Get
  End Property

  Public ReadOnly Property DevSalarioMaternidade() As EnumeradorBase
    Get
      DevSalarioMaternidade = New EnumeradorBase(965, "Dev. Salário Maternidade")
    End Get
  End Property

  Public ReadOnly Property DespesasMedicasIR() As EnumeradorBase
    Get
      DespesasMedicasIR = New EnumeradorBase(966, "Despesas Médicas(IR)")
    End Get
  End Property
  Public ReadOnly Property InssOutrasEmpresas() As EnumeradorBase
    Get
      ' Code 967 and its base, 968, are adjacent.
      InssOutrasEmpresas = New EnumeradorBase(967, "INSS Outras Empresas informado")
    End Get
  End Property

  Public ReadOnly Property BaseInssOutrasEmpresas() As EnumeradorBase
    Get
      BaseInssOutrasEmpresas = New EnumeradorBase(968, "Base INSS Outras Emp informado")
    End Get
  End Property
  Public ReadOnly Property INSSProLaboreRPA() As EnumeradorBase
    Get
      INSSProLaboreRPA = New EnumeradorBase(969, "INSS Pró-Labore/RPA")
    End Get
  End Property

  Public ReadOnly Property AbonoSalarial() As EnumeradorBase
    Get
      AbonoSalarial = New EnumeradorBase(970, "Abono salarial")
    End Get
  End Property

  ''' <summary>
  ''' A single code, 972, covers both the second and the third installment during maternity leave.
  ''' Its return, 973, names only the second installment.
  ''' </summary>
  Public ReadOnly Property DecTercSalarioLicencaMaternidade() As EnumeradorBase
    Get
      DecTercSalarioLicencaMaternidade = New EnumeradorBase(972, "2ª ou 3ª parc. 13º salário lic. maternidade")
    End Get
  End Property

  Public ReadOnly Property DevolucaoDecTercSalarioLicencaMaternidade() As EnumeradorBase
    Get
      DevolucaoDecTercSalarioLicencaMaternidade = New EnumeradorBase(973, "Dev. 2ª parc. 13º salário lic. maternidade")
    End Get
  End Property

  Public ReadOnly Property DecTercSalarioLicencas() As EnumeradorBase
    Get
      ' Codes 974 and 975 are at indexes 1 and 2 of both 13th lists, in code order.
      DecTercSalarioLicencas = New EnumeradorBase(974, "13º salário licenças")
    End Get
  End Property

  Public ReadOnly Property DevolucaoDecTercSalarioLicencas() As EnumeradorBase
    Get
      DevolucaoDecTercSalarioLicencas = New EnumeradorBase(975, "Dev. 13º salário licenças")
    End Get
  End Property

  Public ReadOnly Property PrimeiraParcela13SalLicMaternidade() As EnumeradorBase
    Get
      ' Code 976 is at index 3 of both 13th lists. Its return, 977, is in neither list.
      PrimeiraParcela13SalLicMaternidade = New EnumeradorBase(976, "1ª parc. 13º salário lic. maternidade")
    End Get
  End Property

  Public ReadOnly Property DescontoAdiantamento13SalLicMaternidade() As EnumeradorBase
    Get
      DescontoAdiantamento13SalLicMaternidade = New EnumeradorBase(977, "Dev. 1ª parc. 13º salário lic. maternidade")
    End Get
  End Property

  Public ReadOnly Property InsalubridadeAdiantamentoDecTercLicencaMaternidade() As EnumeradorBase
    Get
      ' Hazard pay on the 13th during maternity leave uses 978 for the first installment and 979
      ' for the 13th itself. Each return is two codes higher: 978 → 980 and 979 → 981.
      InsalubridadeAdiantamentoDecTercLicencaMaternidade = New EnumeradorBase(978, "Insalub. 13o. salário lic. mat. 1a")
    End Get
  End Property
  Public ReadOnly Property InsalubridadeDecTerLicencaMaternidade() As EnumeradorBase
    Get
      InsalubridadeDecTerLicencaMaternidade = New EnumeradorBase(979, "Insalub. 13o. Salário Lic. Matern.")
    End Get
  End Property

  Public ReadOnly Property DevolucaoInsalubridadeAdiantamentoDecTercLicencaMaternidade() As EnumeradorBase
    Get
      DevolucaoInsalubridadeAdiantamentoDecTercLicencaMaternidade = New EnumeradorBase(980, "Dev. adiant. insalub. 13o. salário lic. mat.")
    End Get
  End Property
  Public ReadOnly Property DevolucaoInsalubridadeDecTercLicencaMaternidade() As EnumeradorBase
    Get
      DevolucaoInsalubridadeDecTercLicencaMaternidade = New EnumeradorBase(981, "Dev. Insalub. 13o. Salário Lic. Mat.")
    End Get
  End Property

  Public ReadOnly Property InssEmpresaCont() As EnumeradorBase
    Get
      ' Code 992 is the highest code below the 3000 block.
      InssEmpresaCont = New EnumeradorBase(992, "INSS Empresa (Cont.) informado")
    End Get
  End Property

  ''' <summary>
  ''' Codes 3000 to 3024 are items in their own right, not payroll copies of codes 0 to 24. Shifting
  ''' a base code below 25 by 3000 would land in this block, so the +3000 pairing only holds for
  ''' base codes of 25 and above.
  ''' </summary>
  Public ReadOnly Property FeriasDobroRescisao() As EnumeradorBase
    Get
      FeriasDobroRescisao = New EnumeradorBase(3000, "Férias em dobro na rescisão")
    End Get
  End Property

  Public ReadOnly Property AdicTercoFeriasDobroRescisao() As EnumeradorBase
    Get
      ' Code 3001 sits next to 3000 on termination. The non-termination pair for double vacation
      ' and its one-third is 950 and 951.
      AdicTercoFeriasDobroRescisao = New EnumeradorBase(3001, "Adicional 1/3 s/ férias em dobro na rescisão")
    End Get
  End Property

  Public ReadOnly Property RemuneracaoDiasAfastamentoMensalista() As EnumeradorBase
    Get
      ' Absence pay by worker type runs 3002 monthly, 3003 hourly, 3004 RPA, 3005 pro-labore, 3006
      ' intern and 3007 piecework. The Covid-19 variant is 3018, outside this run.
      RemuneracaoDiasAfastamentoMensalista = New EnumeradorBase(3002, "Remuneração de dias de afastamento - Mensalista")
    End Get
  End Property

  Public ReadOnly Property RemuneracaoDiasAfastamentoHorista() As EnumeradorBase
    Get
      RemuneracaoDiasAfastamentoHorista = New EnumeradorBase(3003, "Remuneração de dias de afastamento - Horista")
    End Get
  End Property

  Public ReadOnly Property RemuneracaoDiasAfastamentoRPA() As EnumeradorBase
    Get
      RemuneracaoDiasAfastamentoRPA = New EnumeradorBase(3004, "Remuneração de dias de afastamento - RPA")
    End Get
  End Property

  Public ReadOnly Property RemuneracaoDiasAfastamentoProlabore() As EnumeradorBase
    Get
      RemuneracaoDiasAfastamentoProlabore = New EnumeradorBase(3005, "Remuneração de dias de afastamento - Prolabore")
    End Get
  End Property

  Public ReadOnly Property RemuneracaoDiasAfastamentoEstagiario() As EnumeradorBase
    Get
      RemuneracaoDiasAfastamentoEstagiario = New EnumeradorBase(3006, "Remuneração de dias de afastamento - Estagiário")
    End Get
  End Property

  Public ReadOnly Property RemuneracaoDiasAfastamentoTarefa() As EnumeradorBase
    Get
      RemuneracaoDiasAfastamentoTarefa = New EnumeradorBase(3007, "Remuneração de dias de afastamento - Tarefa")
    End Get
  End Property

  Public ReadOnly Property SalarioMaternidadeEmpCidada() As EnumeradorBase
    Get
      SalarioMaternidadeEmpCidada = New EnumeradorBase(3008, "Salario Maternidade Empresa Cidadã")
    End Get
  End Property

  ''' <summary>
  ''' Advance items take consecutive codes from 3009 to 3015. The two deduction items, 3014 and
  ''' 3015, close the run.
  ''' </summary>
  Public ReadOnly Property AntecipacaoRemuneracaoFerias() As EnumeradorBase
    Get
      AntecipacaoRemuneracaoFerias = New EnumeradorBase(3009, "Antecipação da remuneração de férias")
    End Get
  End Property

  Public ReadOnly Property AntecipacaoAdicionalUmTercoFerias() As EnumeradorBase
    Get
      AntecipacaoAdicionalUmTercoFerias = New EnumeradorBase(3010, "Antecipação do adicional 1/3 férias")
    End Get
  End Property

  Public ReadOnly Property Antecipacao13Salario() As EnumeradorBase
    Get
      ' Code 3011 advances the 13th, and its deduction is 3014, three codes later. The
      ' remuneration and one-third advances, 3009 and 3010, share a single deduction item, 3015.
      Antecipacao13Salario = New EnumeradorBase(3011, "Antecipação do 13o. salário")
    End Get
  End Property

  Public ReadOnly Property AntecipacaoIndenizacaoCompensatoriaFGTS() As EnumeradorBase
    Get
      AntecipacaoIndenizacaoCompensatoriaFGTS = New EnumeradorBase(3012, "Antecip. indenização compensatória FGTS")
    End Get
  End Property

  Public ReadOnly Property AntecipacaoIndenizacaoCompensatoriaFGTS13() As EnumeradorBase
    Get
      AntecipacaoIndenizacaoCompensatoriaFGTS13 = New EnumeradorBase(3013, "Antecip. indenização compensatória FGTS 13º")
    End Get
  End Property

  Public ReadOnly Property AntecipacaoDesc13Salario() As EnumeradorBase
    Get
      AntecipacaoDesc13Salario = New EnumeradorBase(3014, "Desc. antecip. 13o. Salário ")
    End Get
  End Property

  ''' <summary>
  ''' This is the code used in the vacation calculation. The payroll item with the same description
  ''' is AntecipacaoDescRemuneracaoEUmTercoFeriasFolha, 3019, not 6015.
  ''' </summary>
  Public ReadOnly Property AntecipacaoDescRemuneracaoEUmTercoFerias() As EnumeradorBase
    Get
      AntecipacaoDescRemuneracaoEUmTercoFerias = New EnumeradorBase(3015, "Desc. antecip. remuneração e 1/3 férias")
    End Get
  End Property

  Public ReadOnly Property AjudaCompensatoriaMP936() As EnumeradorBase
    Get
      ' Codes 3016 and 3017 are the two items whose text cites the same measure: compensation aid
      ' and termination indemnity.
      AjudaCompensatoriaMP936 = New EnumeradorBase(3016, "Ajuda compensatória - MP 936")
    End Get
  End Property

  Public ReadOnly Property IndenizacaoRescisoriaMP936() As EnumeradorBase
    Get
      IndenizacaoRescisoriaMP936 = New EnumeradorBase(3017, "Indenização rescisória - MP 936")
    End Get
  End Property

  Public ReadOnly Property RemuneracaoDiasAfastamentoCovid19() As EnumeradorBase
    Get
      RemuneracaoDiasAfastamentoCovid19 = New EnumeradorBase(3018, "Quinze primeiros dias de afastamento por Covid-19")
    End Get
  End Property

  ''' <summary>
  ''' Payroll counterpart of AntecipacaoDescRemuneracaoEUmTercoFerias, with the same text but code
  ''' 3019. It is numbered in sequence with the 3000 block instead of by adding 3000. It is the only
  ''' entry of RubricasReprensentivasDeFeriasNaFolha with no partner in the vacation list.
  ''' </summary>
  Public ReadOnly Property AntecipacaoDescRemuneracaoEUmTercoFeriasFolha() As EnumeradorBase
    Get
      AntecipacaoDescRemuneracaoEUmTercoFeriasFolha = New EnumeradorBase(3019, "Desc. antecip. remuneração e 1/3 férias")
    End Get
  End Property

  Public ReadOnly Property ProporcaoRateioFeriasEDecTerc() As EnumeradorBase
    Get
      ProporcaoRateioFeriasEDecTerc = New EnumeradorBase(3020, "Proporção para rateio de férias e 13º salário")
    End Get
  End Property

  Public ReadOnly Property DescontoSimplificadoMensal() As EnumeradorBase
    Get
      DescontoSimplificadoMensal = New EnumeradorBase(3021, "Desconto simplificado mensal")
    End Get
  End Property

  Public ReadOnly Property ProvisaoDoeConsignado() As EnumeradorBase
    Get
      ' Code 3022 and its return, 3023, are adjacent, with the provision first.
      ProvisaoDoeConsignado = New EnumeradorBase(3022, "Provisão do eConsignado")
    End Get
  End Property

  Public ReadOnly Property DevolucaoProvisaoDoeConsignado() As EnumeradorBase
    Get
      DevolucaoProvisaoDoeConsignado = New EnumeradorBase(3023, "Devolução da provisão do eConsignado")
    End Get
  End Property

  ''' <summary>
  ''' Code 3024, next after the return at 3023. It is not 3022 + 3000 like the other payroll copies,
  ''' and its description adds "(férias)" to that of 3022.
  ''' </summary>
  Public ReadOnly Property ProvisaoDoeConsignadoFolha() As EnumeradorBase
    Get
      ProvisaoDoeConsignadoFolha = New EnumeradorBase(3024, "Provisão do eConsignado (férias)")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaLicencaRemunerada: 117 + 3000 = 3117, with the same description. It is
  ''' second in RubricasReprensentivasDeFeriasNaFolha, one position after its partner's place.
  ''' </summary>
  Public ReadOnly Property MediaLicencaRemuneradaFeriasFolha() As EnumeradorBase
    Get
      MediaLicencaRemuneradaFeriasFolha = New EnumeradorBase(3117, "Médias - Licença Remunerada")
    End Get
  End Property


  ''' <summary>
  ''' Payroll copy of MediaFerias: 136 + 3000 = 3136.
  ''' </summary>
  Public ReadOnly Property MediaFeriasFolha() As EnumeradorBase
    Get
      ' A lookup from payroll index 2 (3136) reads vacation index 1, which gives 136.
      MediaFeriasFolha = New EnumeradorBase(3136, "Médias - Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaTercoFerias: 137 + 3000 = 3137.
  ''' </summary>
  Public ReadOnly Property MediaTercoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3137 sits at payroll index 21, and 137 at vacation index 20.
      MediaTercoFeriasFolha = New EnumeradorBase(3137, "Médias - 1/3 Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaDsrFerias: 138 + 3000 = 3138.
  ''' </summary>
  Public ReadOnly Property MediaDsrFeriasFolha() As EnumeradorBase
    Get
      ' Code 3138 sits at payroll index 3, matching 138 at vacation index 2.
      MediaDsrFeriasFolha = New EnumeradorBase(3138, "Médias DSR - Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaDsrTercoFerias: 139 + 3000 = 3139.
  ''' </summary>
  Public ReadOnly Property MediaDsrTercoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3139 sits at payroll index 22, matching 139 at vacation index 21.
      MediaDsrTercoFeriasFolha = New EnumeradorBase(3139, "Médias DSR - 1/3 Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaFeriasDobro: 147 + 3000 = 3147.
  ''' </summary>
  Public ReadOnly Property MediaFeriasDobroFolha() As EnumeradorBase
    Get
      ' Code 3147 sits at payroll index 15, and vacation index 14 gives 147.
      MediaFeriasDobroFolha = New EnumeradorBase(3147, "Médias - Férias em Dobro")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaTercoFeriasDobro: 148 + 3000 = 3148.
  ''' </summary>
  Public ReadOnly Property MediaTercoFeriasDobroFolha() As EnumeradorBase
    Get
      ' Code 3148 sits at payroll index 16, matching 148 at vacation index 15.
      MediaTercoFeriasDobroFolha = New EnumeradorBase(3148, "Médias - 1/3 Férias em Dobro")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaDsrFeriasDobro: 149 + 3000 = 3149.
  ''' </summary>
  Public ReadOnly Property MediaDsrFeriasDobroFolha() As EnumeradorBase
    Get
      ' Code 3149 sits at payroll index 17, matching 149 at vacation index 16.
      MediaDsrFeriasDobroFolha = New EnumeradorBase(3149, "Médias DSR - Férias em Dobro")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaDsrTercoFeriasDobro: 150 + 3000 = 3150.
  ''' </summary>
  Public ReadOnly Property MediaDsrTercoFeriasDobroFolha() As EnumeradorBase
    Get
      ' Code 3150 sits at payroll index 18, matching 150 at vacation index 17.
      MediaDsrTercoFeriasDobroFolha = New EnumeradorBase(3150, "Médias DSR - 1/3 Férias em Dobro")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaDsrLicencaRemunerada: 151 + 3000 = 3151.
  ''' </summary>
  Public ReadOnly Property MediaDsrLicencaRemuneradaFolha() As EnumeradorBase
    Get
      ' Code 3151 sits at payroll index 4, matching 151 at vacation index 3.
      MediaDsrLicencaRemuneradaFolha = New EnumeradorBase(3151, "Médias DSR - Licença Remunerada")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaAbonoFerias: 155 + 3000 = 3155.
  ''' </summary>
  Public ReadOnly Property MediaAbonoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3155 sits at payroll index 23, matching 155 at vacation index 22.
      MediaAbonoFeriasFolha = New EnumeradorBase(3155, "Médias - Abono Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaTercoAbonoFerias: 156 + 3000 = 3156.
  ''' </summary>
  Public ReadOnly Property MediaTercoAbonoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3156 sits at payroll index 24, matching 156 at vacation index 23.
      MediaTercoAbonoFeriasFolha = New EnumeradorBase(3156, "Médias - 1/3 Abono Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaDsrAbonoFerias: 157 + 3000 = 3157.
  ''' </summary>
  Public ReadOnly Property MediaDsrAbonoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3157 sits at payroll index 25, matching 157 at vacation index 24.
      MediaDsrAbonoFeriasFolha = New EnumeradorBase(3157, "Médias DSR - Abono Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of MediaDsrTercoAbonoFerias: 158 + 3000 = 3158.
  ''' </summary>
  Public ReadOnly Property MediaDsrTercoAbonoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3158 sits at payroll index 26, matching 158 at vacation index 25.
      MediaDsrTercoAbonoFeriasFolha = New EnumeradorBase(3158, "Médias DSR - 1/3 Abono Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of AdicionalTercoFerias: 209 + 3000 = 3209.
  ''' </summary>
  Public ReadOnly Property AdicionalTercoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3209 sits at payroll index 5, matching 209 at vacation index 4.
      AdicionalTercoFeriasFolha = New EnumeradorBase(3209, "Adicional 1/3 Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of Abono5Dias: 221 + 3000 = 3221. It is last in
  ''' RubricasReprensentivasDeFeriasNaFolha, just as 221 is last in the vacation list.
  ''' </summary>
  Public ReadOnly Property Abono5DiasFolha() As EnumeradorBase
    Get
      ' Code 3221 sits at payroll index 29, matching 221 at vacation index 28.
      Abono5DiasFolha = New EnumeradorBase(3221, "Abono de 5 dias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of AbonoPecuniario: 222 + 3000 = 3222.
  ''' </summary>
  Public ReadOnly Property AbonoPecuniarioFolha() As EnumeradorBase
    Get
      ' Code 3222 sits at payroll index 27, matching 222 at vacation index 26.
      AbonoPecuniarioFolha = New EnumeradorBase(3222, "Abono Pecuniário")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of DescontoRemuneracaoFerias: 229 + 3000 = 3229.
  ''' </summary>
  Public ReadOnly Property DescontoRemuneracaoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3229 sits at payroll index 6, matching 229 at vacation index 5.
      DescontoRemuneracaoFeriasFolha = New EnumeradorBase(3229, "Desconto Remuner. Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of RemuneracaoFerias: 236 + 3000 = 3236.
  ''' </summary>
  Public ReadOnly Property RemuneracaoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3236 sits at payroll index 7, matching 236 at vacation index 6.
      RemuneracaoFeriasFolha = New EnumeradorBase(3236, "Remuneração Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of EmprestimoFerias: 420 + 3000 = 3420.
  ''' </summary>
  Public ReadOnly Property EmprestimoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3420 sits at payroll index 10, matching 420 at vacation index 9.
      EmprestimoFeriasFolha = New EnumeradorBase(3420, "Empréstimo Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of DevolucaoEmprestimoFerias: 421 + 3000 = 3421.
  ''' </summary>
  Public ReadOnly Property DevolucaoEmprestimoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3421 sits at payroll index 11, matching 421 at vacation index 10.
      DevolucaoEmprestimoFeriasFolha = New EnumeradorBase(3421, "Dev. empréstimo Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of PrimeiraParcela13Sal: 910 + 3000 = 3910. It is first in
  ''' RubricasDeDecimoTerceiroFeriasParaReprensentarNaFolha.
  ''' </summary>
  Public ReadOnly Property PrimeiraParcela13SalFolha() As EnumeradorBase
    Get
      PrimeiraParcela13SalFolha = New EnumeradorBase(3910, "1ª parcela 13º salário")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of ArredondamentoFerias: 919 + 3000 = 3919.
  ''' </summary>
  Public ReadOnly Property ArredondamentoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3919 sits at payroll index 12, matching 919 at vacation index 11.
      ArredondamentoFeriasFolha = New EnumeradorBase(3919, "Arred. s/ férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of GratificacaoAdicFerias: 924 + 3000 = 3924.
  ''' </summary>
  Public ReadOnly Property GratificacaoAdicFeriasFolha() As EnumeradorBase
    Get
      ' Code 3924 sits at payroll index 8, matching 924 at vacation index 7.
      GratificacaoAdicFeriasFolha = New EnumeradorBase(3924, "Gratificação Adic. Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of LicencaRemunerada: 925 + 3000 = 3925.
  ''' </summary>
  Public ReadOnly Property LicencaRemuneradaFolha() As EnumeradorBase
    Get
      ' Code 3925 sits at payroll index 9, matching 925 at vacation index 8.
      LicencaRemuneradaFolha = New EnumeradorBase(3925, "Licença remunerada")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of InssFerias: 937 + 3000 = 3937.
  ''' </summary>
  Public ReadOnly Property InssFeriasFolha() As EnumeradorBase
    Get
      ' Code 3937 sits at payroll index 13, matching 937 at vacation index 12.
      InssFeriasFolha = New EnumeradorBase(3937, "INSS s/ Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of AdicTercoAbonoFerias: 938 + 3000 = 3938.
  ''' </summary>
  Public ReadOnly Property AdicTercoAbonoFeriasFolha() As EnumeradorBase
    Get
      ' Code 3938 sits at payroll index 28, matching 938 at vacation index 27.
      AdicTercoAbonoFeriasFolha = New EnumeradorBase(3938, "Adicional 1/3 s/Ab. férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of IrrfFerias: 941 + 3000 = 3941.
  ''' </summary>
  Public ReadOnly Property IrrfFeriasFolha() As EnumeradorBase
    Get
      ' Code 3941 sits at payroll index 14, matching 941 at vacation index 13.
      IrrfFeriasFolha = New EnumeradorBase(3941, "IRRF s/ Férias")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of FeriasDobro: 950 + 3000 = 3950.
  ''' </summary>
  Public ReadOnly Property FeriasDobroFolha() As EnumeradorBase
    Get
      ' Code 3950 sits at payroll index 19, matching 950 at vacation index 18.
      FeriasDobroFolha = New EnumeradorBase(3950, "Férias em dobro")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of AdicTercoFeriasDobro: 951 + 3000 = 3951.
  ''' </summary>
  Public ReadOnly Property AdicTercoFeriasDobroFolha() As EnumeradorBase
    Get
      ' Code 3951 sits at payroll index 20, matching 951 at vacation index 19.
      AdicTercoFeriasDobroFolha = New EnumeradorBase(3951, "Adicional 1/3 s/ Férias Dobro")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of DevolucaoAcidenteTrabalho13Sal: 963 + 3000 = 3963.
  ''' </summary>
  Public ReadOnly Property DevolucaoAcidenteTrabalho13SalFolha() As EnumeradorBase
    Get
      ' Code 3963 sits at index 4 of the 13th payroll list, matching 963 at the same index of the
      ' vacation-side list.
      DevolucaoAcidenteTrabalho13SalFolha = New EnumeradorBase(3963, "Dev. 13º salário acidente trabalho")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of AcidenteTrabalho13Sal: 964 + 3000 = 3964. It is last in its thirteenth-salary
  ''' list.
  ''' </summary>
  Public ReadOnly Property AcidenteTrabalho13SalFolha() As EnumeradorBase
    Get
      AcidenteTrabalho13SalFolha = New EnumeradorBase(3964, "13º salário acidente trabalho")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of DecTercSalarioLicencas: 974 + 3000 = 3974.
  ''' </summary>
  Public ReadOnly Property DecTercSalarioLicencasFolha() As EnumeradorBase
    Get
      ' Code 3974 sits at index 1 of the 13th payroll list, matching 974 at index 1 on the
      ' vacation side.
      DecTercSalarioLicencasFolha = New EnumeradorBase(3974, "13º salário licenças")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of DevolucaoDecTercSalarioLicencas: 975 + 3000 = 3975.
  ''' </summary>
  Public ReadOnly Property DevolucaoDecTercSalarioLicencasFolha() As EnumeradorBase
    Get
      ' Code 3975 sits at index 2 of the 13th payroll list, matching 975 at index 2 on the
      ' vacation side.
      DevolucaoDecTercSalarioLicencasFolha = New EnumeradorBase(3975, "Dev. 13º salário licenças")
    End Get
  End Property

  ''' <summary>
  ''' Payroll copy of PrimeiraParcela13SalLicMaternidade: 976 + 3000 = 3976.
  ''' </summary>
  Public ReadOnly Property PrimeiraParcela13SalLicMaternidadeFolha() As EnumeradorBase
    Get
      ' Code 3976 sits at index 3 of the 13th payroll list, matching 976 at index 3. This is the
      ' last property defined in the class.
      PrimeiraParcela13SalLicMaternidadeFolha = New EnumeradorBase(3976, "1ª parc. 13º salário lic. maternidade")
    End Get
  End Property

#End Region

#End Region

#End Region

End Class
