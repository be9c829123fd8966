' Declares the column-name string constants for the partial abstract entity
' _ItensNotaFiscalEntProduto, which is built on SqlClientEntity. Each constant's value is the same
' text as its identifier, so callers name a column through ColumnNames and get compile-time
' checking instead of a bare literal. The nested ItensNotaFiscalEntProductoColumnNames class is
' declared empty here. Option Strict Off applies to this whole file, so implicit narrowing
' conversions and late binding compile here.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity
	
	#Region "Classes Aninhadas ColumnNames"
	Partial Public Class ItensNotaFiscalEntProdutoColumnNames
		' ARQUIVO MANTIDO PARA CONTROLE. IMPLEMENTAÇÕES AGORA EXISTEM NO ARQUIVO / CLASSE  Entities/_ItensNotaFiscalEntProduto
	End Class
	
	''' <summary>
	''' ComVisible(False) keeps ColumnNames out of COM type exposure even when the assembly is
	''' COM-visible. Because the members are Const, their string values are compiled into every
	''' referencing assembly as literals. Changing a value therefore needs those assemblies rebuilt,
	''' or they keep using the old text.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' The identifier and the string must stay identical. Renaming only one of them makes a
		''' caller's ColumnNames reference point at a column name that no longer matches.
		''' </summary>
		Public Const Empresa_infep As String = "Empresa_infep"
		Public Const NumNfe_infep As String = "NumNfe_infep"
		Public Const Num_infep As String = "Num_infep"
		Public Const NumProd_infep As String = "NumProd_infep"
		Public Const DescrProd_infep As String = "DescrProd_infep"
		Public Const Unid_infep As String = "Unid_infep"
		Public Const Qtde_infep As String = "Qtde_infep"
		Public Const ValUnit_infep As String = "ValUnit_infep"
		Public Const PorcDescProd_infep As String = "PorcDescProd_infep"
		Public Const ValTotProd_infep As String = "ValTotProd_infep"
		Public Const PorcIPI_Infep As String = "PorcIPI_Infep"
		Public Const ValIpi_infep As String = "ValIpi_infep"
		Public Const IpiIncideICMS_infep As String = "IpiIncideICMS_infep"
		''' <summary>
		''' The ICMS group starts here and runs through ValIcmsProd_infep. Its casing is mixed too:
		''' ValBaseIcms_Infep differs from the later ValBaseICMS names.
		''' </summary>
		Public Const PorcICMS_Infep As String = "PorcICMS_Infep"
		Public Const PorcReduc_Infep As String = "PorcReduc_Infep"
		Public Const ValBaseIcms_Infep As String = "ValBaseIcms_Infep"
		Public Const ValIcmsProd_infep As String = "ValIcmsProd_infep"
		Public Const St_infep As String = "St_infep"
		Public Const ClassFisc_infep As String = "ClassFisc_infep"
		Public Const ValOutras_infep As String = "ValOutras_infep"
		Public Const ValIsenta_infep As String = "ValIsenta_infep"
		Public Const NCM_infep As String = "NCM_infep"
		Public Const CFOP_infep As String = "CFOP_infep"
		Public Const CreditaIPI_infep As String = "CreditaIPI_infep"
		Public Const PorcReducIPI_infep As String = "PorcReducIPI_infep"
		Public Const ValBaseIPI_infep As String = "ValBaseIPI_infep"
		Public Const ValOutrasIPI_infep As String = "ValOutrasIPI_infep"
		Public Const ValIsentaIPI_infep As String = "ValIsentaIPI_infep"
		''' <summary>
		''' ValFrete, ValSeguro and ValDespAcess each get their own breakdown below. That breakdown
		''' has four columns each: ValBaseICMS…, ValICMS…, ValOutras… and ValIsenta….
		''' </summary>
		Public Const ValFrete_infep As String = "ValFrete_infep"
		Public Const ValSeguro_infep As String = "ValSeguro_infep"
		Public Const ValDespAcess_infep As String = "ValDespAcess_infep"
		Public Const ValDesconto_infep As String = "ValDesconto_infep"
		''' <summary>
		''' The frete breakdown runs from this line to ValIsentaFrete. The seguro and despacess
		''' breakdowns that follow use the same four-column order.
		''' </summary>
		Public Const ValBaseICMSFrete_infep As String = "ValBaseICMSFrete_infep"
		Public Const ValICMSFrete_infep As String = "ValICMSFrete_infep"
		Public Const ValOutrasFrete_infep As String = "ValOutrasFrete_infep"
		Public Const ValIsentaFrete_infep As String = "ValIsentaFrete_infep"
		Public Const ValBaseICMSSeguro_infep As String = "ValBaseICMSSeguro_infep"
		Public Const ValICMSSeguro_infep As String = "ValICMSSeguro_infep"
		Public Const ValOutrasSeguro_infep As String = "ValOutrasSeguro_infep"
		Public Const ValIsentaSeguro_infep As String = "ValIsentaSeguro_infep"
		Public Const ValBaseICMSDespAcess_infep As String = "ValBaseICMSDespAcess_infep"
		Public Const ValICMSDespAcess_infep As String = "ValICMSDespAcess_infep"
		Public Const ValOutrasDespAcess_infep As String = "ValOutrasDespAcess_infep"
		Public Const ValIsentaDespAcess_infep As String = "ValIsentaDespAcess_infep"
		Public Const ValBaseICMSSub_infep As String = "ValBaseICMSSub_infep"
		Public Const ValICMSSub_infep As String = "ValICMSSub_infep"
		Public Const PorcICMSSub_infep As String = "PorcICMSSub_infep"
		Public Const Tipo_infep As String = "Tipo_infep"
		''' <summary>
		''' Several codes come in a Num-prefixed and an unprefixed pair, NumSTPis/STPis and
		''' NumSTCofins/STCofins. NumCSOSN/CSOSN and NumSTCBS/STCBS follow the same pattern, so both
		''' columns of a pair have to be handled together.
		''' </summary>
		Public Const NumSTPis_infep As String = "NumSTPis_infep"
		Public Const NumSTCofins_infep As String = "NumSTCofins_infep"
		''' <summary>
		''' PIS and COFINS each take three columns in the order base, percentage, value.
		''' </summary>
		Public Const ValBasePisCredito_infep As String = "ValBasePisCredito_infep"
		Public Const PorcPisCredito_infep As String = "PorcPisCredito_infep"
		Public Const ValPisCredito_infep As String = "ValPisCredito_infep"
		Public Const ValBaseCofinsCredito_infep As String = "ValBaseCofinsCredito_infep"
		Public Const PorcCofinsCredito_infep As String = "PorcCofinsCredito_infep"
		Public Const ValCofinsCredito_infep As String = "ValCofinsCredito_infep"
		Public Const NaturezaCredito_infep As String = "NaturezaCredito_infep"
		Public Const STPis_infep As String = "STPis_infep"
		Public Const STCofins_infep As String = "STCofins_infep"
		Public Const NumSTIcms_infep As String = "NumSTIcms_infep"
		Public Const ValTotBaseICMS_infep As String = "ValTotBaseICMS_infep"
		Public Const ValTotICMS_infep As String = "ValTotICMS_infep"
		Public Const ValTotOutras_infep As String = "ValTotOutras_infep"
		Public Const ValTotIsenta_infep As String = "ValTotIsenta_infep"
		Public Const CodigoEAN_infep As String = "CodigoEAN_infep"
		''' <summary>
		''' The ICMS substitution settings take their own Modalidade, PorcMargem and PorcReduc
		''' columns, separate from ModalidadeBaseICMS.
		''' </summary>
		Public Const ModalidadeBaseICMS_infep As String = "ModalidadeBaseICMS_infep"
		Public Const ModalidadeBaseICMSSub_infep As String = "ModalidadeBaseICMSSub_infep"
		Public Const PorcMargemICMSSub_infep As String = "PorcMargemICMSSub_infep"
		Public Const PorcReducICMSSub_infep As String = "PorcReducICMSSub_infep"
		Public Const StIPI_infep As String = "StIPI_infep"
		Public Const MotivoDesoneracaoICMS_infep As String = "MotivoDesoneracaoICMS_infep"
		Public Const CodNatOper_infep As String = "CodNatOper_infep"
		Public Const NumSTIpi_infep As String = "NumSTIpi_infep"
		Public Const NumApi_infep As String = "NumApi_infep"
		Public Const CEST_infep As String = "CEST_infep"
		Public Const NumCSOSN_infep As String = "NumCSOSN_infep"
		Public Const CSOSN_infep As String = "CSOSN_infep"
		Public Const OrigemProduto_infep As String = "OrigemProduto_infep"
		''' <summary>
		''' The Simples Nacional credit is stored as a percentage and a value pair.
		''' </summary>
		Public Const PorcCreditoSimplesNacional_infep As String = "PorcCreditoSimplesNacional_infep"
		Public Const ValCreditoSimplesNacional_infep As String = "ValCreditoSimplesNacional_infep"
		Public Const ValBaseIPIFrete_infep As String = "ValBaseIPIFrete_infep"
		Public Const ValIPIFrete_infep As String = "ValIPIFrete_infep"
		Public Const ValOutrasIPIFrete_infep As String = "ValOutrasIPIFrete_infep"
		Public Const ValIsentaIPIFrete_infep As String = "ValIsentaIPIFrete_infep"
		Public Const ValBaseIPISeguro_infep As String = "ValBaseIPISeguro_infep"
		Public Const ValIPISeguro_infep As String = "ValIPISeguro_infep"
		Public Const ValOutrasIPISeguro_infep As String = "ValOutrasIPISeguro_infep"
		Public Const ValIsentaIPISeguro_infep As String = "ValIsentaIPISeguro_infep"
		Public Const ValBaseIPIDespAcess_infep As String = "ValBaseIPIDespAcess_infep"
		Public Const ValIPIDespAcess_infep As String = "ValIPIDespAcess_infep"
		Public Const ValOutrasIPIDespAcess_infep As String = "ValOutrasIPIDespAcess_infep"
		Public Const ValIsentaIPIDespAcess_infep As String = "ValIsentaIPIDespAcess_infep"
		Public Const ValTotBaseIPI_infep As String = "ValTotBaseIPI_infep"
		Public Const ValTotIPI_infep As String = "ValTotIPI_infep"
		Public Const ValTotOutrasIPI_infep As String = "ValTotOutrasIPI_infep"
		Public Const ValTotIsentaIPI_infep As String = "ValTotIsentaIPI_infep"
		''' <summary>
		''' These three Plc columns form their own group, named NumMscPlc, AnoPlc and ContaPlc.
		''' </summary>
		Public Const NumMscPlc_infep As String = "NumMscPlc_infep"
		Public Const AnoPlc_infep As String = "AnoPlc_infep"
		Public Const ContaPlc_infep As String = "ContaPlc_infep"
		Public Const STCBS_infep As String = "STCBS_infep"
		Public Const NumSTCBS_infep As String = "NumSTCBS_infep"
		Public Const ClassTribCBS_infep As String = "ClassTribCBS_infep"
		Public Const NumCTCBS_infep As String = "NumCTCBS_infep"
		Public Const PorcCBS_infep As String = "PorcCBS_infep"
		Public Const PorcCBSEfetiva_infep As String = "PorcCBSEfetiva_infep"
		Public Const PorcIBSUF_infep As String = "PorcIBSUF_infep"
		Public Const PorcIBSUFEfetiva_infep As String = "PorcIBSUFEfetiva_infep"
		Public Const PorcIBSMunicipio_infep As String = "PorcIBSMunicipio_infep"
		Public Const PorcIBSMunicipioEfetiva_infep As String = "PorcIBSMunicipioEfetiva_infep"
		Public Const ValBaseCBSIBS_infep As String = "ValBaseCBSIBS_infep"
		Public Const ValCBS_infep As String = "ValCBS_infep"
		Public Const ValIBSUF_infep As String = "ValIBSUF_infep"
		Public Const ValIBSMunicipio_infep As String = "ValIBSMunicipio_infep"
		''' <summary>
		''' These two use the prefix "PorcentReducao", unlike the "PorcReduc" prefix used elsewhere
		''' in the class. A column name built from the other prefix would not match these strings.
		''' </summary>
		Public Const PorcentReducaoCBS_infep As String = "PorcentReducaoCBS_infep"
		Public Const PorcentReducaoIBS_infep As String = "PorcentReducaoIBS_infep"
	End Class
	#End Region
	
End Class
