' Supplies lazily built column filters and per-column field slots for an entity class derived from
' the DAL's SqlClientEntity. The nested WhereClause is constructed around a BusinessEntity and
' exposes one WhereParameter per column. On its first read, each parameter is fetched from a
' single TearOffWhereParameter and stored in a private field, so a caller that sets a condition
' and reads the property again gets the same object back. The TearOffWhereParameter is itself
' created only when a column property is first read. The nested MyFields class holds
' UAUADODB.Field references per column as plain read/write slots and does not convert or validate
' anything between set and get.
Partial Public MustInherit Class _NotaFiscalEntTotalServico
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
<System.Runtime.InteropServices.ComVisible(False)> _
Partial Public Class WhereClause

#Region "Default Constructor"
		''' <summary>
		''' Takes the business entity this clause belongs to. No WhereParameter is allocated here:
		''' the TearOff holder and each column parameter shown below are created on first access, so
		''' building a clause that is never queried stays cheap.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			' The reference is stored without a null check, so a Nothing argument is accepted as
			' it is.
			Me._entity = entity
		End Sub

#End Region

		''' <summary>
		''' Builds, on demand, the TearOffWhereParameter that supplies the per-column WhereParameter
		''' objects. Every column property in this class goes through it, so the first read of any
		''' column property also triggers this construction.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Example: in a fresh clause _tearOff is Nothing, so reading Empresa_nfets creates
				' the holder here. A later read of NumNfe_nfets finds it set and reuses that
				' holder instead of building a second one.
				If _tearOff Is Nothing Then
					' The holder receives this WhereClause (Me) rather than the entity, so it is
					' bound to this particular clause instance.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				' Returns the cached holder. After the first call this getter only reads the
				' field.
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Backing store for TearOff. It stays Nothing until the property is first read, and that
		''' Nothing is the condition the getter tests.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
#End Region

		''' <summary>
		''' Each column property uses the same two-level cache. The local _X_W field is checked
		''' first, and only when it is Nothing is TearOff asked for the parameter. The result is
		''' kept, so later reads return that object together with any condition already set on it.
		''' </summary>
		Public ReadOnly Property [Empresa_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				' Trace: the first read finds _Empresa_nfets_W set to Nothing, reads
				' TearOff.Empresa_nfets and stores the result. The second read skips this branch
				' and returns the stored object without touching TearOff again.
				If _Empresa_nfets_W Is Nothing Then
					' The parameter is obtained from the TearOff member with the identical name. A
					' column renamed here has to keep matching its counterpart on the holder.
					_Empresa_nfets_W = TearOff.[Empresa_nfets]
				End If
				Return _Empresa_nfets_W
			End Get
		End Property
		''' <summary>
		''' Same lazy pattern for NumNfe_nfets. Caching is independent per column, so reading this
		''' property creates no other column's parameter.
		''' </summary>
		Public ReadOnly Property [NumNfe_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumNfe_nfets_W Is Nothing Then
					_NumNfe_nfets_W = TearOff.[NumNfe_nfets]
				End If
				Return _NumNfe_nfets_W
			End Get
		End Property
		''' <summary>
		''' ISSNota_nfets is resolved through TearOff on its first read and served from
		''' _ISSNota_nfets_W afterwards.
		''' </summary>
		Public ReadOnly Property [ISSNota_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _ISSNota_nfets_W Is Nothing Then
					_ISSNota_nfets_W = TearOff.[ISSNota_nfets]
				End If
				Return _ISSNota_nfets_W
			End Get
		End Property
		''' <summary>
		''' Start of the four ISS-named columns (Porc, OrigemBaseCalc, Val, DeduzirNf). Each has its
		''' own cache field, so filters on one never affect another.
		''' </summary>
		Public ReadOnly Property [PorcISS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _PorcISS_nfets_W Is Nothing Then
					_PorcISS_nfets_W = TearOff.[PorcISS_nfets]
				End If
				Return _PorcISS_nfets_W
			End Get
		End Property
		''' <summary>
		''' ValTotServ_nfets sits between the ISS-named columns in declaration order, but its
		''' caching works exactly like the rest.
		''' </summary>
		Public ReadOnly Property [ValTotServ_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _ValTotServ_nfets_W Is Nothing Then
					_ValTotServ_nfets_W = TearOff.[ValTotServ_nfets]
				End If
				Return _ValTotServ_nfets_W
			End Get
		End Property
		''' <summary>
		''' On first access the OrigemBaseCalcISS_nfets parameter is copied from TearOff into its
		''' private field. Every later access returns that same reference.
		''' </summary>
		Public ReadOnly Property [OrigemBaseCalcISS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _OrigemBaseCalcISS_nfets_W Is Nothing Then
					_OrigemBaseCalcISS_nfets_W = TearOff.[OrigemBaseCalcISS_nfets]
				End If
				Return _OrigemBaseCalcISS_nfets_W
			End Get
		End Property
		''' <summary>
		''' ValISS_nfets follows the same check, fetch, store and return sequence.
		''' </summary>
		Public ReadOnly Property [ValISS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _ValISS_nfets_W Is Nothing Then
					_ValISS_nfets_W = TearOff.[ValISS_nfets]
				End If
				Return _ValISS_nfets_W
			End Get
		End Property
		''' <summary>
		''' DeduzirNfISS_nfets closes the ISS-named group. Like the others, it never recreates its
		''' parameter once one has been stored.
		''' </summary>
		Public ReadOnly Property [DeduzirNfISS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _DeduzirNfISS_nfets_W Is Nothing Then
					_DeduzirNfISS_nfets_W = TearOff.[DeduzirNfISS_nfets]
				End If
				Return _DeduzirNfISS_nfets_W
			End Get
		End Property
		''' <summary>
		''' Start of the IRRF-named group, which has the same four-column shape as the ISS group
		''' above.
		''' </summary>
		Public ReadOnly Property [PorcIRRF_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _PorcIRRF_nfets_W Is Nothing Then
					_PorcIRRF_nfets_W = TearOff.[PorcIRRF_nfets]
				End If
				Return _PorcIRRF_nfets_W
			End Get
		End Property
		''' <summary>
		''' OrigemBaseCalcIRRF_nfets keeps its parameter in _OrigemBaseCalcIRRF_nfets_W after the
		''' first TearOff lookup.
		''' </summary>
		Public ReadOnly Property [OrigemBaseCalcIRRF_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _OrigemBaseCalcIRRF_nfets_W Is Nothing Then
					_OrigemBaseCalcIRRF_nfets_W = TearOff.[OrigemBaseCalcIRRF_nfets]
				End If
				Return _OrigemBaseCalcIRRF_nfets_W
			End Get
		End Property
		''' <summary>
		''' ValIRRF_nfets is cached the same way. Reading it before or after other columns makes no
		''' difference to the object returned.
		''' </summary>
		Public ReadOnly Property [ValIRRF_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _ValIRRF_nfets_W Is Nothing Then
					_ValIRRF_nfets_W = TearOff.[ValIRRF_nfets]
				End If
				Return _ValIRRF_nfets_W
			End Get
		End Property
		''' <summary>
		''' DeduzirNfIRRF_nfets ends the IRRF-named group.
		''' </summary>
		Public ReadOnly Property [DeduzirNfIRRF_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _DeduzirNfIRRF_nfets_W Is Nothing Then
					_DeduzirNfIRRF_nfets_W = TearOff.[DeduzirNfIRRF_nfets]
				End If
				Return _DeduzirNfIRRF_nfets_W
			End Get
		End Property
		''' <summary>
		''' Start of the PIS-named group, which repeats the Porc, OrigemBaseCalc, Val and DeduzirNf
		''' shape.
		''' </summary>
		Public ReadOnly Property [PorcPIS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _PorcPIS_nfets_W Is Nothing Then
					_PorcPIS_nfets_W = TearOff.[PorcPIS_nfets]
				End If
				Return _PorcPIS_nfets_W
			End Get
		End Property
		''' <summary>
		''' OrigemBaseCalcPIS_nfets touches TearOff only when its cache field is still Nothing.
		''' </summary>
		Public ReadOnly Property [OrigemBaseCalcPIS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _OrigemBaseCalcPIS_nfets_W Is Nothing Then
					_OrigemBaseCalcPIS_nfets_W = TearOff.[OrigemBaseCalcPIS_nfets]
				End If
				Return _OrigemBaseCalcPIS_nfets_W
			End Get
		End Property
		''' <summary>
		''' ValPIS_nfets returns the cached parameter on every read after the first.
		''' </summary>
		Public ReadOnly Property [ValPIS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _ValPIS_nfets_W Is Nothing Then
					_ValPIS_nfets_W = TearOff.[ValPIS_nfets]
				End If
				Return _ValPIS_nfets_W
			End Get
		End Property
		''' <summary>
		''' DeduzirNfPIS_nfets ends the PIS-named group.
		''' </summary>
		Public ReadOnly Property [DeduzirNfPIS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _DeduzirNfPIS_nfets_W Is Nothing Then
					_DeduzirNfPIS_nfets_W = TearOff.[DeduzirNfPIS_nfets]
				End If
				Return _DeduzirNfPIS_nfets_W
			End Get
		End Property
		''' <summary>
		''' Start of the COFINS-named group, with the same four-column shape and lazy caching.
		''' </summary>
		Public ReadOnly Property [PorcCOFINS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _PorcCOFINS_nfets_W Is Nothing Then
					_PorcCOFINS_nfets_W = TearOff.[PorcCOFINS_nfets]
				End If
				Return _PorcCOFINS_nfets_W
			End Get
		End Property
		''' <summary>
		''' OrigemBaseCalcCOFINS_nfets is fetched once from TearOff and reused afterwards.
		''' </summary>
		Public ReadOnly Property [OrigemBaseCalcCOFINS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _OrigemBaseCalcCOFINS_nfets_W Is Nothing Then
					_OrigemBaseCalcCOFINS_nfets_W = TearOff.[OrigemBaseCalcCOFINS_nfets]
				End If
				Return _OrigemBaseCalcCOFINS_nfets_W
			End Get
		End Property
		''' <summary>
		''' ValCOFINS_nfets uses the same check, fetch and store steps as the properties above.
		''' </summary>
		Public ReadOnly Property [ValCOFINS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _ValCOFINS_nfets_W Is Nothing Then
					_ValCOFINS_nfets_W = TearOff.[ValCOFINS_nfets]
				End If
				Return _ValCOFINS_nfets_W
			End Get
		End Property
		''' <summary>
		''' DeduzirNfCOFINS_nfets ends the COFINS-named group.
		''' </summary>
		Public ReadOnly Property [DeduzirNfCOFINS_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _DeduzirNfCOFINS_nfets_W Is Nothing Then
					_DeduzirNfCOFINS_nfets_W = TearOff.[DeduzirNfCOFINS_nfets]
				End If
				Return _DeduzirNfCOFINS_nfets_W
			End Get
		End Property
		''' <summary>
		''' Start of the CSSL-named group. The spelling CSSL is used consistently here and on the
		''' TearOff members it reads.
		''' </summary>
		Public ReadOnly Property [PorcCSSL_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _PorcCSSL_nfets_W Is Nothing Then
					_PorcCSSL_nfets_W = TearOff.[PorcCSSL_nfets]
				End If
				Return _PorcCSSL_nfets_W
			End Get
		End Property
		''' <summary>
		''' OrigemBaseCalcCSSL_nfets caches its parameter in the matching _W field on first read.
		''' </summary>
		Public ReadOnly Property [OrigemBaseCalcCSSL_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _OrigemBaseCalcCSSL_nfets_W Is Nothing Then
					_OrigemBaseCalcCSSL_nfets_W = TearOff.[OrigemBaseCalcCSSL_nfets]
				End If
				Return _OrigemBaseCalcCSSL_nfets_W
			End Get
		End Property
		''' <summary>
		''' ValCSSL_nfets follows the same lazy fetch from TearOff.
		''' </summary>
		Public ReadOnly Property [ValCSSL_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _ValCSSL_nfets_W Is Nothing Then
					_ValCSSL_nfets_W = TearOff.[ValCSSL_nfets]
				End If
				Return _ValCSSL_nfets_W
			End Get
		End Property
		''' <summary>
		''' Last column property in this class. To add another column in the same pattern, declare a
		''' _X_W field initialised to Nothing and a property that reads the like-named TearOff
		''' member.
		''' </summary>
		Public ReadOnly Property [DeduzirNfCSSL_nfets] As Talledex.UAU.DAL.WhereParameter
			Get
				If _DeduzirNfCSSL_nfets_W Is Nothing Then
					_DeduzirNfCSSL_nfets_W = TearOff.[DeduzirNfCSSL_nfets]
				End If
				Return _DeduzirNfCSSL_nfets_W
			End Get
		End Property

#Region "Private Members"

		''' <summary>
		''' Per-column caches for the WhereParameter objects. Nothing means the parameter has not
		''' yet been fetched from TearOff, which is exactly what each getter's null test relies on.
		''' </summary>
		Private _Empresa_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumNfe_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ISSNota_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcISS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValTotServ_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _OrigemBaseCalcISS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValISS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DeduzirNfISS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcIRRF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _OrigemBaseCalcIRRF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValIRRF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DeduzirNfIRRF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcPIS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _OrigemBaseCalcPIS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValPIS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DeduzirNfPIS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcCOFINS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _OrigemBaseCalcCOFINS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValCOFINS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DeduzirNfCOFINS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcCSSL_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _OrigemBaseCalcCSSL_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValCSSL_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DeduzirNfCSSL_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' The caches from here on use the same _X_W naming and the same Nothing-means-not-fetched
		''' convention as the fields above.
		''' </summary>
		Private _PorcINSS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _OrigemBaseCalcINSS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValINSS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DeduzirNfINSS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBenSociais_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImpostoIRRF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImpostoPIS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImpostoCOFINS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImpostoCSSL_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImpostoINSS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImpostoISS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcBaseCalculoISS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBaseCalculoISS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcBaseCalculoIRRF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBaseCalculoIRRF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcBaseCalculoPIS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBaseCalculoPIS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcBaseCalculoCOFINS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBaseCalculoCOFINS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcBaseCalculoCSSL_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBaseCalculoCSSL_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcBaseCalculoINSS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBaseCalculoINSS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValParcDeduzirIRRF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBasePisCredito_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValPisCredito_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBaseCofinsCredito_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValCofinsCredito_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpISS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpIRRF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpPIS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpCOFINS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' This name uses the CSLL spelling, while the property group above uses CSSL. The two
		''' spellings are different identifiers and are not interchangeable.
		''' </summary>
		Private _NumCimpCSLL_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpINSS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _OrigemBaseCalcINSSAdicional_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcBaseCalculoINSSAdicional_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcINSSAdicional_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DeduzirNfINSSAdicional_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoINSSAdicional_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValINSSAdicional_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBaseCalculoINSSAdicional_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ISSPossuiDiferencaXML_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _IRRFPossuiDiferencaXML_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PISPossuiDiferencaXML_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _COFINSPossuiDiferencaXML_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CSLLPossuiDiferencaXML_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _INSSPossuiDiferencaXML_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		''' <summary>
		''' CBS- and IBS-named caches begin here and follow the same initial Nothing value.
		''' </summary>
		Private _PorcCBS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcCBSEfetiva_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcIBSUF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcIBSUFEfetiva_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcIBSMunicipio_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcIBSMunicipioEfetiva_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValBaseCBSIBS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValCBS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValIBSUF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ValIBSMunicipio_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpCBS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpIBSUF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCimpIBSMun_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcentReducaoCBS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _PorcentReducaoIBS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImpostoCBS_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImpostoIBSUF_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodImpostoIBSMun_nfets_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Holds the entity passed to the constructor for the lifetime of this clause.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
#End Region	

	End Class

#End Region	

#Region "Aggregate Clause"
#End Region	

#Region "Properties" 
#End Region	

#Region "MyFields Field Class"
	Partial Private Class MyFields
		''' <summary>
		''' Plain read/write slot for a UAUADODB.Field handle. The setter stores the reference as
		''' passed and the getter hands back exactly that reference, so assigning Nothing clears the
		''' slot.
		''' </summary>
		Public Property [DeduzirNfINSSAdicional_nfets] As UAUADODB.Field
			Get
				Return _DeduzirNfINSSAdicional_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DeduzirNfINSSAdicional_nfets = Value
			End Set
		End Property
		''' <summary>
		''' TipoINSSAdicional_nfets stores and returns its Field with no conversion or checks.
		''' </summary>
		Public Property [TipoINSSAdicional_nfets] As UAUADODB.Field
			Get
				Return _TipoINSSAdicional_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoINSSAdicional_nfets = Value
			End Set
		End Property
		''' <summary>
		''' ValINSSAdicional_nfets is a separate slot, so setting it leaves the neighbouring
		''' INSSAdicional slots unchanged.
		''' </summary>
		Public Property [ValINSSAdicional_nfets] As UAUADODB.Field
			Get
				Return _ValINSSAdicional_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValINSSAdicional_nfets = Value
			End Set
		End Property
		''' <summary>
		''' ValBaseCalculoINSSAdicional_nfets completes the INSSAdicional slots in this class.
		''' </summary>
		Public Property [ValBaseCalculoINSSAdicional_nfets] As UAUADODB.Field
			Get
				Return _ValBaseCalculoINSSAdicional_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValBaseCalculoINSSAdicional_nfets = Value
			End Set
		End Property
		''' <summary>
		''' The PossuiDiferencaXML slots for ISS, IRRF, PIS, COFINS, CSLL and INSS each hold one
		''' independent Field reference.
		''' </summary>
		Public Property [ISSPossuiDiferencaXML_nfets] As UAUADODB.Field
			Get
				Return _ISSPossuiDiferencaXML_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ISSPossuiDiferencaXML_nfets = Value
			End Set
		End Property
		''' <summary>
		''' The IRRF variant stores whatever Field it is given, including Nothing.
		''' </summary>
		Public Property [IRRFPossuiDiferencaXML_nfets] As UAUADODB.Field
			Get
				Return _IRRFPossuiDiferencaXML_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_IRRFPossuiDiferencaXML_nfets = Value
			End Set
		End Property
		''' <summary>
		''' The PIS variant follows the same store-and-return behaviour.
		''' </summary>
		Public Property [PISPossuiDiferencaXML_nfets] As UAUADODB.Field
			Get
				Return _PISPossuiDiferencaXML_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PISPossuiDiferencaXML_nfets = Value
			End Set
		End Property
		''' <summary>
		''' The COFINS variant has its own slot, separate from the PIS one above.
		''' </summary>
		Public Property [COFINSPossuiDiferencaXML_nfets] As UAUADODB.Field
			Get
				Return _COFINSPossuiDiferencaXML_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_COFINSPossuiDiferencaXML_nfets = Value
			End Set
		End Property
		''' <summary>
		''' The CSLL variant spells the name CSLL, unlike the CSSL-named filter properties in
		''' WhereClause.
		''' </summary>
		Public Property [CSLLPossuiDiferencaXML_nfets] As UAUADODB.Field
			Get
				Return _CSLLPossuiDiferencaXML_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CSLLPossuiDiferencaXML_nfets = Value
			End Set
		End Property
		''' <summary>
		''' The INSS variant is the last of the PossuiDiferencaXML slots.
		''' </summary>
		Public Property [INSSPossuiDiferencaXML_nfets] As UAUADODB.Field
			Get
				Return _INSSPossuiDiferencaXML_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_INSSPossuiDiferencaXML_nfets = Value
			End Set
		End Property
		''' <summary>
		''' From here, the Porc, Val, NumCimp, PorcentReducao and CodImposto columns for CBS and IBS
		''' each get their own Field slot.
		''' </summary>
		Public Property [PorcCBS_nfets] As UAUADODB.Field
			Get
				Return _PorcCBS_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcCBS_nfets = Value
			End Set
		End Property
		''' <summary>
		''' PorcCBSEfetiva_nfets is kept separately from PorcCBS_nfets, so each must be assigned on
		''' its own.
		''' </summary>
		Public Property [PorcCBSEfetiva_nfets] As UAUADODB.Field
			Get
				Return _PorcCBSEfetiva_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcCBSEfetiva_nfets = Value
			End Set
		End Property
		''' <summary>
		''' PorcIBSUF_nfets is the first of the UF-suffixed IBS slots.
		''' </summary>
		Public Property [PorcIBSUF_nfets] As UAUADODB.Field
			Get
				Return _PorcIBSUF_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcIBSUF_nfets = Value
			End Set
		End Property
		Public Property [PorcIBSUFEfetiva_nfets] As UAUADODB.Field
			Get
				Return _PorcIBSUFEfetiva_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcIBSUFEfetiva_nfets = Value
			End Set
		End Property
		''' <summary>
		''' The Municipio-suffixed IBS slots parallel the UF ones, with an Efetiva counterpart next.
		''' </summary>
		Public Property [PorcIBSMunicipio_nfets] As UAUADODB.Field
			Get
				Return _PorcIBSMunicipio_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcIBSMunicipio_nfets = Value
			End Set
		End Property
		Public Property [PorcIBSMunicipioEfetiva_nfets] As UAUADODB.Field
			Get
				Return _PorcIBSMunicipioEfetiva_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcIBSMunicipioEfetiva_nfets = Value
			End Set
		End Property
		''' <summary>
		''' ValBaseCBSIBS_nfets is one slot covering both CBS and IBS by name, unlike the per-tax
		''' value slots that follow.
		''' </summary>
		Public Property [ValBaseCBSIBS_nfets] As UAUADODB.Field
			Get
				Return _ValBaseCBSIBS_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValBaseCBSIBS_nfets = Value
			End Set
		End Property
		''' <summary>
		''' ValCBS_nfets stores and returns its Field reference unchanged.
		''' </summary>
		Public Property [ValCBS_nfets] As UAUADODB.Field
			Get
				Return _ValCBS_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValCBS_nfets = Value
			End Set
		End Property
		Public Property [ValIBSUF_nfets] As UAUADODB.Field
			Get
				Return _ValIBSUF_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValIBSUF_nfets = Value
			End Set
		End Property
		Public Property [ValIBSMunicipio_nfets] As UAUADODB.Field
			Get
				Return _ValIBSMunicipio_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValIBSMunicipio_nfets = Value
			End Set
		End Property
		''' <summary>
		''' The NumCimp slots for CBS, IBS UF and IBS Mun are three independent references.
		''' </summary>
		Public Property [NumCimpCBS_nfets] As UAUADODB.Field
			Get
				Return _NumCimpCBS_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCimpCBS_nfets = Value
			End Set
		End Property
		Public Property [NumCimpIBSUF_nfets] As UAUADODB.Field
			Get
				Return _NumCimpIBSUF_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCimpIBSUF_nfets = Value
			End Set
		End Property
		Public Property [NumCimpIBSMun_nfets] As UAUADODB.Field
			Get
				Return _NumCimpIBSMun_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCimpIBSMun_nfets = Value
			End Set
		End Property
		''' <summary>
		''' PorcentReducaoCBS_nfets and the IBS slot after it are each read and written as plain
		''' references.
		''' </summary>
		Public Property [PorcentReducaoCBS_nfets] As UAUADODB.Field
			Get
				Return _PorcentReducaoCBS_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcentReducaoCBS_nfets = Value
			End Set
		End Property
		Public Property [PorcentReducaoIBS_nfets] As UAUADODB.Field
			Get
				Return _PorcentReducaoIBS_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcentReducaoIBS_nfets = Value
			End Set
		End Property
		''' <summary>
		''' The CodImposto slots for CBS, IBSUF and IBSMun follow the same pattern.
		''' </summary>
		Public Property [CodImpostoCBS_nfets] As UAUADODB.Field
			Get
				Return _CodImpostoCBS_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodImpostoCBS_nfets = Value
			End Set
		End Property
		Public Property [CodImpostoIBSUF_nfets] As UAUADODB.Field
			Get
				Return _CodImpostoIBSUF_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodImpostoIBSUF_nfets = Value
			End Set
		End Property
		''' <summary>
		''' Final slot. Like the others, it does no type or null check on assignment.
		''' </summary>
		Public Property [CodImpostoIBSMun_nfets] As UAUADODB.Field
			Get
				Return _CodImpostoIBSMun_nfets
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodImpostoIBSMun_nfets = Value
			End Set
		End Property
	End Class
#End Region	

#Region "Object State Functions" 
#End Region	

	
End Class
