''' <summary>
''' Parâmetros da folha: os campos da tabela ParametroFolha (sufixo ParamFolha) e as
''' configurações gerais da folha (sufixo ConfigGerais), lidos e gravados por GerParametroFolha.
''' </summary>
Public Class DtoParametroFolhaConfigGerais
    ''' <summary>
    ''' Every auto-implemented property here starts at its type's default: 0 for the numbers, False
    ''' for the Booleans, and Nothing for every String except VersaoESocialParamFolha. An unset
    ''' property therefore can't be told apart from one set to that default.
    ''' </summary>
    Public Property NumeroParamFolha As Integer
    ''' <summary>
    ''' Double holds these amounts as binary fractions, so a value such as 0.1 is stored inexactly,
    ''' and 0.1 + 0.2 compares unequal to 0.3.
    ''' </summary>
    Public Property PisoSalarialParamFolha As Double
    Public Property MenorValorIrrfRecolherParamFolha As Double
    Public Property TipoCalculoIRRFParamFolha As Boolean
    Public Property DiasAfastadosParaPerdaFeriasParamFolha As Integer
    ''' <summary>
    ''' Byte takes 0 to 255. Under Visual Basic's default checked conversions, storing 256 here
    ''' through CByte throws OverflowException instead of wrapping.
    ''' </summary>
    Public Property ValorArredondamentoAutomaticoParamFolha As Byte
    Public Property BloquearCalculoFeriasComPeriodoAquisitivoAnteriorEmAbertoParamFolha As Boolean
    Public Property RescisaoComFeriasProporcionaisDiasPendentesParamFolha As Boolean
    ''' <summary>
    ''' String.Empty makes this the one String property that is never Nothing on a new instance, so
    ''' reading its Length needs no null check until something assigns Nothing to it.
    ''' </summary>
    Public Property VersaoESocialParamFolha As String = String.Empty
    Public Property UsaDataRetornoDataBaseFeriasConfigGerais As Boolean
    Public Property CalculoRateioConfigGerais As String
    Public Property DataInicioLei12506AvisoPrevioConfigGerais As String
    Public Property BaseIrrfFeriasPodeSomarNoCalculoDaFolhaConfigGerais As Boolean
    Public Property ParametroCalculoFaltasConfigGerais As String
    Public Property IndiceUtilizadoEmissaoDarfConfigGerais As String
    Public Property PercentualDarfConfigGerais As Double
    Public Property AlturaContraChequeConfigGerais As Double
    Public Property ComprimentoContraChequeConfigGerais As Double
    Public Property OcultarValorZeradoNoTermoRescisaoConfigGerais As Boolean
    Public Property CalcularAvosFeriasConfigGerais As String
    Public Property FeriasColetivasAlterarDataBaseConfigGerais As Boolean
    Public Property HoristaDsrSemHorasDiurnasSeparadasConfigGerais As Boolean
    Public Property HoristaSalarioBaseDefinidoComValorHoraConfigGerais As Boolean
    Public Property HoristaSalarioCalculadoSobreQuantidadeDiasMesConfigGerais As Boolean
    Public Property HoristaValeTransporteCalculadoSobreHorasConfigGerais As Boolean
    Public Property BaseSalarioFamiliaIgualINSSConfigGerais As String
    Public Property RescisaoArredondaValoresCalculoConfigGerais As Boolean
    Public Property DSRCalculoAutomaticoConfigGerais As Boolean
    Public Property LicencaConsiderarDiasRemuneradoComoTrabalhadoConfigGerais As Boolean
    Public Property EmitirContraChequeIndividualEventoPLRConfigGerais As Boolean
    Public Property AlteraCadastroFuncionarioPeloGEFUNCALTERConfigGerais As Boolean
    Public Property EnderecoFTPBematizeConfigGerais As String
    Public Property DiretorioFTPBematizeConfigGerais As String
    Public Property UsuarioFTPBematizeConfigGerais As String
    Public Property SenhaFTPBematizeConfigGerais As String
    Public Property CaminhoArquivoEnvioBematizeConfigGerais As String
    ''' <summary>
    ''' Short limits this to -32768 to 32767, a narrower range than the Integer properties above.
    ''' </summary>
    Public Property DiaGeracaoFullBematizeConfigGerais As Short
    Public Property ContabilizaINSSFeriasConfigGerais As String
    Public Property AvisoSalarioIntegralFevereiroConfigGerais As Boolean
    Public Property SenhaFolhaConfigGerais As String
End Class
