' Declares part of the abstract _Parc_Proc entity, derived from SqlClientEntity, which holds a set
' of column-name string constants and a private container of Field properties. Code elsewhere in
' the class can name a column as ColumnNames.X instead of writing a literal string, so a
' misspelled reference fails at compile time rather than silently producing a wrong name. MyFields
' is private and nested, so only members of _Parc_Proc can reach its properties. Each of its
' properties has the same name as a ColumnNames constant.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Partial Public MustInherit Class _Parc_Proc
   Inherits SqlClientEntity
#Region "Class Data Reader"
   Partial Public Class Parc_ProcColumnNames
   End Class
#End Region

#Region "Data Maps"
   ''' <summary>
   ''' ComVisible(False) keeps this class out of any COM type library generated for the assembly,
   ''' while .NET callers still see it as a public nested class. Each constant's value is spelled
   ''' exactly like its identifier, so the identifier you read is the string that gets used.
   ''' </summary>
   <ComVisible(False)> Public Class ColumnNames
      ''' <summary>
      ''' Values keep their exact case. Empresa_proc ends in lowercase proc while Obra_Proc does
      ''' not. VB treats identifiers case-insensitively, but the string values remain different
      ''' wherever they are compared case-sensitively.
      ''' </summary>
      Public Const Empresa_proc As String = "Empresa_proc"
      Public Const Obra_Proc As String = "Obra_Proc"
      Public Const Num_Proc As String = "Num_Proc"
      Public Const NumParc_Proc As String = "NumParc_Proc"
      Public Const DtVencParc_Proc As String = "DtVencParc_Proc"
      Public Const DtPagParc_Proc As String = "DtPagParc_Proc"
      Public Const ValorParc_Proc As String = "ValorParc_Proc"
      Public Const ProvParc_Proc As String = "ProvParc_Proc"
      Public Const VlDocFisc_Proc As String = "VlDocFisc_Proc"
      ''' <summary>
      ''' StatusParc_proc, like BanContParc_proc and TipopagParc_proc, has a lowercase suffix in its
      ''' value. Renaming the identifier does not change the string, so to change the column name
      ''' you must edit the literal itself.
      ''' </summary>
      Public Const StatusParc_proc As String = "StatusParc_proc"
      Public Const BanContParc_proc As String = "BanContParc_proc"
      Public Const Conta_Proc As String = "Conta_Proc"
      Public Const TipopagParc_proc As String = "TipopagParc_proc"
      Public Const PrioParc_Proc As String = "PrioParc_Proc"
      Public Const UsrConfDt_Proc As String = "UsrConfDt_Proc"
      Public Const UsrConfVl_Proc As String = "UsrConfVl_Proc"
      Public Const UsrConfQdade_Proc As String = "UsrConfQdade_Proc"
      Public Const UsrConfEmiss_Proc As String = "UsrConfEmiss_Proc"
      Public Const Conf_Proc As String = "Conf_Proc"
      Public Const ConfEmissao_Proc As String = "ConfEmissao_Proc"
      Public Const TipoChq_Proc As String = "TipoChq_Proc"
      Public Const ChqNome_Proc As String = "ChqNome_Proc"
      Public Const AcrescParc_Proc As String = "AcrescParc_Proc"
      Public Const DescParc_Proc As String = "DescParc_Proc"
      Public Const DocEntreg_Proc As String = "DocEntreg_Proc"
      Public Const DataConfDt_Proc As String = "DataConfDt_Proc"
      Public Const DataConfVl_Proc As String = "DataConfVl_Proc"
      Public Const DataConfQdade_Proc As String = "DataConfQdade_Proc"
      Public Const CodigoBarra_Proc As String = "CodigoBarra_Proc"
      Public Const StatusBoleto_Proc As String = "StatusBoleto_Proc"
      Public Const Grupo_Proc As String = "Grupo_Proc"
      Public Const DocFiscal_Proc As String = "DocFiscal_Proc"
      Public Const ObsPag_Proc As String = "ObsPag_Proc"
      Public Const ObsEntreg_Proc As String = "ObsEntreg_Proc"
      Public Const DtDocFisc_Proc As String = "DtDocFisc_Proc"
      Public Const DtEnvio_Proc As String = "DtEnvio_Proc"
      Public Const AgCedente_Proc As String = "AgCedente_Proc"
      Public Const CodigoCedente_Proc As String = "CodigoCedente_Proc"
      Public Const NossoNumero_Proc As String = "NossoNumero_Proc"
      Public Const ObraFisc_Proc As String = "ObraFisc_Proc"
      Public Const EndEntr_Proc As String = "EndEntr_Proc"
      Public Const EndPag_Proc As String = "EndPag_Proc"
      Public Const NumReg_Proc As String = "NumReg_Proc"
      Public Const HistLanc_Proc As String = "HistLanc_Proc"
      Public Const CategMovFin_Proc As String = "CategMovFin_Proc"
      Public Const HistLancPago_Proc As String = "HistLancPago_Proc"
      Public Const ConvenioConta_Proc As String = "ConvenioConta_Proc"
      Public Const DataAprovEmissao_proc As String = "DataAprovEmissao_proc"
      Public Const UsrAprovEmissao_proc As String = "UsrAprovEmissao_proc"
      Public Const DataInicioCorrecao_Proc As String = "DataInicioCorrecao_Proc"
      Public Const IndiceReajuste_proc As String = "IndiceReajuste_proc"
      ''' <summary>
      ''' Long names such as EnviadoComoRiscoSacado_proc follow the same rule. The constant is only
      ''' a string and carries no type, width or nullability, so those properties have to come from
      ''' wherever the column is actually read.
      ''' </summary>
      Public Const EnviadoComoRiscoSacado_proc As String = "EnviadoComoRiscoSacado_proc"
      Public Const CodPesNovoBeneficiario_proc As String = "CodPesNovoBeneficiario_proc"
      Public Const PixCopiaCola_Proc As String = "PixCopiaCola_Proc"
      Public Const PixTxid_Proc As String = "PixTxid_Proc"

   End Class

#End Region

#Region "Data Structures"

   Partial Private Class MyFields

      ''' <summary>
      ''' Each property pairs with the ColumnNames constant of the same name; for example,
      ''' MyFields.Empresa_proc goes with ColumnNames.Empresa_proc. The properties are
      ''' auto-implemented, so assigning one does no validation or conversion.
      ''' </summary>
      Public Property Empresa_proc As Field
      Public Property Obra_Proc As Field
      Public Property Num_Proc As Field
      Public Property NumParc_Proc as Field
      Public Property DtVencParc_Proc as Field
      Public Property DtPagParc_Proc as Field
      Public Property ValorParc_Proc as Field
      Public Property ProvParc_Proc as Field
      Public Property VlDocFisc_Proc as Field
      Public Property StatusParc_proc as Field
      Public Property BanContParc_proc as Field
      Public Property Conta_Proc as Field
      Public Property TipopagParc_proc as Field
      Public Property PrioParc_Proc as Field
      Public Property UsrConfDt_Proc as Field
      Public Property UsrConfVl_Proc as Field
      Public Property UsrConfQdade_Proc as Field
      Public Property UsrConfEmiss_Proc as Field
      Public Property Conf_Proc as Field
      Public Property ConfEmissao_Proc as Field
      Public Property TipoChq_Proc as Field
      Public Property ChqNome_Proc as Field
      Public Property AcrescParc_Proc as Field
      Public Property DescParc_Proc as Field
      Public Property DocEntreg_Proc as Field
      Public Property DataConfDt_Proc as Field
      Public Property DataConfVl_Proc as Field
      Public Property DataConfQdade_Proc as Field
      Public Property CodigoBarra_Proc as Field
      Public Property StatusBoleto_Proc as Field
      Public Property Grupo_Proc as Field
      Public Property DocFiscal_Proc as Field
      Public Property ObsPag_Proc as Field
      Public Property ObsEntreg_Proc as Field
      Public Property DtDocFisc_Proc as Field
      Public Property DtEnvio_Proc as Field
      Public Property AgCedente_Proc as Field
      ''' <summary>
      ''' Here As is capitalised while neighbouring lines use as. VB keywords are case-insensitive,
      ''' so the difference has no effect on compilation.
      ''' </summary>
      Public Property CodigoCedente_Proc As Field
      Public Property NossoNumero_Proc as Field

   End Class

#End Region

End Class
