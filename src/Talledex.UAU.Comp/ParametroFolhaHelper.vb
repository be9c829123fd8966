''' <summary>
''' Maps each general payroll setting to a key text held in a DescriptionAttribute and reads that
''' text back by reflection. ObterDescricaoDoEnum delegates to ObterAtributoEnumDoTipo, which finds
''' the enum value's member by name and returns its first attribute of the requested type.
''' </summary>
Public Module ParametroFolhaHelper

   ''' <summary>
   ''' ObterDescricaoDoEnum returns the Description text, not the member name, and for several
   ''' members the two differ by more than the leading W; for example, PercentualDarf gives
   ''' WDarfIndiceJuros and SenhaFolha gives WFolhaSenha.
   ''' </summary>
   Public Enum DESCRICAO_CONFIG_GERAIS

      <System.ComponentModel.Description("WUsaDataRetornoDataBaseFerias")>
      UsaDataRetornoDataBaseFerias

      <System.ComponentModel.Description("WCalculoRateio")>
      CalculoRateio

      <System.ComponentModel.Description("WFolhaAvisoPrevio")>
      DataInicioLei12506AvisoPrevio

      <System.ComponentModel.Description("WBaseIRRFFerias")>
      BaseIrrfFeriasPodeSomarNoCalculoDaFolha

      <System.ComponentModel.Description("WParametroCalculoFaltas")>
      ParametroCalculoFaltas

      <System.ComponentModel.Description("WDarfIndice")>
      IndiceUtilizadoEmissaoDarf

      <System.ComponentModel.Description("WDarfIndiceJuros")>
      PercentualDarf

      <System.ComponentModel.Description("WAlturaContraCheque")>
      AlturaContraCheque

      <System.ComponentModel.Description("WComprimentoContraCheque")>
      ComprimentoContraCheque

      <System.ComponentModel.Description("WOcultarProvDescTRCT")>
      OcultarValorZeradoNoTermoRescisao

      <System.ComponentModel.Description("WFeriasParametrizacaoAvos")>
      CalcularAvosFerias

      <System.ComponentModel.Description("WFeriasDataBaseFeriasColetiva")>
      FeriasColetivasAlterarDataBase

      <System.ComponentModel.Description("WHoristaDsrDiurnas")>
      HoristaDsrSemHorasDiurnasSeparadas

      <System.ComponentModel.Description("WHoristaSalarioBase")>
      HoristaSalarioBaseDefinidoComValorHora

      <System.ComponentModel.Description("WHoristaCalcMes")>
      HoristaSalarioCalculadoSobreQuantidadeDiasMes

      <System.ComponentModel.Description("WHoristaValeTransporte")>
      HoristaValeTransporteCalculadoSobreHoras

      <System.ComponentModel.Description("WSalarioFamiliaBaseINSS")>
      BaseSalarioFamiliaIgualINSS

      <System.ComponentModel.Description("WArredondaVlrRescisao")>
      RescisaoArredondaValoresCalculo

      <System.ComponentModel.Description("WCalculoDSRAuto")>
      DSRCalculoAutomatico

      <System.ComponentModel.Description("WCalculoDSRLicenca")>
      LicencaConsiderarDiasRemuneradoComoTrabalhado

      <System.ComponentModel.Description("WPLRIndividual")>
      EmitirContraChequeIndividualEventoPLR

      <System.ComponentModel.Description("WFuncionarioPermissaoAlter")>
      AlteraCadastroFuncionarioPeloGEFUNCALTER

      <System.ComponentModel.Description("WEnderecoFTPBematize")>
      EnderecoFTPBematize

      <System.ComponentModel.Description("WDiretorioFTPBematize")>
      DiretorioFTPBematize

      <System.ComponentModel.Description("WUsuarioFTPBematize")>
      UsuarioFTPBematize

      <System.ComponentModel.Description("WSenhaFTPBematize")>
      SenhaFTPBematize

      <System.ComponentModel.Description("WCaminhoArqEnvioBematizeFTP")>
      CaminhoArquivoEnvioBematize

      <System.ComponentModel.Description("WDiaGeracaoFullBematize")>
      DiaGeracaoFullBematize

      <System.ComponentModel.Description("WInssFeriasContabilizacao")>
      ContabilizaINSSFerias

      <System.ComponentModel.Description("WSalarioIntegralAvisoPrevio")>
      AvisoSalarioIntegralFevereiro

      <System.ComponentModel.Description("WFolhaSenha")>
      SenhaFolha

   End Enum

   ''' <summary>
   ''' Both members carry a Description equal to their own name, so ObterDescricaoDoEnum returns the
   ''' same text as ToString for them.
   ''' </summary>
   Public Enum ITEM_CONFIG_GERAIS
      <System.ComponentModel.Description("ConfGeral")>
      ConfGeral

      <System.ComponentModel.Description("ConfFolha")>
      ConfFolha
   End Enum

   Public Function ObterAtributoEnumDoTipo(Of T As Attribute)(valorEnum As [Enum]) As T
      Dim enumType As Type = valorEnum.[GetType]()
      ' GetMember works by name, so a numeric value not defined in the enum makes ToString give
      ' digits; GetMember then returns an empty array and the indexing below throws
      ' IndexOutOfRangeException.
      Dim memberInfos() = enumType.GetMember(valorEnum.ToString())
      Dim enumValueMemberInfo = memberInfos(0)
      ' Passing False means inherited attributes are not searched; only attributes declared on the
      ' member itself count.
      Dim attributos() As Object = enumValueMemberInfo.GetCustomAttributes(GetType(T), False)
      ' When several attributes match, only the first is returned; when none match, the result is
      ' Nothing.
      Return If(attributos.Length > 0, CType(attributos(0), T), Nothing)
   End Function

   Public Function ObterDescricaoDoEnum(valorEnum As [Enum]) As String
      Dim atributo = ObterAtributoEnumDoTipo(Of ComponentModel.DescriptionAttribute)(valorEnum)
      ' Every member of the two enums here has a Description, so atributo is set for them; a value
      ' without one gives Nothing, and this line throws NullReferenceException.
      Return atributo.Description
   End Function


End Module
