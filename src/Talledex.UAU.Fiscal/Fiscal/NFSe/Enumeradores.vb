' Enumerations for NFS-e work: municipalities, link and transmission modes, web-service operations
' and NF-e purpose. Each CodigoMunicipioIBGE value is the seven-digit number itself, so
' CInt(CodigoMunicipioIBGE.Goiania) gives 5208707.
Namespace Fiscal.NFSe

    Public Enum CodigoMunicipioIBGE
        PaisExtrangeiro = 9999999
        AparecidaGoiania = 5201405
        SaoPaulo = 3550308
        RioJaneiro = 3304557
        BeloHorizonte = 3106200
        Goiania = 5208707
        Cuiaba = 5103403
        SaoLuis = 2111300
        RibeiraoPreto = 3543402
        Parauapebas = 1505536
        Guarulhos = 3518800
        SaoJoseDosPinhais = 4125506
        CamposDosGoytacazes = 3301009
        Santos = 3548500
        SaoBernardoDoCampo = 3548708
        SaoJoseDoRioPreto = 3549805
        Belem = 1501402
        Manaus = 1302603
        Macae = 3302403
        Maraba = 1504208
        NovaLima = 3144805
        Brasilia = 5300108
        Campinas = 3509502
        Sorocaba = 3552205
        Fortaleza = 2304400
        Maracanau = 2307650
        RioClaro = 3543907
        Macapa = 1600303
        Marituba = 1504422
        SaoJoaoBoaVista = 3549102
        Betim = 3106705
        Taubate = 3554102
        SantanaDeParnaiba = 3547304
        Blumenal = 4202404
        SaoJoseDoBelmonte = 2613503
    End Enum

    Public Enum ModoGerarLinkNFSe
        Email = 1
        Browser = 2
    End Enum

    ''' <summary>
    ''' Zero matches neither mode.
    ''' </summary>
    Public Enum ModoTransmissaoNFSe
        Lote = 1
        Individual = 2
    End Enum

    ''' <summary>
    ''' Numbered 1 to 6, so zero is not an operation.
    ''' </summary>
    Public Enum ServicosNFSe
        CriarLoteRPS = 1
        SituacaoLoteRPS = 2
        ConsultarLoteRPS = 3
        ConsultarRPS = 4
        ConsultarPeriodo = 5
        CancelarRPS = 6
    End Enum

    ''' <summary>
    ''' Only 1, 4, 5 and 6 are named, so a cast from 2 or 3 gives a value with no member name.
    ''' </summary>
    Public Enum TipoFinalidadeNFe
        Normal = 1
        Devolucao = 4
        Credito = 5
        Debito = 6
    End Enum

End Namespace
