' Holds CAMPOS_RELATORIO, the CAT report field names, each member carrying a System.ComponentModel
' Description whose text repeats the member name. Members are numbered implicitly from 0, and
' trailing comments give the index up to Desclocalacidente at 73; later members keep counting
' without such comments.
Imports System.ComponentModel

''' <summary>
''' Module members need no instance, so the enum is reached as RelatorioCATHelper.CAMPOS_RELATORIO
''' or by its bare name where the namespace is in scope.
''' </summary>
Public Module RelatorioCATHelper

    ''' <summary>
    ''' No member sets an explicit value, so each value equals its position: inserting or removing a
    ''' member shifts every later number and makes the trailing index comments wrong, while
    ''' appending at the end keeps existing numbers.
    ''' </summary>
    Enum CAMPOS_RELATORIO

        ''' <summary>
        ''' Each Description matches its member name character for character, so the attribute text
        ''' and ToString() agree; a rename must change both to keep them equal.
        ''' </summary>
        <Description("Tipocat_reabertura")>
        Tipocat_reabertura              ' 0
        <Description("Tipocat_inicial")>
        Tipocat_inicial                 ' 1
        <Description("Emitente_empregador")>
        Emitente_empregador             ' 2
        <Description("NumeroCat")>
        NumeroCat                       ' 3
        <Description("NumeroCatUau")>
        NumeroCatUau                    ' 4
        <Description("Reciboentrega")>
        Reciboentrega                   ' 5
        ''' <summary>
        ''' Tipoinsc_cnpj through Tipoinsc_caepf are four separate members, one per Tipoinsc option,
        ''' and the same one-member-per-option pattern repeats for sex, Estadocivil,
        ''' Categoriatrabalhador, areas and lateralidade.
        ''' </summary>
        <Description("Tipoinsc_cnpj")>
        Tipoinsc_cnpj                   ' 6
        <Description("Tipoinsc_cpf")>
        Tipoinsc_cpf                    ' 7
        <Description("Tipoinsc_cno")>
        Tipoinsc_cno                    ' 8
        <Description("Tipoinsc_caepf")>
        Tipoinsc_caepf                  ' 9
        <Description("Empresa_cnpj")>
        Empresa_cnpj                    ' 10
        <Description("Empresa_inscricao")>
        Empresa_inscricao               ' 11
        <Description("Tipolocalacidente")>
        Tipolocalacidente               ' 12
        <Description("Cnae")>
        Cnae                            ' 13
        <Description("Cbo")>
        Cbo                             ' 14
        <Description("Nomepessoa")>
        Nomepessoa                      ' 15
        <Description("Razaosocial")>
        Razaosocial                     ' 16
        <Description("Cpf")>
        Cpf                             ' 17
        <Description("Datanascimento")>
        Datanascimento                  ' 18
        <Description("Sexo_masculino")>
        Sexo_masculino                  ' 19
        <Description("Sexo_feminino")>
        Sexo_feminino                   ' 20
        <Description("Estadocivil_solteiro")>
        Estadocivil_solteiro            ' 21
        <Description("Estadocivil_viuvo")>
        Estadocivil_viuvo               ' 22
        <Description("Estadocivil_separado")>
        Estadocivil_separado            ' 23
        <Description("Estadocivil_divorciado")>
        Estadocivil_divorciado          ' 24
        <Description("Estadocivil_casado")>
        Estadocivil_casado              ' 25
        <Description("Categoriatrabalhador_empregado")>
        Categoriatrabalhador_empregado  ' 26
        <Description("Categoriatrabalhador_domestico")>
        Categoriatrabalhador_domestico  ' 27
        <Description("Categoriatrabalhador_avulso")>
        Categoriatrabalhador_avulso     ' 28
        <Description("Categoriatrabalhador_seguradoespecial")>
        Categoriatrabalhador_seguradoespecial      ' 29
        <Description("Areas_urbanas")>
        Areas_urbanas                   ' 30
        <Description("Areas_rural")>
        Areas_rural                     ' 31
        <Description("Data_acidente")>
        Data_acidente                   ' 32
        <Description("Hora_acidente")>
        Hora_acidente                   ' 33
        <Description("Aposhorasdetrabalho")>
        Aposhorasdetrabalho             ' 34
        <Description("Ultimodiatrabalho")>
        Ultimodiatrabalho               ' 35
        <Description("Localacidente")>
        Localacidente                   ' 36
        <Description("Tipo_acidente")>
        Tipo_acidente                   ' 37
        ''' <summary>
        ''' Yes/no answers use two adjacent members, _sim then _nao, for example
        ''' Houveafastamento_sim 38 and Houveafastamento_nao 39; Houveregistropolicial, Houvemorte,
        ''' Houveinternacao and Afastardotrabalho follow the same sim-before-nao order.
        ''' </summary>
        <Description("Houveafastamento_sim")>
        Houveafastamento_sim            ' 38
        <Description("Houveafastamento_nao")>
        Houveafastamento_nao            ' 39
        <Description("Numinscricao_localacidente")>
        Numinscricao_localacidente      ' 40
        <Description("Uf_localacidente")>
        Uf_localacidente                ' 41
        <Description("Municipio_localacidente")>
        Municipio_localacidente         ' 42
        <Description("Pais")>
        Pais                            ' 43
        <Description("Parteatingida")>
        Parteatingida                   ' 44
        <Description("Agentecausador")>
        Agentecausador                  ' 45
        <Description("Lateralidade_naoaplicavel")>
        Lateralidade_naoaplicavel       ' 46
        <Description("Lateralidade_esquerda")>
        Lateralidade_esquerda           ' 47
        <Description("Lateralidade_direita")>
        Lateralidade_direita            ' 48
        <Description("Lateralidade_ambas")>
        Lateralidade_ambas              ' 49
        <Description("Desc_situacaogeradora")>
        Desc_situacaogeradora           ' 50
        <Description("Houveregistropolicial_sim")>
        Houveregistropolicial_sim       ' 51
        <Description("Houveregistropolicial_nao")>
        Houveregistropolicial_nao       ' 52
        <Description("Houvemorte_sim")>
        Houvemorte_sim                  ' 53
        <Description("Houvemorte_nao")>
        Houvemorte_nao                  ' 54
        <Description("Data_obito")>
        Data_obito                      ' 55
        <Description("Observacoes")>
        Observacoes                     ' 56
        <Description("Datarecebimento")>
        Datarecebimento                 ' 57
        <Description("Antedimentomedicodata")>
        Antedimentomedicodata           ' 58
        <Description("Antedimentomedicohora")>
        Antedimentomedicohora           ' 59
        <Description("Houveinternacao_sim")>
        Houveinternacao_sim             ' 60
        <Description("Houveinternacao_nao")>
        Houveinternacao_nao             ' 61
        <Description("DurTratamento_cat")>
        DurTratamento_cat               ' 62
        <Description("Afastardotrabalho_sim")>
        Afastardotrabalho_sim           ' 63
        <Description("Afastardotrabalho_nao")>
        Afastardotrabalho_nao           ' 64
        <Description("Desc_lesao")>
        Desc_lesao                      ' 65
        <Description("Natureza_lesao")>
        Natureza_lesao                  ' 66
        <Description("Diagnostico_provavel")>
        Diagnostico_provavel            ' 67
        <Description("Cod_cid")>
        Cod_cid                         ' 68
        <Description("Observacaoemitente")>
        Observacaoemitente             ' 69
        <Description("Chave")>
        Chave                           ' 70
        <Description("Local_data")>
        Local_data                      ' 71
        <Description("Medico")>
        Medico                          ' 72
        <Description("Desclocalacidente")>
        Desclocalacidente               ' 73
        ''' <summary>
        ''' From here on there are no index comments, so count on from Desclocalacidente at 73:
        ''' Codemp_evtc is 74, Codtipo_evtc 75 and Idregistro_evtc 76.
        ''' </summary>
        <Description("Codemp_evtc")>
        Codemp_evtc                     'Comunicação de Acidente de Trabalho Emitida Após o Óbito
        <Description("Codtipo_evtc")>
        Codtipo_evtc                    'Comunicação de Acidente de Trabalho Emitida Após o Óbito
        <Description("Idregistro_evtc")>
        Idregistro_evtc                 'Comunicação de Acidente de Trabalho Emitida Após o Óbito
        ''' <summary>
        ''' Numseqevtcretif_evtc, Codempevtcretif_evtc and Acaoevento_evtc take 77, 78 and 79.
        ''' </summary>
        <Description("Numseqevtcretif_evtc")>
        Numseqevtcretif_evtc            'Comunicação de Acidente de Trabalho Retificadora
        <Description("Codempevtcretif_evtc")>
        Codempevtcretif_evtc            'Comunicação de Acidente de Trabalho Retificadora
        <Description("Acaoevento_evtc")>
        Acaoevento_evtc                 'Comunicação de Acidente de Trabalho Retificadora
        ''' <summary>
        ''' The three Iniciativacat members take 80 to 82: empregador, judicial, orgaofiscalizador.
        ''' </summary>
        <Description("Iniciativacat_empregador")>
        Iniciativacat_empregador
        <Description("Iniciativacat_judicial")>
        Iniciativacat_judicial
        <Description("Iniciativacat_orgaofiscalizador")>
        Iniciativacat_orgaofiscalizador
        ''' <summary>
        ''' Fontecadastramento_esocail is 83, and its Description has the identical spelling, so a
        ''' lookup by Description needs that exact text.
        ''' </summary>
        <Description("Fontecadastramento_esocail")>
        Fontecadastramento_esocail
        ''' <summary>
        ''' Tipocat_comunicacaoobito is 84, apart from Tipocat_reabertura at 0 and Tipocat_inicial
        ''' at 1.
        ''' </summary>
        <Description("Tipocat_comunicacaoobito")>
        Tipocat_comunicacaoobito
        ''' <summary>
        ''' Categoriatrabalhador at 85 is one member, unlike the four Categoriatrabalhador_ option
        ''' members at 26 to 29; likewise Tipolocalacid_cat at 86 is separate from Tipolocalacidente
        ''' at 12.
        ''' </summary>
        <Description("Categoriatrabalhador")>
        Categoriatrabalhador
        <Description("Tipolocalacid_cat")>
        Tipolocalacid_cat
        <Description("Tomador_orh")>
        Tomador_orh
        ''' <summary>
        ''' ReciboEntrega_evtc is 88 and the last member; it differs from Reciboentrega at 5 in
        ''' value and in the casing of both name and Description, so only a case-sensitive lookup
        ''' tells them apart.
        ''' </summary>
        <Description("ReciboEntrega_evtc")>
        ReciboEntrega_evtc  'reciborEntrega do contrato para inserção na CAT
    End Enum

End Module
