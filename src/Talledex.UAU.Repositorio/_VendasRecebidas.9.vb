' Holds the column names of the sales table for a SqlClientEntity-derived data class. The
' ColumnNames class keeps one string constant per column, and code elsewhere reaches columns
' through these constants. The nested VendasRecebidasColumnNames class is partial and has no
' members here. The outer class is MustInherit and Partial, so it cannot be created directly: a
' derived class must be used, and other Partial declarations can add members to it.
Partial Public MustInherit Class _VendasRecebidas
  Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " VendasRecebidasColumnNames inner class. Used for Intellisense support. "
  Partial Public Class VendasRecebidasColumnNames
  End Class
#End Region

  ''' <summary>
  ''' Keeps this nested class out of COM type libraries even if the assembly is exposed to COM. It
  ''' has no effect on .NET callers.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)> _
  Public Class ColumnNames
      ''' <summary>
      ''' Each value must match the column name in the sales table exactly, since other code
      ''' reaches columns through these strings. These are Const, so the compiler copies each
      ''' value into every assembly that uses it. After changing a value, rebuild those assemblies
      ''' or they keep the old name.
      ''' </summary>
      Public Const Empresa_vrec As String = "Empresa_vrec"
      ''' <summary>
      ''' The suffix is spelled three ways (_vrec, _Vrec, _VRec), and the constant names copy it.
      ''' Renaming a constant to make the case uniform breaks every caller that uses the old name,
      ''' so leave the names as they are.
      ''' </summary>
      Public Const Num_VRec As String = "Num_VRec"
      ''' <summary>
      ''' From here on, each value repeats its constant's name character for character, including
      ''' case. Keep that match when adding a column so a reader can tell from the constant which
      ''' exact string is sent.
      ''' </summary>
      Public Const Obra_VRec As String = "Obra_VRec"
      Public Const Contrato_VRec As String = "Contrato_VRec"
      Public Const Vendedor_VRec As String = "Vendedor_VRec"
      Public Const Cliente_VRec As String = "Cliente_VRec"
      ''' <summary>
      ''' The names in this run all end in "_VRec" with a capital R. Copying one of these lines for
      ''' a new column carries that case into the value, which is right only if the new column is
      ''' spelled the same way.
      ''' </summary>
      Public Const ValorTot_VRec As String = "ValorTot_VRec"
      Public Const Juros_VRec As String = "Juros_VRec"
      Public Const Multa_VRec As String = "Multa_VRec"
      Public Const Desconto_VRec As String = "Desconto_VRec"
      Public Const User_VRec As String = "User_VRec"
      Public Const IntExt_VRec As String = "IntExt_VRec"
      Public Const Data_VRec As String = "Data_VRec"
      Public Const Status_VRec As String = "Status_VRec"
      Public Const UserStatus_VRec As String = "UserStatus_VRec"
      Public Const Acrescimo_VRec As String = "Acrescimo_VRec"
      Public Const PlanoIndexador_VRec As String = "PlanoIndexador_VRec"
      Public Const JurContrato_VRec As String = "JurContrato_VRec"
      Public Const Adiantamento_VRec As String = "Adiantamento_VRec"
      Public Const StatusEscritura_VRec As String = "StatusEscritura_VRec"
      Public Const StatusCobranca_VRec As String = "StatusCobranca_VRec"
      Public Const VlrCorretagem_VRec As String = "VlrCorretagem_VRec"
      Public Const VlrLiberarCorretor_VRec As String = "VlrLiberarCorretor_VRec"
      Public Const ReajusteAnual_VRec As String = "ReajusteAnual_VRec"
      Public Const GerarResiduo_VRec As String = "GerarResiduo_VRec"
      Public Const CarenciaAtraso_VRec As String = "CarenciaAtraso_VRec"
      Public Const RetroagirIdx_VRec As String = "RetroagirIdx_VRec"
      ''' <summary>
      ''' DataBaseResiduo_Vrec breaks from the "_VRec" spelling of its neighbours. Keep it as
      ''' written, because the string must match the column and not the lines around it.
      ''' </summary>
      Public Const DataBaseResiduo_Vrec As String = "DataBaseResiduo_Vrec"
      Public Const CorrecaoAtr_VRec As String = "CorrecaoAtr_VRec"
      Public Const CorrecaoProRata_VRec As String = "CorrecaoProRata_VRec"
      Public Const Anexos_Vrec As String = "Anexos_Vrec"
      Public Const DataCessao_Vrec As String = "DataCessao_Vrec"
      Public Const DataCancel_Vrec As String = "DataCancel_Vrec"
      Public Const CodDvg_Vrec As String = "CodDvg_Vrec"
      Public Const NumFin_Vrec As String = "NumFin_Vrec"
      Public Const AniversarioContr_Vrec As String = "AniversarioContr_Vrec"
      Public Const CobrarTaxaBol_Vrec As String = "CobrarTaxaBol_Vrec"
      Public Const DataCad_Vrec As String = "DataCad_Vrec"
      Public Const AlmoxCentral_Vrec As String = "AlmoxCentral_Vrec"
      Public Const ObraFiscal_Vrec As String = "ObraFiscal_Vrec"
      Public Const TipoVenda_VRec As String = "TipoVenda_VRec"
      Public Const DiaRepasse_VRec As String = "DiaRepasse_VRec"
      ''' <summary>
      ''' This line and ValProvisaoLongo_VRec form a pair that differs in suffix case as well as in
      ''' Curto or Longo. Making one by copying the other needs both parts edited.
      ''' </summary>
      Public Const ValProvisaoCurto_Vrec As String = "ValProvisaoCurto_Vrec"
      Public Const ValProvisaoLongo_VRec As String = "ValProvisaoLongo_VRec"
      ''' <summary>
      ''' CapProvisaoCurto_Vrec and CapProvisaoLongo_Vrec share the "_Vrec" suffix, unlike the
      ''' ValProvisao pair just above.
      ''' </summary>
      Public Const CapProvisaoCurto_Vrec As String = "CapProvisaoCurto_Vrec"
      Public Const CapProvisaoLongo_Vrec As String = "CapProvisaoLongo_Vrec"
      Public Const CarenciaAtrasoCorrecao_Vrec As String = "CarenciaAtrasoCorrecao_Vrec"
      Public Const AntecipaCorrecao_Vrec As String = "AntecipaCorrecao_Vrec"
      Public Const CobrarJurosRecPosChave_Vrec As String = "CobrarJurosRecPosChave_Vrec"
      Public Const DataIniContrato_Vrec As String = "DataIniContrato_Vrec"
      Public Const DataFimContrato_Vrec As String = "DataFimContrato_Vrec"
      ''' <summary>
      ''' TipoFianca_vrec through ValFianca_vrec are six columns sharing "Fianca". The three Txt
      ''' constants differ only in their digit, so a typo there points at a different column of the
      ''' same table.
      ''' </summary>
      Public Const TipoFianca_vrec As String = "TipoFianca_vrec"
      Public Const Txt1Fianca_vrec As String = "Txt1Fianca_vrec"
      Public Const Txt2Fianca_vrec As String = "Txt2Fianca_vrec"
      Public Const Txt3Fianca_vrec As String = "Txt3Fianca_vrec"
      Public Const DataFianca_vrec As String = "DataFianca_vrec"
      Public Const ValFianca_vrec As String = "ValFianca_vrec"
      ''' <summary>
      ''' The four SegIncendio columns use the lower-case "_vrec" suffix, as does the Fianca group
      ''' before them.
      ''' </summary>
      Public Const NomeSegIncendio_vrec As String = "NomeSegIncendio_vrec"
      Public Const ApoliceSegIncendio_vrec As String = "ApoliceSegIncendio_vrec"
      Public Const ValSegIncendio_vrec As String = "ValSegIncendio_vrec"
      Public Const DataVencSegIncendio_vrec As String = "DataVencSegIncendio_vrec"
      Public Const MultaFracionada_Vrec As String = "MultaFracionada_Vrec"
      Public Const AntecipaJurosLinear_vrec As String = "AntecipaJurosLinear_vrec"
      Public Const ValDescontoImposto_vrec As String = "ValDescontoImposto_vrec"
      Public Const PeriodoMesReajuste_vrec As String = "PeriodoMesReajuste_vrec"
      ''' <summary>
      ''' HistLanc_vrec is a leading substring of the next two names. Each constant holds the full
      ''' column name and must be passed whole.
      ''' </summary>
      Public Const HistLanc_vrec As String = "HistLanc_vrec"
      Public Const HistLancRec_vrec As String = "HistLancRec_vrec"
      Public Const HistLancJurosCorrecao_vrec As String = "HistLancJurosCorrecao_vrec"
      Public Const ZerarCorrecaoNegativa_vrec As String = "ZerarCorrecaoNegativa_vrec"
      Public Const JuroAtrasoMensal_vrec As String = "JuroAtrasoMensal_vrec"
      Public Const CorrecaoCrescente_VRec As String = "CorrecaoCrescente_VRec"
      Public Const SPEDPisCofins_vrec As String = "SPEDPisCofins_vrec"
      Public Const CorrecaoAtrasoPerson_vrec As String = "CorrecaoAtrasoPerson_vrec"
      Public Const ContratoCEF_vrec As String = "ContratoCEF_vrec"
      Public Const Atividade_vrec As String = "Atividade_vrec"
      ''' <summary>
      ''' ValProvisaoCurtoBaixa_vrec through CapProvisaoLongoBaixa_vrec add a Baixa or Cessao part
      ''' to the provisao names above. Unlike those names, all six use the lower-case "_vrec"
      ''' suffix.
      ''' </summary>
      Public Const ValProvisaoCurtoBaixa_vrec As String = "ValProvisaoCurtoBaixa_vrec"
      Public Const ValProvisaoLongoBaixa_vrec As String = "ValProvisaoLongoBaixa_vrec"
      Public Const ValProvisaoCurtoCessao_vrec As String = "ValProvisaoCurtoCessao_vrec"
      Public Const ValProvisaoLongoCessao_vrec As String = "ValProvisaoLongoCessao_vrec"
      Public Const CapProvisaoCurtoBaixa_vrec As String = "CapProvisaoCurtoBaixa_vrec"
      Public Const CapProvisaoLongoBaixa_vrec As String = "CapProvisaoLongoBaixa_vrec"
      ''' <summary>
      ''' HistLancBaixaProvisao_vrec is a separate column from the HistLanc group above, even though
      ''' its name starts the same way.
      ''' </summary>
      Public Const HistLancBaixaProvisao_vrec As String = "HistLancBaixaProvisao_vrec"
      Public Const Validador_vrec As String = "Validador_vrec"
      Public Const JurosAnual_vrec As String = "JurosAnual_vrec"
      Public Const PeriodoMesJuros_vrec As String = "PeriodoMesJuros_vrec"
      Public Const ValPrestServico_vrec As String = "ValPrestServico_vrec"
      Public Const AnteciparCorrecaoProxPer_vrec As String = "AnteciparCorrecaoProxPer_vrec"
      ''' <summary>
      ''' RET_vrec is in capitals before its suffix, and the value keeps that case.
      ''' </summary>
      Public Const RET_vrec As String = "RET_vrec"
      Public Const NumRet_vrec As String = "NumRet_vrec"
      Public Const NumCsf_vrec As String = "NumCsf_vrec"
      ''' <summary>
      ''' No member of ColumnNames lists these constants, so each new column needs its own Const
      ''' line added to this class.
      ''' </summary>
      Public Const UtilizarDescUltimaParc_vrec As String = "UtilizarDescUltimaParc_vrec"
  End Class

End Class
