' Supplies join conditions for columns of the ItensNotaFiscalProduto table, as part of a partial
' data-access class built on SqlClientEntity. Each JoinClause getter fetches a JoinCondition from
' TearOff once and keeps it in its own backing field, so later reads hand back that same object.
' The nested TearOffJoinParameter wraps one JoinParameter. For each of its columns, it returns the
' condition already held under the column's name, or it builds a new equality condition and
' registers it. The JoinParameter's JoinConditions collection is therefore the state shared across
' calls. No call order is required: any getter may be read first, and reading a
' TearOffJoinParameter getter is itself what adds that column's condition.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalProduto
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Join Clauses"
	Partial Public Class JoinClause
		''' <summary>
		''' Returns the JoinCondition for OrigemProduto_infp held by this JoinClause. JoinCondition
		''' is a reference type, so any change a caller makes to the returned object is seen by
		''' every later read of this property until the backing field is reset.
		''' </summary>
		Public ReadOnly Property OrigemProduto_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				' Only a field that is still Nothing triggers a fetch. Once it holds a
				' condition, TearOff is not asked again for this column for as long as this
				' JoinClause lives, or until ClearJoinConditions resets the field.
				If Me._OrigemProduto_infp_J Is Nothing Then Me._OrigemProduto_infp_J = Me.TearOff.OrigemProduto_infp
				' The cached field is returned, not TearOff's answer directly. If TearOff gave
				' back Nothing, the field stays Nothing, so the next read asks TearOff again
				' instead of caching the empty result.
				Return Me._OrigemProduto_infp_J
			End Get
		End Property

		''' <summary>
		''' Each property keeps its own backing field, so reading this one neither fills nor resets
		''' the field of OrigemProduto_infp or of any other column.
		''' </summary>
		Public ReadOnly Property PorcCreditoSimplesNacional_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				' Worked trace: the first read finds _PorcCreditoSimplesNacional_infp_J as
				' Nothing, calls TearOff.PorcCreditoSimplesNacional_infp once and stores the
				' result. A second read skips TearOff and returns that stored instance.
				If Me._PorcCreditoSimplesNacional_infp_J Is Nothing Then Me._PorcCreditoSimplesNacional_infp_J = Me.TearOff.PorcCreditoSimplesNacional_infp
				Return Me._PorcCreditoSimplesNacional_infp_J
			End Get
		End Property

		''' <summary>
		''' The property name, the backing field and the TearOff member all carry the same stem,
		''' ValCreditoSimplesNacional_infp. Renaming one means renaming all three together.
		''' </summary>
		Public ReadOnly Property ValCreditoSimplesNacional_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValCreditoSimplesNacional_infp_J Is Nothing Then Me._ValCreditoSimplesNacional_infp_J = Me.TearOff.ValCreditoSimplesNacional_infp
				Return Me._ValCreditoSimplesNacional_infp_J
			End Get
		End Property

		''' <summary>
		''' The Frete, Seguro and DespAcess getters that follow each come as a set of four: Base,
		''' plain, Outras and Isenta. Every one runs the same check, fetch and return steps against
		''' its own field.
		''' </summary>
		Public ReadOnly Property ValBaseIPIFrete_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValBaseIPIFrete_infp_J Is Nothing Then Me._ValBaseIPIFrete_infp_J = Me.TearOff.ValBaseIPIFrete_infp
				Return Me._ValBaseIPIFrete_infp_J
			End Get
		End Property

		Public ReadOnly Property ValIPIFrete_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIPIFrete_infp_J Is Nothing Then Me._ValIPIFrete_infp_J = Me.TearOff.ValIPIFrete_infp
				Return Me._ValIPIFrete_infp_J
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPIFrete_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValOutrasIPIFrete_infp_J Is Nothing Then Me._ValOutrasIPIFrete_infp_J = Me.TearOff.ValOutrasIPIFrete_infp
				Return Me._ValOutrasIPIFrete_infp_J
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPIFrete_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIsentaIPIFrete_infp_J Is Nothing Then Me._ValIsentaIPIFrete_infp_J = Me.TearOff.ValIsentaIPIFrete_infp
				Return Me._ValIsentaIPIFrete_infp_J
			End Get
		End Property

		''' <summary>
		''' Start of the Seguro set. Like the Frete set above, each of its four getters stops
		''' calling TearOff once it has stored a non-Nothing result for this JoinClause.
		''' </summary>
		Public ReadOnly Property ValBaseIPISeguro_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValBaseIPISeguro_infp_J Is Nothing Then Me._ValBaseIPISeguro_infp_J = Me.TearOff.ValBaseIPISeguro_infp
				Return Me._ValBaseIPISeguro_infp_J
			End Get
		End Property

		Public ReadOnly Property ValIPISeguro_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIPISeguro_infp_J Is Nothing Then Me._ValIPISeguro_infp_J = Me.TearOff.ValIPISeguro_infp
				Return Me._ValIPISeguro_infp_J
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPISeguro_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValOutrasIPISeguro_infp_J Is Nothing Then Me._ValOutrasIPISeguro_infp_J = Me.TearOff.ValOutrasIPISeguro_infp
				Return Me._ValOutrasIPISeguro_infp_J
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPISeguro_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIsentaIPISeguro_infp_J Is Nothing Then Me._ValIsentaIPISeguro_infp_J = Me.TearOff.ValIsentaIPISeguro_infp
				Return Me._ValIsentaIPISeguro_infp_J
			End Get
		End Property

		''' <summary>
		''' Start of the DespAcess set, the third group of four, laid out the same way as the Frete
		''' and Seguro groups.
		''' </summary>
		Public ReadOnly Property ValBaseIPIDespAcess_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValBaseIPIDespAcess_infp_J Is Nothing Then Me._ValBaseIPIDespAcess_infp_J = Me.TearOff.ValBaseIPIDespAcess_infp
				Return Me._ValBaseIPIDespAcess_infp_J
			End Get
		End Property

		Public ReadOnly Property ValIPIDespAcess_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIPIDespAcess_infp_J Is Nothing Then Me._ValIPIDespAcess_infp_J = Me.TearOff.ValIPIDespAcess_infp
				Return Me._ValIPIDespAcess_infp_J
			End Get
		End Property

		Public ReadOnly Property ValOutrasIPIDespAcess_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValOutrasIPIDespAcess_infp_J Is Nothing Then Me._ValOutrasIPIDespAcess_infp_J = Me.TearOff.ValOutrasIPIDespAcess_infp
				Return Me._ValOutrasIPIDespAcess_infp_J
			End Get
		End Property

		Public ReadOnly Property ValIsentaIPIDespAcess_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIsentaIPIDespAcess_infp_J Is Nothing Then Me._ValIsentaIPIDespAcess_infp_J = Me.TearOff.ValIsentaIPIDespAcess_infp
				Return Me._ValIsentaIPIDespAcess_infp_J
			End Get
		End Property

		''' <summary>
		''' The four ValTot getters (Base, IPI, Outras, Isenta) are separate columns with separate
		''' cached conditions. Nothing here combines them with the Frete, Seguro or DespAcess
		''' getters.
		''' </summary>
		Public ReadOnly Property ValTotBaseIPI_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValTotBaseIPI_infp_J Is Nothing Then Me._ValTotBaseIPI_infp_J = Me.TearOff.ValTotBaseIPI_infp
				Return Me._ValTotBaseIPI_infp_J
			End Get
		End Property

		Public ReadOnly Property ValTotIPI_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValTotIPI_infp_J Is Nothing Then Me._ValTotIPI_infp_J = Me.TearOff.ValTotIPI_infp
				Return Me._ValTotIPI_infp_J
			End Get
		End Property

		Public ReadOnly Property ValTotOutrasIPI_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValTotOutrasIPI_infp_J Is Nothing Then Me._ValTotOutrasIPI_infp_J = Me.TearOff.ValTotOutrasIPI_infp
				Return Me._ValTotOutrasIPI_infp_J
			End Get
		End Property

		Public ReadOnly Property ValTotIsentaIPI_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValTotIsentaIPI_infp_J Is Nothing Then Me._ValTotIsentaIPI_infp_J = Me.TearOff.ValTotIsentaIPI_infp
				Return Me._ValTotIsentaIPI_infp_J
			End Get
		End Property

		''' <summary>
		''' NumMscPlc_infp, AnoPlc_infp and ContaPlc_infp are three independent conditions. Reading
		''' one does not fetch the others, so each must be read on its own before TearOff is asked
		''' for it.
		''' </summary>
		Public ReadOnly Property NumMscPlc_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumMscPlc_infp_J Is Nothing Then Me._NumMscPlc_infp_J = Me.TearOff.NumMscPlc_infp
				Return Me._NumMscPlc_infp_J
			End Get
		End Property

		Public ReadOnly Property AnoPlc_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._AnoPlc_infp_J Is Nothing Then Me._AnoPlc_infp_J = Me.TearOff.AnoPlc_infp
				Return Me._AnoPlc_infp_J
			End Get
		End Property

		Public ReadOnly Property ContaPlc_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ContaPlc_infp_J Is Nothing Then Me._ContaPlc_infp_J = Me.TearOff.ContaPlc_infp
				Return Me._ContaPlc_infp_J
			End Get
		End Property

		''' <summary>
		''' The ICMS getters from here through ValCMSDesonerado_infp follow the same lazy pattern.
		''' The ValCMSDesonerado_infp stem is used exactly as spelled in both the field and the
		''' TearOff member.
		''' </summary>
		Public ReadOnly Property PorcICMSInter_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcICMSInter_infp_J Is Nothing Then Me._PorcICMSInter_infp_J = Me.TearOff.PorcICMSInter_infp
				Return Me._PorcICMSInter_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcICMSUFDest_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcICMSUFDest_infp_J Is Nothing Then Me._PorcICMSUFDest_infp_J = Me.TearOff.PorcICMSUFDest_infp
				Return Me._PorcICMSUFDest_infp_J
			End Get
		End Property

		Public ReadOnly Property ValBaseICMSUFDest_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValBaseICMSUFDest_infp_J Is Nothing Then Me._ValBaseICMSUFDest_infp_J = Me.TearOff.ValBaseICMSUFDest_infp
				Return Me._ValBaseICMSUFDest_infp_J
			End Get
		End Property

		Public ReadOnly Property ValICMSUFDest_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValICMSUFDest_infp_J Is Nothing Then Me._ValICMSUFDest_infp_J = Me.TearOff.ValICMSUFDest_infp
				Return Me._ValICMSUFDest_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcICMSDiferido_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcICMSDiferido_infp_J Is Nothing Then Me._PorcICMSDiferido_infp_J = Me.TearOff.PorcICMSDiferido_infp
				Return Me._PorcICMSDiferido_infp_J
			End Get
		End Property

		Public ReadOnly Property ValICMSDiferido_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValICMSDiferido_infp_J Is Nothing Then Me._ValICMSDiferido_infp_J = Me.TearOff.ValICMSDiferido_infp
				Return Me._ValICMSDiferido_infp_J
			End Get
		End Property

		''' <summary>
		''' CodigoTbfi_infp is handled like every other column here: what gets cached is a
		''' JoinCondition object, not a value of the column.
		''' </summary>
		Public ReadOnly Property CodigoTbfi_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CodigoTbfi_infp_J Is Nothing Then Me._CodigoTbfi_infp_J = Me.TearOff.CodigoTbfi_infp
				Return Me._CodigoTbfi_infp_J
			End Get
		End Property

		Public ReadOnly Property ValCMSDesonerado_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValCMSDesonerado_infp_J Is Nothing Then Me._ValCMSDesonerado_infp_J = Me.TearOff.ValCMSDesonerado_infp
				Return Me._ValCMSDesonerado_infp_J
			End Get
		End Property

		''' <summary>
		''' Ten of the getters from here on have a Reg counterpart further below: STCBS, NumSTCBS,
		''' ClassTribCBS, NumCTCBS, PorcCBS, PorcIBSUF, PorcIBSMunicipio, ValCBS, ValIBSUF and
		''' ValIBSMunicipio. The two of a pair are distinct columns with distinct backing fields, so
		''' caching one leaves the other untouched.
		''' </summary>
		Public ReadOnly Property STCBS_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._STCBS_infp_J Is Nothing Then Me._STCBS_infp_J = Me.TearOff.STCBS_infp
				Return Me._STCBS_infp_J
			End Get
		End Property

		Public ReadOnly Property NumSTCBS_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumSTCBS_infp_J Is Nothing Then Me._NumSTCBS_infp_J = Me.TearOff.NumSTCBS_infp
				Return Me._NumSTCBS_infp_J
			End Get
		End Property

		Public ReadOnly Property ClassTribCBS_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ClassTribCBS_infp_J Is Nothing Then Me._ClassTribCBS_infp_J = Me.TearOff.ClassTribCBS_infp
				Return Me._ClassTribCBS_infp_J
			End Get
		End Property

		Public ReadOnly Property NumCTCBS_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumCTCBS_infp_J Is Nothing Then Me._NumCTCBS_infp_J = Me.TearOff.NumCTCBS_infp
				Return Me._NumCTCBS_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcCBS_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcCBS_infp_J Is Nothing Then Me._PorcCBS_infp_J = Me.TearOff.PorcCBS_infp
				Return Me._PorcCBS_infp_J
			End Get
		End Property

		''' <summary>
		''' PorcCBSEfetiva_infp and PorcCBS_infp are separate columns; caching one does not fill the
		''' other. The Efetiva getters have no Reg counterpart among these properties.
		''' </summary>
		Public ReadOnly Property PorcCBSEfetiva_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcCBSEfetiva_infp_J Is Nothing Then Me._PorcCBSEfetiva_infp_J = Me.TearOff.PorcCBSEfetiva_infp
				Return Me._PorcCBSEfetiva_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcIBSUF_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcIBSUF_infp_J Is Nothing Then Me._PorcIBSUF_infp_J = Me.TearOff.PorcIBSUF_infp
				Return Me._PorcIBSUF_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcIBSUFEfetiva_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcIBSUFEfetiva_infp_J Is Nothing Then Me._PorcIBSUFEfetiva_infp_J = Me.TearOff.PorcIBSUFEfetiva_infp
				Return Me._PorcIBSUFEfetiva_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipio_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcIBSMunicipio_infp_J Is Nothing Then Me._PorcIBSMunicipio_infp_J = Me.TearOff.PorcIBSMunicipio_infp
				Return Me._PorcIBSMunicipio_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipioEfetiva_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcIBSMunicipioEfetiva_infp_J Is Nothing Then Me._PorcIBSMunicipioEfetiva_infp_J = Me.TearOff.PorcIBSMunicipioEfetiva_infp
				Return Me._PorcIBSMunicipioEfetiva_infp_J
			End Get
		End Property

		''' <summary>
		''' ValBaseCBSIBS_infp is one column with one cached condition. There is no separate CBS or
		''' IBS version of it among these getters.
		''' </summary>
		Public ReadOnly Property ValBaseCBSIBS_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValBaseCBSIBS_infp_J Is Nothing Then Me._ValBaseCBSIBS_infp_J = Me.TearOff.ValBaseCBSIBS_infp
				Return Me._ValBaseCBSIBS_infp_J
			End Get
		End Property

		Public ReadOnly Property ValCBS_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValCBS_infp_J Is Nothing Then Me._ValCBS_infp_J = Me.TearOff.ValCBS_infp
				Return Me._ValCBS_infp_J
			End Get
		End Property

		Public ReadOnly Property ValIBSUF_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIBSUF_infp_J Is Nothing Then Me._ValIBSUF_infp_J = Me.TearOff.ValIBSUF_infp
				Return Me._ValIBSUF_infp_J
			End Get
		End Property

		Public ReadOnly Property ValIBSMunicipio_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIBSMunicipio_infp_J Is Nothing Then Me._ValIBSMunicipio_infp_J = Me.TearOff.ValIBSMunicipio_infp
				Return Me._ValIBSMunicipio_infp_J
			End Get
		End Property

		''' <summary>
		''' PorcentReducaoCBS_infp and PorcentReducaoIBS_infp each cache their own condition and,
		''' like the Efetiva getters, have no Reg counterpart here.
		''' </summary>
		Public ReadOnly Property PorcentReducaoCBS_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcentReducaoCBS_infp_J Is Nothing Then Me._PorcentReducaoCBS_infp_J = Me.TearOff.PorcentReducaoCBS_infp
				Return Me._PorcentReducaoCBS_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcentReducaoIBS_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcentReducaoIBS_infp_J Is Nothing Then Me._PorcentReducaoIBS_infp_J = Me.TearOff.PorcentReducaoIBS_infp
				Return Me._PorcentReducaoIBS_infp_J
			End Get
		End Property

		''' <summary>
		''' The Reg getters run to the end of JoinClause under the same fetch-once rule. Their stems
		''' differ from the plain ones only by the Reg suffix, so swapping STCBS_infp for
		''' STCBSReg_infp would join on the wrong column without any error.
		''' </summary>
		Public ReadOnly Property STCBSReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._STCBSReg_infp_J Is Nothing Then Me._STCBSReg_infp_J = Me.TearOff.STCBSReg_infp
				Return Me._STCBSReg_infp_J
			End Get
		End Property

		Public ReadOnly Property NumSTCBSReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumSTCBSReg_infp_J Is Nothing Then Me._NumSTCBSReg_infp_J = Me.TearOff.NumSTCBSReg_infp
				Return Me._NumSTCBSReg_infp_J
			End Get
		End Property

		Public ReadOnly Property ClassTribCBSReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ClassTribCBSReg_infp_J Is Nothing Then Me._ClassTribCBSReg_infp_J = Me.TearOff.ClassTribCBSReg_infp
				Return Me._ClassTribCBSReg_infp_J
			End Get
		End Property

		Public ReadOnly Property NumCTCBSReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumCTCBSReg_infp_J Is Nothing Then Me._NumCTCBSReg_infp_J = Me.TearOff.NumCTCBSReg_infp
				Return Me._NumCTCBSReg_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcCBSReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcCBSReg_infp_J Is Nothing Then Me._PorcCBSReg_infp_J = Me.TearOff.PorcCBSReg_infp
				Return Me._PorcCBSReg_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcIBSUFReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcIBSUFReg_infp_J Is Nothing Then Me._PorcIBSUFReg_infp_J = Me.TearOff.PorcIBSUFReg_infp
				Return Me._PorcIBSUFReg_infp_J
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipioReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._PorcIBSMunicipioReg_infp_J Is Nothing Then Me._PorcIBSMunicipioReg_infp_J = Me.TearOff.PorcIBSMunicipioReg_infp
				Return Me._PorcIBSMunicipioReg_infp_J
			End Get
		End Property

		Public ReadOnly Property ValCBSReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValCBSReg_infp_J Is Nothing Then Me._ValCBSReg_infp_J = Me.TearOff.ValCBSReg_infp
				Return Me._ValCBSReg_infp_J
			End Get
		End Property

		Public ReadOnly Property ValIBSUFReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIBSUFReg_infp_J Is Nothing Then Me._ValIBSUFReg_infp_J = Me.TearOff.ValIBSUFReg_infp
				Return Me._ValIBSUFReg_infp_J
			End Get
		End Property

		''' <summary>
		''' Last JoinClause getter. Adding a column means a new property, a new backing field with
		''' the _J suffix, and a TearOff member with the same stem.
		''' </summary>
		Public ReadOnly Property ValIBSMunicipioReg_infp() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._ValIBSMunicipioReg_infp_J Is Nothing Then Me._ValIBSMunicipioReg_infp_J = Me.TearOff.ValIBSMunicipioReg_infp
				Return Me._ValIBSMunicipioReg_infp_J
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffJoinParameter

			''' <summary>
			''' This field is the only state of the wrapper. The conditions themselves live in the
			''' JoinParameter's JoinConditions, so two wrappers built on the same JoinParameter see
			''' and add to one shared set.
			''' </summary>
			Private _clause As JoinParameter
			''' <summary>
			''' Stores the clause without checking it. A Nothing clause is accepted here and fails
			''' only when a getter first reads _clause.JoinConditions.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Worked trace: on an empty JoinConditions, ContainsKey is False, so a new condition
			''' is built and added, and the count goes from 0 to 1. A second read finds the key and
			''' returns that same object, and the count stays at 1.
			''' </summary>
			Public ReadOnly Property Empresa_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The key is tested and then read through the indexer: two lookups on the same
					' literal. This literal and the first constructor argument below are
					' identical, so keep them the same when editing, because this check is what
					' stops a second condition being built for the column.
					If (Me._clause.JoinConditions.ContainsKey("Empresa_infp")) Then
						where = Me._clause.JoinConditions("Empresa_infp")
					Else
						' The new condition tests equality against the column's entry in
						' _ItensNotaFiscalProduto.Parameters and is tagged with the table name
						' ItensNotaFiscalProduto. The remaining arguments are the same for every
						' column in this class.
						where = New JoinCondition("Empresa_infp", _ItensNotaFiscalProduto.Parameters.Empresa_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						' Handing the condition to the wrapped JoinParameter is what the next read
						' relies on to take the ContainsKey branch instead of building a new one.
						Me._clause.AddJoinCondition(where)
					End If
					' Either branch returns a condition the clause already held, or one it has
					' just been given through AddJoinCondition.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-or-create steps as Empresa_infp, here for NumNf_infp. The returned
			''' object is shared, so an edit by one caller is seen by every other reader of this
			''' column on the same clause.
			''' </summary>
			Public ReadOnly Property NumNf_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("NumNf_infp")) Then
						where = Me._clause.JoinConditions("NumNf_infp")
					Else
						where = New JoinCondition("NumNf_infp", _ItensNotaFiscalProduto.Parameters.NumNf_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Num_infp and NumNf_infp are different keys, so each gets its own condition even
			''' though the names are close.
			''' </summary>
			Public ReadOnly Property Num_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("Num_infp")) Then
						where = Me._clause.JoinConditions("Num_infp")
					Else
						where = New JoinCondition("Num_infp", _ItensNotaFiscalProduto.Parameters.Num_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading NumProd_infp adds a condition to the clause the first time it is read, so
			''' merely inspecting this property changes the clause.
			''' </summary>
			Public ReadOnly Property NumProd_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("NumProd_infp")) Then
						where = Me._clause.JoinConditions("NumProd_infp")
					Else
						where = New JoinCondition("NumProd_infp", _ItensNotaFiscalProduto.Parameters.NumProd_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' DescrProd_infp gets an equality condition like every other column here; no getter in
			''' this class picks a different operand.
			''' </summary>
			Public ReadOnly Property DescrProd_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("DescrProd_infp")) Then
						where = Me._clause.JoinConditions("DescrProd_infp")
					Else
						where = New JoinCondition("DescrProd_infp", _ItensNotaFiscalProduto.Parameters.DescrProd_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("Unid_infp")) Then
						where = Me._clause.JoinConditions("Unid_infp")
					Else
						where = New JoinCondition("Unid_infp", _ItensNotaFiscalProduto.Parameters.Unid_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' A read that finds the key never touches Parameters.Qtde_infp. The Parameters entry
			''' is consulted only when the condition is first created.
			''' </summary>
			Public ReadOnly Property Qtde_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("Qtde_infp")) Then
						where = Me._clause.JoinConditions("Qtde_infp")
					Else
						where = New JoinCondition("Qtde_infp", _ItensNotaFiscalProduto.Parameters.Qtde_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValUnit_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("ValUnit_infp")) Then
						where = Me._clause.JoinConditions("ValUnit_infp")
					Else
						where = New JoinCondition("ValUnit_infp", _ItensNotaFiscalProduto.Parameters.ValUnit_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDescProd_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("PorcDescProd_infp")) Then
						where = Me._clause.JoinConditions("PorcDescProd_infp")
					Else
						where = New JoinCondition("PorcDescProd_infp", _ItensNotaFiscalProduto.Parameters.PorcDescProd_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' No value to compare against is supplied here. The getter supplies only the column
			''' name, its Parameters entry and the equality operand.
			''' </summary>
			Public ReadOnly Property ValTotProd_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("ValTotProd_infp")) Then
						where = Me._clause.JoinConditions("ValTotProd_infp")
					Else
						where = New JoinCondition("ValTotProd_infp", _ItensNotaFiscalProduto.Parameters.ValTotProd_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIPI_Infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("PorcIPI_Infp")) Then
						where = Me._clause.JoinConditions("PorcIPI_Infp")
					Else
						where = New JoinCondition("PorcIPI_Infp", _ItensNotaFiscalProduto.Parameters.PorcIPI_Infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' ValIpi_infp uses a lower-case pi, unlike PorcIPI_Infp above; use each name exactly
			''' as written.
			''' </summary>
			Public ReadOnly Property ValIpi_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("ValIpi_infp")) Then
						where = Me._clause.JoinConditions("ValIpi_infp")
					Else
						where = New JoinCondition("ValIpi_infp", _ItensNotaFiscalProduto.Parameters.ValIpi_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' IpiIncideICMS_infp gets the same equality condition as the other columns; the
			''' getters make no distinction between columns.
			''' </summary>
			Public ReadOnly Property IpiIncideICMS_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("IpiIncideICMS_infp")) Then
						where = Me._clause.JoinConditions("IpiIncideICMS_infp")
					Else
						where = New JoinCondition("IpiIncideICMS_infp", _ItensNotaFiscalProduto.Parameters.IpiIncideICMS_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' PorcICMS_Infp, PorcReduc_Infp and ValBaseIcms_Infp share the capital-I suffix, while
			''' ValIcmsProd_infp below goes back to the lower-case form.
			''' </summary>
			Public ReadOnly Property PorcICMS_Infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("PorcICMS_Infp")) Then
						where = Me._clause.JoinConditions("PorcICMS_Infp")
					Else
						where = New JoinCondition("PorcICMS_Infp", _ItensNotaFiscalProduto.Parameters.PorcICMS_Infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcReduc_Infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("PorcReduc_Infp")) Then
						where = Me._clause.JoinConditions("PorcReduc_Infp")
					Else
						where = New JoinCondition("PorcReduc_Infp", _ItensNotaFiscalProduto.Parameters.PorcReduc_Infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseIcms_Infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("ValBaseIcms_Infp")) Then
						where = Me._clause.JoinConditions("ValBaseIcms_Infp")
					Else
						where = New JoinCondition("ValBaseIcms_Infp", _ItensNotaFiscalProduto.Parameters.ValBaseIcms_Infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIcmsProd_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("ValIcmsProd_infp")) Then
						where = Me._clause.JoinConditions("ValIcmsProd_infp")
					Else
						where = New JoinCondition("ValIcmsProd_infp", _ItensNotaFiscalProduto.Parameters.ValIcmsProd_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' St_infp follows the same steps under its own key, so its condition is independent of
			''' every other column's.
			''' </summary>
			Public ReadOnly Property St_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("St_infp")) Then
						where = Me._clause.JoinConditions("St_infp")
					Else
						where = New JoinCondition("St_infp", _ItensNotaFiscalProduto.Parameters.St_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Last getter of the wrapper. A new column here needs the key literal, the constructor
			''' name and the Parameters member all written with one spelling.
			''' </summary>
			Public ReadOnly Property ClassFisc_infp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey("ClassFisc_infp")) Then
						where = Me._clause.JoinConditions("ClassFisc_infp")
					Else
						where = New JoinCondition("ClassFisc_infp", _ItensNotaFiscalProduto.Parameters.ClassFisc_infp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		End Class

	End Class

#End Region

End Class
