' Catalogues leave (afastamento) reasons under two code systems, eSocial and SEFIP, and answers
' lookups over that catalogue. Each public property builds a new EnumeradorBaseMotivoAfastamento
' from a fixed code, description, rule and origin. PreencherListaMotivos gathers one of each into
' the cached list behind ListaMotivos, which fills itself on first read. The three public
' functions all read that list: two map a code within one origin to its rule and fall back to
' PADRAO, and one lists the SEFIP codes that share a rule. The same code text can mean different
' reasons in the two origins, so every lookup filters by origin as well as by code.
Imports System.Runtime.InteropServices

''' <summary>
''' ComClass exposes the public properties and functions to COM clients through the class's implicit
''' parameterless constructor. The Friend ListaMotivos property and the Private fill routine are not
''' part of that COM surface.
''' </summary>
<ComClass()>
Public Class EnMotivoAfastamento

    ''' <summary>
    ''' Starts as an empty list rather than Nothing, so the Count = 0 test in the getter is what
    ''' triggers the first fill. The cache is per instance, and each new EnumMotivoAfastamento
    ''' builds its own 61 entries on first use.
    ''' </summary>
    Private _ListaMotivos As New List(Of EnumeradorBaseMotivoAfastamento)

    ''' <summary>
    ''' Lazily built cache shared by all three lookup functions. Reading it fills the list when it
    ''' is Nothing or empty. Assigning a non-empty list replaces the whole catalogue that the
    ''' lookups search. Assigning Nothing or an empty list makes the next read rebuild the built-in
    ''' catalogue.
    ''' </summary>
    Friend Property ListaMotivos As List(Of EnumeradorBaseMotivoAfastamento)
        Get
            ' Nothing can only arrive through the setter, because the field itself is initialised
            ' with an empty list.
            If _ListaMotivos Is Nothing Then
                PreencherListaMotivos()
            ElseIf _ListaMotivos.Count = 0 Then
                PreencherListaMotivos()
            End If

            ' Returns the live cached list, not a copy. Anything the caller adds or removes
            ' changes what later lookups on this instance see.
            Return _ListaMotivos
        End Get
        Set(value As List(Of EnumeradorBaseMotivoAfastamento))
            _ListaMotivos = value
        End Set
    End Property

#Region "Motivos de Afastamento da Função AfastamentosTratamento"
    ''' <summary>
    ''' Each property returns a brand-new instance on every read, so two reads are never the same
    ''' reference. Compare entries by code and origin instead. eSocial codes are two-digit,
    ''' zero-padded text such as "01". Matching is exact string comparison, so "1" never finds this
    ''' entry.
    ''' </summary>
    Public ReadOnly Property AcidenteDoencaTrabalhoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("01", "Acidente/Doença do trabalho", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACIDENTE_OU_DOENCA, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    ''' <summary>
    ''' There is no eSocial code "02" or "04" in this catalogue. An eSocial lookup with either code
    ''' falls through to PADRAO.
    ''' </summary>
    Public ReadOnly Property AcidenteDoencaESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("03", "Acidente/Doença não relacionada ao trabalho", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACIDENTE_OU_DOENCA, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaServidorPublicoSemRemuneracaoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("05", "Afastamento/licença de servidor público prevista em estatuto, sem remuneração", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property AposentadoriaInvalidezESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("06", "Aposentadoria por invalidez", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaAcompanhamentoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("07", "Acompanhamento - Licença para acompanhamento de membro da família enfermo", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property AfastamentoParticipacaoConselhoCuradorFGTSESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("08", "Afastamento do emp. participante de ativ. do Conselho Curador do FGTS - art. 65, §6º, Dec. 99.684/90", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    ''' <summary>
    ''' Code "10" also exists on the SEFIP side with a different rule. Here it is PADRAO, while
    ''' SEFIP "10" is ACIDENTE_OU_DOENCA. Only the origin filter in the lookups keeps them apart.
    ''' </summary>
    Public ReadOnly Property LicencaServidorPublicoComRemuneracaoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("10", "Afastamento/licença de servidor público prevista em estatuto, com remuneração", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property CarcereESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("11", "Cárcere", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property CargoEletivoCeletistaESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("12", "Cargo Eletivo - Candidato a cargo eletivo - Lei 7.664/1988. art. 25°, § único - Celetistas em geral", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property CargoEletivoServidorPublicoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("13", "Cargo Eletivo - Candidato a cargo eletivo - Lei Complementar 64/1990. art. 1°, inciso II, alínea 1", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property CessaoRequisicaoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("14", "Cessão / Requisição", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    ''' <summary>
    ''' "15" is the only entry, in either origin, that carries the FERIAS rule. Because it is
    ''' eSocial, CodigosMotivosDaSEFIPPorTipo(FERIAS) returns an empty array.
    ''' </summary>
    Public ReadOnly Property FeriasESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("15", "Gozo de férias ou recesso - Afastamento temporário para o gozo de férias ou recesso", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.FERIAS, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaRemuneradaESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("16", "Licença remunerada - Lei, liberalidade da empresa ou Acordo/Convenção Coletiva de Trabalho", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    ''' <summary>
    ''' The eSocial entries with the MATERNIDADE rule are "17", "18", "19", "20", "33", "35" and
    ''' "43". RegraMotivoAfastamentoESocial returns MATERNIDADE for exactly those codes.
    ''' </summary>
    Public ReadOnly Property LicencaMaternidadeESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("17", "Licença maternidade", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeProrrogacao60DiasESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("18", "Licença maternidade - Prorrogação por 60 dias, Lei 11.770/2008, inclusive para cônjuge sobrevivente", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeAbortoNaoCriminosoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("19", "Licença Maternidade - Afastamento temporário por motivo de aborto não criminoso", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeDecorreteAdocaoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("20", "Licença maternidade - Afastamento adoção ou guarda judicial de criança, inclusive cônj. sobrevivente", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaNaoRemuneradaESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("21", "Licença não remunerada ou suspensão contratual decorrente de obrigação legal incompatível com a continuação do serviço", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property MandatoEleitoralESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("22", "Mandato eleitoral - Afastamento temporário para o exercício de mandato eleitoral", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property MandatoEleitoralComRemuneracaoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("23", "Mandato Eleitoral - Afastamento temporário para o exercício de mandato eleitoral, com remuneração", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property MandatoSindicalESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("24", "Mandato Sindical - Afastamento temporário para exercício de mandato sindical", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property MulherVitimaViolenciaESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("25", "Mulher vítima de violência - Lei 11.340/2006 - art. 9º §2o, II - Lei Maria da Penha", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property ParticipacaoConselhoNacionalPrevidenciaESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("26", "Participação de empregado no Conselho Nacional de Previdência Social-CNPS (art. 3º, Lei 8.213/1991)", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property SuspensaoContratoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("27", "Qualificação - Afastamento por suspensão do contrato de acordo com o art 476-A da CLT", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property RepresentanteSindicalESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("28", "Representante Sindical - Afast. por tempo que se fizer necessário, para repres. de entidade sindical", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    ''' <summary>
    ''' MILITAR appears on eSocial only as "29". On the SEFIP side it appears as "3" and "60".
    ''' </summary>
    Public ReadOnly Property ServicoMilitarESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("29", "Serviço Militar - Afastamento temporário para prestar serviço militar obrigatório", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MILITAR, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    ''' <summary>
    ''' Like "10", eSocial "30" is PADRAO here, while SEFIP "30" is ACIDENTE_OU_DOENCA.
    ''' </summary>
    Public ReadOnly Property SuspensaoDisciplinarCLTESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("30", "Suspensão disciplinar - CLT, art. 474", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property ServidorPublicoEmDisponibilidadeESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("31", "Servidor Público em Disponibilidade", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidade180DiasESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("33", "Licença Maternidade - de 180 dias, Lei 13.301/2016.", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property InatividadeTrabalhadorAvulsoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("34", "Inatividade do trabalhador avulso (portuário ou não portuário) por período superior a 90 dias", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeProrrogAtencipAtestadoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("35", "Licença Maternidade – Antecipação e/ou prorrogação mediante atestado médico.", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property AfastamentoTemporarioCargoComissionadoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("36", "Afastamento temporário de exercente de mandato eletivo para cargo em comissão", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    ''' <summary>
    ''' "37" is the only entry that carries ACORDO_BEM, and it is eSocial. A SEFIP query for that
    ''' rule yields an empty array.
    ''' </summary>
    Public ReadOnly Property SuspensaoTemporariaContratoESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("37", "Suspensão temp. do contrato de trabalho  - Programa emergencial de manutenção do emprego e da renda", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACORDO_BEM, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property SuspensaoContratoArt17MP1116ESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("41", "Qualificação - Afastamento por suspensão do contrato de acordo com o art. 15 da Lei 14.457/2022", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property SuspensaoContratoArt19MP1116ESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("42", "Qualificação - Afastamento por suspensão do contrato de acordo com o art. 17 da Lei 14.457/2022", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeProrrog60DiasZikaESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("43", "Licença Maternidade - Prorrogação por 60 dias, Lei 15.156/2025 - Criança com deficiência permanente decorrente de síndrome congênita associada ao vírus Zika", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property SuspensaoContratoAcaoTrabalhistaESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("44", "Suspensão contratual decorrente de ajuizamento de reclamação trabalhista pleiteando rescisão indireta do contrato", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    Public ReadOnly Property SuspensaoContratoFaltaGraveESocial() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("45", "Suspensão contratual para ajuizamento de inquérito para apuração de falta grave", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)
        End Get
    End Property

    ''' <summary>
    ''' SEFIP codes are written without zero padding: "1" through "7", then two-digit values. A
    ''' SEFIP lookup with "01" therefore matches nothing and returns PADRAO, while "1" returns
    ''' ACIDENTE_OU_DOENCA.
    ''' </summary>
    Public ReadOnly Property AcidenteDoencaSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("1", "Acidente/Doença não relacionada ao trabalho", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACIDENTE_OU_DOENCA, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property AcidenteDoencaTrabalhoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("2", "Acidente/Doença do trabalho", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACIDENTE_OU_DOENCA, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property ServicoMilitarSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("3", "Serviço Militar", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MILITAR, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("4", "Maternidade", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property ExtensaoAtestadoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("5", "Extensão atestado médico", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            ' "6" and "7" have near-identical descriptions but different rules. "6" is PADRAO, so
            ' it is absent from the ACIDENTE_OU_DOENCA code list; "7" is ACIDENTE_OU_DOENCA, so it
            ' is included.
            Return New EnumeradorBaseMotivoAfastamento("6", "Novo afastamento decorrente do mesmo acidente/doença não relacionado ao trabalho dentro de 60 dias", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("7", "Novo afastamento decorrente do mesmo acidente/doença do trabalho dentro de 60 dias", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACIDENTE_OU_DOENCA, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property AcidenteTrabalhoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("10", "Acidente do trabalho típico (que ocorre no exercício)", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACIDENTE_OU_DOENCA, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeProrrogacao60DiasSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("18", "Licença Maternidade - 121 dias a 180 dias, Lei 11.770/2008", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeAbortoNaoCriminosoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("19", "Licença Maternidade - Afastamento temporário por motivo de aborto não criminoso", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    ''' <summary>
    ''' Code "20" is ACIDENTE_OU_DOENCA here, but the eSocial "20" entry is MATERNIDADE. This is one
    ''' more reason both lookups must pin the origin.
    ''' </summary>
    Public ReadOnly Property AcidenteTrajetoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("20", "Acidente do trabalho de trajeto (ocorrido no trajeto)", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACIDENTE_OU_DOENCA, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property DoencaTrabalhoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("30", "Doença relacionada ao trabalho", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACIDENTE_OU_DOENCA, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidade180DiasSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("33", "Licença Maternidade - de 180 dias, Lei 13.301/2016", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeProrrogAtencipAtestadoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("35", "Licença Maternidade – Antecipação e/ou prorrogação mediante atestado médico.", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property DoencaSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("40", "Doença não relacionada ao trabalho", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.ACIDENTE_OU_DOENCA, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property LicencaMaternidadeProrrog60DiasZikaSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("43", "Licença Mat. prorrogada 60 dias – Lei 15.156/2025 – criança com deficiência (Zika)", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MATERNIDADE, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property SuspensaoContratoAcaoTrabalhistaSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("44", "Suspensão por ação trabalhista com pedido de rescisão indireta do contrato", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property SuspensaoContratoFaltaGraveSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("45", "Suspensão contratual para ajuizamento de inquérito para apuração de falta grave", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    ''' <summary>
    ''' This entry's rule is PADRAO, so "50" is not among the codes that
    ''' CodigosMotivosDaSEFIPPorTipo(MATERNIDADE) returns. That call yields "4", "18", "19", "33",
    ''' "35" and "43".
    ''' </summary>
    Public ReadOnly Property LicencaMaternidadePaternidadeSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("50", "Licença maternidade e licença paternidade", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property ServicoMilitarObrigatorioSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("60", "Serviço militar obrigatório", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.MILITAR, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property LicencaSemRemuneracaoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("70", "Licença sem vencimento / remuneração", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    Public ReadOnly Property LicencaMedicaPrevistaSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("80", "Licença Médica por cirurgia prevista", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    ''' <summary>
    ''' An explicit "99" entry with PADRAO gives the same result from RegraMotivoAfastamentoSEFIP as
    ''' a code that is not in the catalogue at all.
    ''' </summary>
    Public ReadOnly Property SemReferenciaParaCodigoSEFIP() As EnumeradorBaseMotivoAfastamento
        Get
            Return New EnumeradorBaseMotivoAfastamento("99", "Sem referência para código de SEFIP", EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO, EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)
        End Get
    End Property

    ''' <summary>
    ''' Returns the codes of every SEFIP entry whose rule equals regraMotivo; eSocial entries are
    ''' never included. For example, MILITAR gives {"3", "60"} and ACIDENTE_OU_DOENCA gives {"1",
    ''' "2", "7", "10", "20", "30", "40"}. A rule with no SEFIP entry, such as FERIAS or ACORDO_BEM,
    ''' gives an empty array, not Nothing.
    ''' </summary>
    Public Function CodigosMotivosDaSEFIPPorTipo(ByVal regraMotivo As EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento) As String()
        ' Reading ListaMotivos fills the cache if needed. Where passes entries through in list
        ' order, so the codes come out in the order PreencherListaMotivos added them, not sorted.
        ' ToArray makes a separate array, so changing it does not touch the cache.
        Return ListaMotivos _
               .Where(Function(motivo) motivo.RegraMotivoAfastamento = regraMotivo AndAlso _
                                       motivo.OrigemMotivoAfastamento = EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP) _
               .Select(Function(motivo) motivo.Codigo) _
               .ToArray()
    End Function

    ''' <summary>
    ''' Rebuilds the catalogue from scratch: 38 eSocial entries followed by 23 SEFIP entries, each
    ''' catalogue property added once. The order fixes the order of codes returned by
    ''' CodigosMotivosDaSEFIPPorTipo. It is also the order in which Find scans for a match. A new
    ''' reason property is invisible to all three lookups until it is added here.
    ''' </summary>
    Private Sub PreencherListaMotivos()
        ' A fresh list is created instead of adding to the current field. If the setter was given
        ' an empty list, that caller-owned list is therefore left untouched rather than filled.
        _ListaMotivos = New List(Of EnumeradorBaseMotivoAfastamento)

        _ListaMotivos.Add(AcidenteDoencaTrabalhoESocial)
        _ListaMotivos.Add(AcidenteDoencaESocial)
        _ListaMotivos.Add(LicencaServidorPublicoSemRemuneracaoESocial)
        _ListaMotivos.Add(AposentadoriaInvalidezESocial)
        _ListaMotivos.Add(LicencaAcompanhamentoESocial)
        _ListaMotivos.Add(AfastamentoParticipacaoConselhoCuradorFGTSESocial)
        _ListaMotivos.Add(LicencaServidorPublicoComRemuneracaoESocial)
        _ListaMotivos.Add(CarcereESocial)
        _ListaMotivos.Add(CargoEletivoCeletistaESocial)
        _ListaMotivos.Add(CargoEletivoServidorPublicoESocial)
        _ListaMotivos.Add(CessaoRequisicaoESocial)
        _ListaMotivos.Add(FeriasESocial)
        _ListaMotivos.Add(LicencaRemuneradaESocial)
        _ListaMotivos.Add(LicencaMaternidadeESocial)
        _ListaMotivos.Add(LicencaMaternidadeProrrogacao60DiasESocial)
        _ListaMotivos.Add(LicencaMaternidadeAbortoNaoCriminosoESocial)
        _ListaMotivos.Add(LicencaMaternidadeDecorreteAdocaoESocial)
        _ListaMotivos.Add(LicencaNaoRemuneradaESocial)
        _ListaMotivos.Add(MandatoEleitoralESocial)
        _ListaMotivos.Add(MandatoEleitoralComRemuneracaoESocial)
        _ListaMotivos.Add(MandatoSindicalESocial)
        _ListaMotivos.Add(MulherVitimaViolenciaESocial)
        _ListaMotivos.Add(ParticipacaoConselhoNacionalPrevidenciaESocial)
        _ListaMotivos.Add(SuspensaoContratoESocial)
        _ListaMotivos.Add(RepresentanteSindicalESocial)
        _ListaMotivos.Add(ServicoMilitarESocial)
        _ListaMotivos.Add(SuspensaoDisciplinarCLTESocial)
        _ListaMotivos.Add(ServidorPublicoEmDisponibilidadeESocial)
        _ListaMotivos.Add(LicencaMaternidade180DiasESocial)
        _ListaMotivos.Add(InatividadeTrabalhadorAvulsoESocial)
        _ListaMotivos.Add(LicencaMaternidadeProrrogAtencipAtestadoESocial)
        _ListaMotivos.Add(AfastamentoTemporarioCargoComissionadoESocial)
        _ListaMotivos.Add(SuspensaoTemporariaContratoESocial)
        _ListaMotivos.Add(SuspensaoContratoArt17MP1116ESocial)
        _ListaMotivos.Add(SuspensaoContratoArt19MP1116ESocial)
        _ListaMotivos.Add(LicencaMaternidadeProrrog60DiasZikaESocial)
        _ListaMotivos.Add(SuspensaoContratoAcaoTrabalhistaESocial)
        _ListaMotivos.Add(SuspensaoContratoFaltaGraveESocial)
        _ListaMotivos.Add(AcidenteDoencaSEFIP)
        _ListaMotivos.Add(AcidenteDoencaTrabalhoSEFIP)
        _ListaMotivos.Add(ServicoMilitarSEFIP)
        _ListaMotivos.Add(LicencaMaternidadeSEFIP)
        _ListaMotivos.Add(ExtensaoAtestadoSEFIP)
        _ListaMotivos.Add(NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP)
        _ListaMotivos.Add(NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP)
        _ListaMotivos.Add(AcidenteTrabalhoSEFIP)
        _ListaMotivos.Add(LicencaMaternidadeProrrogacao60DiasSEFIP)
        _ListaMotivos.Add(LicencaMaternidadeAbortoNaoCriminosoSEFIP)
        _ListaMotivos.Add(AcidenteTrajetoSEFIP)
        _ListaMotivos.Add(DoencaTrabalhoSEFIP)
        _ListaMotivos.Add(LicencaMaternidade180DiasSEFIP)
        _ListaMotivos.Add(LicencaMaternidadeProrrogAtencipAtestadoSEFIP)
        _ListaMotivos.Add(DoencaSEFIP)
        _ListaMotivos.Add(LicencaMaternidadeProrrog60DiasZikaSEFIP)
        _ListaMotivos.Add(SuspensaoContratoAcaoTrabalhistaSEFIP)
        _ListaMotivos.Add(SuspensaoContratoFaltaGraveSEFIP)
        _ListaMotivos.Add(LicencaMaternidadePaternidadeSEFIP)
        _ListaMotivos.Add(ServicoMilitarObrigatorioSEFIP)
        _ListaMotivos.Add(LicencaSemRemuneracaoSEFIP)
        _ListaMotivos.Add(LicencaMedicaPrevistaSEFIP)
        _ListaMotivos.Add(SemReferenciaParaCodigoSEFIP)
    End Sub

    ''' <summary>
    ''' Maps an eSocial code to its rule by exact text match. Example: "17" gives MATERNIDADE, "15"
    ''' gives FERIAS, and "01" gives ACIDENTE_OU_DOENCA. "1", which is only a SEFIP code, gives
    ''' PADRAO.
    ''' </summary>
    Public Function RegraMotivoAfastamentoESocial(ByVal motivoESocial As String) As EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento
        ' Find returns the first entry that matches, or Nothing. Within the built-in list each
        ' eSocial code occurs once, so at most one entry qualifies. The origin test stops SEFIP
        ' "10", "20" or "30" from answering for the eSocial code of the same text.
        Dim motivo = ListaMotivos.Find(Function(m) m.Codigo = motivoESocial AndAlso _
                                                   m.OrigemMotivoAfastamento = EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.ESOCIAL)

        ' An unknown code is not an error. It maps to PADRAO, so callers cannot tell an unknown
        ' code from a real PADRAO reason by the return value alone.
        If motivo Is Nothing Then
            Return EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO
        End If

        Return motivo.RegraMotivoAfastamento
    End Function

    ''' <summary>
    ''' The SEFIP counterpart of RegraMotivoAfastamentoESocial, with the same fallback. Example: "7"
    ''' gives ACIDENTE_OU_DOENCA, "6" gives PADRAO, "60" gives MILITAR, and "15", which exists only
    ''' on eSocial, gives PADRAO.
    ''' </summary>
    Public Function RegraMotivoAfastamentoSEFIP(ByVal motivoSefip As String) As EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento
        ' Filtering on SEFIP origin is what makes "20" resolve to ACIDENTE_OU_DOENCA here instead
        ' of the MATERNIDADE rule of eSocial "20".
        Dim motivo = ListaMotivos.Find(Function(m) m.Codigo = motivoSefip AndAlso _
                                                   m.OrigemMotivoAfastamento = EnumeradorBaseMotivoAfastamento.EnumOrigemMotivoAfastamento.SEFIP)

        ' As on the eSocial side, an unknown code maps to PADRAO. This matches what the explicit
        ' "99" entry returns.
        If motivo Is Nothing Then
            Return EnumeradorBaseMotivoAfastamento.EnumRegraMotivoAfastamento.PADRAO
        End If

        Return motivo.RegraMotivoAfastamento
    End Function

#End Region
End Class
