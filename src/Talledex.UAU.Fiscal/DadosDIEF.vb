' Carries the input for a DIEF declaration as settable properties: company info, reference date,
' accountant contact details, several integer flags and a municipality code. A table mapping
' municipality names to integer codes is built on the first read of DicionarioMunicipio and cached
' in a private field, so every later read returns that same instance. The class never fills
' CodigoMunicipio from the table; whoever sets it must do any lookup. Apart from that lazy table,
' the properties just store what they are given and have no ordering requirements.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Fiscal.DIEF
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
''' <summary>
''' ComClass exposes the public members to COM clients, which create the object through the implicit
''' public parameterless constructor, since the class declares none.
''' </summary>
<ComClass()>
Public Class DadosDIEF

    ''' <summary>
    ''' Backing field for DicionarioMunicipio. It stays Nothing until the first read fills it, so an
    ''' instance that never touches the table never builds it.
    ''' </summary>
    Private _DicionarioMunicipio As Dictionary(Of String, Integer)

#Region "PROPRIEDADES"
    Property InfoEmpresa As EmpresasInfo
    Property DataReferencia As DateTime
    Property Empresas As String
    Property Contador As PessoasInfo
    Property UFContador As String
    Property NomeFantasia As String
    ''' <summary>
    ''' The integer properties are plain auto-properties with no range checks, so any value,
    ''' including negatives, is kept as given. An unset integer reads as 0 and an unset string as
    ''' Nothing.
    ''' </summary>
    Property TipoEscrituracao As Integer
    Property TipoContribuinte As Integer
    Property TipoTributacao As Integer
    Property SemReceitas As Integer
    Property SemMovimento As Integer
    Property SemServico As Integer
    Property TrocaMunicipio As Integer
    Property DDDContador As String
    Property FoneContador As String
    Property CRCContador As String
    Property SemOperacaoCC As Integer
    Property TpLogradouro As String

    ''' <summary>
    ''' Kept out of the COM interface that ComClass generates, because a generic Dictionary cannot
    ''' be exposed to COM clients. .NET callers still see the property normally.
    ''' </summary>
    <ComVisible(False)>
    ReadOnly Property DicionarioMunicipio As Dictionary(Of String, Integer)
        Get
            ' The table is only built when the field is still Nothing. After the first read, the
            ' cached dictionary is returned as is.
            If IsNothing(_DicionarioMunicipio) Then

                ' Uses the default string comparer, so lookups are exact and case-sensitive. Keys
                ' are upper case with accents removed: BELEM returns 4278, while Belem or an
                ' accented spelling finds nothing. The indexer throws KeyNotFoundException for a
                ' missing name, whereas TryGetValue or ContainsKey let a caller handle it.
                _DicionarioMunicipio = New Dictionary(Of String, Integer)

                ' Each Add throws ArgumentException on a repeated key. Inserting a name already
                ' present would therefore make the first read of this property fail, so search the
                ' list before adding an entry.
                _DicionarioMunicipio.Add("ABAETETUBA", 4014)
                ' Entries are written in alphabetical order for readability only; a dictionary
                ' lookup does not depend on insertion order.
                _DicionarioMunicipio.Add("ABEL FIGUEIREDO", 3751)
                _DicionarioMunicipio.Add("ACARA", 4030)
                _DicionarioMunicipio.Add("AFUA", 4057)
                _DicionarioMunicipio.Add("AGUA AZUL DO NORTE", 3832)
                _DicionarioMunicipio.Add("ALENQUER", 4073)
                _DicionarioMunicipio.Add("ALMEIRIM", 4090)
                _DicionarioMunicipio.Add("ALTAMIRA", 4111)
                _DicionarioMunicipio.Add("ANAJAS", 4138)
                _DicionarioMunicipio.Add("ANANINDEUA", 4154)
                ' Codes differ in digit count, such as 400 here and 4014 above. As Integer values
                ' they carry no padding, so a caller that needs a fixed width must format them
                ' itself.
                _DicionarioMunicipio.Add("ANAPU", 400)
                _DicionarioMunicipio.Add("AUGUSTO CORREA", 4170)
                _DicionarioMunicipio.Add("AURORA DO PARA", 3891)
                _DicionarioMunicipio.Add("AVEIRO", 4197)
                _DicionarioMunicipio.Add("BAGRE", 4219)
                _DicionarioMunicipio.Add("BAIAO", 4235)
                _DicionarioMunicipio.Add("BANNACH", 426)
                _DicionarioMunicipio.Add("BARCARENA", 4251)
                _DicionarioMunicipio.Add("BELEM", 4278)
                _DicionarioMunicipio.Add("BELTERRA", 442)
                _DicionarioMunicipio.Add("BENEVIDES", 4294)
                _DicionarioMunicipio.Add("BOM JESUS DO TOCANTINS", 5754)
                _DicionarioMunicipio.Add("BONITO", 4316)
                _DicionarioMunicipio.Add("BRAGANCA", 4332)
                _DicionarioMunicipio.Add("BRASIL NOVO", 6394)
                _DicionarioMunicipio.Add("BREJO GRANDE DO ARAGUAIA", 5770)
                _DicionarioMunicipio.Add("BREU BRANCO", 6254)
                _DicionarioMunicipio.Add("BREVES", 4359)
                _DicionarioMunicipio.Add("BUJARU", 4375)
                _DicionarioMunicipio.Add("CACHOEIRA DO ARARI", 4391)
                _DicionarioMunicipio.Add("CACHOEIRA DO PIRIA", 469)
                _DicionarioMunicipio.Add("CAMETA", 4413)
                _DicionarioMunicipio.Add("CANAA DOS CARAJAS", 485)
                _DicionarioMunicipio.Add("CAPANEMA", 4430)
                _DicionarioMunicipio.Add("CAPITAO POCO", 4456)
                _DicionarioMunicipio.Add("CASTANHAL", 4472)
                _DicionarioMunicipio.Add("CHAVES", 4499)
                _DicionarioMunicipio.Add("COLARES", 4510)
                _DicionarioMunicipio.Add("CONCEICAO DO ARAGUAIA", 4537)
                _DicionarioMunicipio.Add("CONCORDIA DO PARA", 5797)
                _DicionarioMunicipio.Add("CUMARU DO NORTE", 3859)
                _DicionarioMunicipio.Add("CURIONOPOLIS", 5819)
                _DicionarioMunicipio.Add("CURRALINHO", 4553)
                _DicionarioMunicipio.Add("CURUA", 507)
                _DicionarioMunicipio.Add("CURUCA", 4570)
                _DicionarioMunicipio.Add("DOM ELISEU", 5835)
                _DicionarioMunicipio.Add("ELDORADO DOS CARAJAS", 3778)
                _DicionarioMunicipio.Add("FARO", 4596)
                _DicionarioMunicipio.Add("FLORESTA DO ARAGUAIA", 523)
                _DicionarioMunicipio.Add("GARRAFAO DO NORTE", 5851)
                _DicionarioMunicipio.Add("GOIANESIA DO PARA", 6270)
                _DicionarioMunicipio.Add("GURUPA", 4618)
                ' Hyphens are kept, as in IGARAPE-ACU, while PAU DARCO has no apostrophe. A
                ' caller's name must be normalised the same way before lookup, or it will not
                ' match.
                _DicionarioMunicipio.Add("IGARAPE-ACU", 4634)
                _DicionarioMunicipio.Add("IGARAPE-MIRI", 4650)
                _DicionarioMunicipio.Add("INHANGAPI", 4677)
                _DicionarioMunicipio.Add("IPIXUNA DO PARA", 6211)
                _DicionarioMunicipio.Add("IRITUIA", 4693)
                _DicionarioMunicipio.Add("ITAITUBA", 4715)
                _DicionarioMunicipio.Add("ITUPIRANGA", 4731)
                _DicionarioMunicipio.Add("JACAREACANGA", 6319)
                _DicionarioMunicipio.Add("JACUNDA", 4758)
                _DicionarioMunicipio.Add("JURUTI", 4774)
                _DicionarioMunicipio.Add("LIMOEIRO DO AJURU", 4790)
                _DicionarioMunicipio.Add("MAE DO RIO", 5878)
                _DicionarioMunicipio.Add("MAGALHAES BARATA", 4812)
                _DicionarioMunicipio.Add("MARABA", 4839)
                _DicionarioMunicipio.Add("MARACANA", 4855)
                _DicionarioMunicipio.Add("MARAPANIM", 4871)
                _DicionarioMunicipio.Add("MARITUBA", 540)
                _DicionarioMunicipio.Add("MEDICILANDIA", 5894)
                _DicionarioMunicipio.Add("MELGACO", 4898)
                _DicionarioMunicipio.Add("MOCAJUBA", 4910)
                _DicionarioMunicipio.Add("MOJU", 4936)
                _DicionarioMunicipio.Add("MOJUI DOS CAMPOS", 1190)
                _DicionarioMunicipio.Add("MONTE ALEGRE", 4952)
                _DicionarioMunicipio.Add("MUANA", 4979)
                _DicionarioMunicipio.Add("NOVA ESPERANCA DO PIRIA", 3913)
                _DicionarioMunicipio.Add("NOVA IPIXUNA", 566)
                _DicionarioMunicipio.Add("NOVA TIMBOTEUA", 4995)
                _DicionarioMunicipio.Add("NOVO PROGRESSO", 6335)
                _DicionarioMunicipio.Add("NOVO REPARTIMENTO", 6297)
                _DicionarioMunicipio.Add("OBIDOS", 5010)
                _DicionarioMunicipio.Add("OEIRAS DO PARA", 5037)
                _DicionarioMunicipio.Add("ORIXIMINA", 5053)
                _DicionarioMunicipio.Add("OUREM", 5070)
                _DicionarioMunicipio.Add("OURILANDIA DO NORTE", 5916)
                _DicionarioMunicipio.Add("PACAJA", 5932)
                _DicionarioMunicipio.Add("PALESTINA DO PARA", 3794)
                _DicionarioMunicipio.Add("PARAGOMINAS", 5096)
                _DicionarioMunicipio.Add("PARAUAPEBAS", 5959)
                _DicionarioMunicipio.Add("PAU DARCO", 3875)
                _DicionarioMunicipio.Add("PEIXE-BOI", 5118)
                _DicionarioMunicipio.Add("PICARRA", 582)
                _DicionarioMunicipio.Add("PLACAS", 604)
                _DicionarioMunicipio.Add("PONTA DE PEDRAS", 5134)
                _DicionarioMunicipio.Add("PORTEL", 5150)
                _DicionarioMunicipio.Add("PORTO DE MOZ", 5177)
                _DicionarioMunicipio.Add("PRAINHA", 5193)
                _DicionarioMunicipio.Add("PRIMAVERA", 5215)
                _DicionarioMunicipio.Add("QUATIPURU", 620)
                _DicionarioMunicipio.Add("REDENCAO", 5673)
                _DicionarioMunicipio.Add("RIO MARIA", 5690)
                _DicionarioMunicipio.Add("RONDON DO PARA", 5738)
                _DicionarioMunicipio.Add("RUROPOLIS", 5975)
                _DicionarioMunicipio.Add("SALINOPOLIS", 5231)
                _DicionarioMunicipio.Add("SALVATERRA", 5258)
                _DicionarioMunicipio.Add("SANTA BARBARA DO PARA", 3697)
                _DicionarioMunicipio.Add("SANTA CRUZ DO ARARI", 5274)
                _DicionarioMunicipio.Add("SANTA ISABEL DO PARA", 5290)
                _DicionarioMunicipio.Add("SANTA LUZIA DO PARA", 3719)
                _DicionarioMunicipio.Add("SANTA MARIA DAS BARREIRAS", 5991)
                _DicionarioMunicipio.Add("SANTA MARIA DO PARA", 5312)
                _DicionarioMunicipio.Add("SANTANA DO ARAGUAIA", 5339)
                _DicionarioMunicipio.Add("SANTAREM", 5355)
                _DicionarioMunicipio.Add("SANTAREM NOVO", 5371)
                _DicionarioMunicipio.Add("SANTO ANTONIO DO TAUA", 5398)
                _DicionarioMunicipio.Add("SAO CAETANO DE ODIVELAS", 5410)
                _DicionarioMunicipio.Add("SAO DOMINGOS DO ARAGUAIA", 3816)
                _DicionarioMunicipio.Add("SAO DOMINGOS DO CAPIM", 5436)
                _DicionarioMunicipio.Add("SAO FELIX DO XINGU", 5452)
                _DicionarioMunicipio.Add("SAO FRANCISCO DO PARA", 5479)
                _DicionarioMunicipio.Add("SAO GERALDO DO ARAGUAIA", 6190)
                _DicionarioMunicipio.Add("SAO JOAO DA PONTA", 647)
                _DicionarioMunicipio.Add("SAO JOAO DE PIRABAS", 3930)
                _DicionarioMunicipio.Add("SAO JOAO DO ARAGUAIA", 5495)
                _DicionarioMunicipio.Add("SAO MIGUEL DO GUAMA", 5517)
                _DicionarioMunicipio.Add("SAO PAULO", 71072)
                _DicionarioMunicipio.Add("SAO SEBASTIAO DA BOA VISTA", 5533)
                _DicionarioMunicipio.Add("SAPUCAIA", 663)
                _DicionarioMunicipio.Add("SENADOR JOSE PORFIRIO", 5550)
                _DicionarioMunicipio.Add("SOURE", 5576)
                _DicionarioMunicipio.Add("TAILANDIA", 3956)
                _DicionarioMunicipio.Add("TERRA ALTA", 3735)
                _DicionarioMunicipio.Add("TERRA SANTA", 6378)
                _DicionarioMunicipio.Add("TOME-ACU", 5592)
                _DicionarioMunicipio.Add("TRACUATEUA", 680)
                _DicionarioMunicipio.Add("TRAIRAO", 6351)
                _DicionarioMunicipio.Add("TUCUMA", 3972)
                _DicionarioMunicipio.Add("TUCURUI", 5614)
                _DicionarioMunicipio.Add("ULIANOPOLIS", 6238)
                _DicionarioMunicipio.Add("URUARA", 3999)
                _DicionarioMunicipio.Add("VIGIA", 5630)
                _DicionarioMunicipio.Add("VISEU", 5657)
                _DicionarioMunicipio.Add("VITORIA DO XINGU", 6416)
                _DicionarioMunicipio.Add("XINGUARA", 5711)

            End If

            ' Returns the live dictionary, not a copy. An Add or Remove made by a caller therefore
            ' changes what every later read on this object sees.
            Return _DicionarioMunicipio
        End Get
    End Property

    ''' <summary>
    ''' A plain integer that reads as 0 until set. Nothing here checks that it matches a value in
    ''' DicionarioMunicipio or that it agrees with any name.
    ''' </summary>
    Property CodigoMunicipio As Integer
#End Region

End Class
