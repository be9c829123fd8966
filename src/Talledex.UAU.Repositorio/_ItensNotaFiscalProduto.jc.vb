' Declares the private state of the nested JoinClause of _ItensNotaFiscalProduto: a JoinParameter,
' a TearOffJoinParameter and one JoinCondition field per column. The language leaves each of these
' at Nothing until some member assigns it. The Talledex.UAU.DAL import lets these types be written
' unqualified, and ComVisible(False) keeps the nested class out of COM exposure.
Imports System.Data.Common

Imports Talledex.UAU.DAL
#Region "JoinClause"
Partial Public MustInherit Class _ItensNotaFiscalProduto
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' Holds a single JoinParameter. It is Nothing until assigned, so any code reading it has
		''' to handle that case.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Starts as Nothing, like every other field here.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' 56 JoinCondition fields follow, each named after a column with a leading underscore and
		''' a _J suffix. The first 16, through _ValTotBaseIPI_infp_J, come before the names that the
		''' aggregate tear-offs cover.
		''' </summary>
		Private _OrigemProduto_infp_J As JoinCondition
		Private _PorcCreditoSimplesNacional_infp_J As JoinCondition
		Private _ValCreditoSimplesNacional_infp_J As JoinCondition
		Private _ValBaseIPIFrete_infp_J As JoinCondition
		Private _ValIPIFrete_infp_J As JoinCondition
		Private _ValOutrasIPIFrete_infp_J As JoinCondition
		Private _ValIsentaIPIFrete_infp_J As JoinCondition
		Private _ValBaseIPISeguro_infp_J As JoinCondition
		Private _ValIPISeguro_infp_J As JoinCondition
		Private _ValOutrasIPISeguro_infp_J As JoinCondition
		Private _ValIsentaIPISeguro_infp_J As JoinCondition
		Private _ValBaseIPIDespAcess_infp_J As JoinCondition
		Private _ValIPIDespAcess_infp_J As JoinCondition
		Private _ValOutrasIPIDespAcess_infp_J As JoinCondition
		Private _ValIsentaIPIDespAcess_infp_J As JoinCondition
		Private _ValTotBaseIPI_infp_J As JoinCondition
		''' <summary>
		''' From here to the end, the fields follow the same column order as the 40 aggregate
		''' tear-off properties. Adding a column at the same position in both places keeps the two
		''' lists easy to compare.
		''' </summary>
		Private _ValTotIPI_infp_J As JoinCondition
		Private _ValTotOutrasIPI_infp_J As JoinCondition
		Private _ValTotIsentaIPI_infp_J As JoinCondition
		Private _NumMscPlc_infp_J As JoinCondition
		Private _AnoPlc_infp_J As JoinCondition
		Private _ContaPlc_infp_J As JoinCondition
		Private _PorcICMSInter_infp_J As JoinCondition
		Private _PorcICMSUFDest_infp_J As JoinCondition
		Private _ValBaseICMSUFDest_infp_J As JoinCondition
		Private _ValICMSUFDest_infp_J As JoinCondition
		Private _PorcICMSDiferido_infp_J As JoinCondition
		Private _ValICMSDiferido_infp_J As JoinCondition
		Private _CodigoTbfi_infp_J As JoinCondition
		Private _ValCMSDesonerado_infp_J As JoinCondition
		Private _STCBS_infp_J As JoinCondition
		Private _NumSTCBS_infp_J As JoinCondition
		Private _ClassTribCBS_infp_J As JoinCondition
		Private _NumCTCBS_infp_J As JoinCondition
		Private _PorcCBS_infp_J As JoinCondition
		Private _PorcCBSEfetiva_infp_J As JoinCondition
		Private _PorcIBSUF_infp_J As JoinCondition
		Private _PorcIBSUFEfetiva_infp_J As JoinCondition
		Private _PorcIBSMunicipio_infp_J As JoinCondition
		Private _PorcIBSMunicipioEfetiva_infp_J As JoinCondition
		Private _ValBaseCBSIBS_infp_J As JoinCondition
		Private _ValCBS_infp_J As JoinCondition
		Private _ValIBSUF_infp_J As JoinCondition
		Private _ValIBSMunicipio_infp_J As JoinCondition
		Private _PorcentReducaoCBS_infp_J As JoinCondition
		Private _PorcentReducaoIBS_infp_J As JoinCondition
		Private _STCBSReg_infp_J As JoinCondition
		Private _NumSTCBSReg_infp_J As JoinCondition
		Private _ClassTribCBSReg_infp_J As JoinCondition
		Private _NumCTCBSReg_infp_J As JoinCondition
		Private _PorcCBSReg_infp_J As JoinCondition
		Private _PorcIBSUFReg_infp_J As JoinCondition
		Private _PorcIBSMunicipioReg_infp_J As JoinCondition
		Private _ValCBSReg_infp_J As JoinCondition
		Private _ValIBSUFReg_infp_J As JoinCondition
		Private _ValIBSMunicipioReg_infp_J As JoinCondition


	End Class


End Class
#End Region	
