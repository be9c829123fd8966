' Supplies exact-match filters for the columns of the _CapacitacaoRH entity's query, with one
' read-only property per column. The nested TearOffWhereParameter reaches its owning entity
' through its _clause field and that clause's _entity field, so every property writes into the
' same shared Query object. Each getter builds a WhereParameter from a column-name literal and the
' matching Parameters member, fixes the operand to Equal, adds it to the query under the entity's
' QuerySource, and then returns it. The steps must run in this order: read a property, then fill
' in the comparison value on the object it returns. Nothing in these getters removes a filter once
' it has been added.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
Partial Public Class WhereClause

#Region "TearOff's class"

	Partial Public class TearOffWhereParameter


		''' <summary>
		''' Each property here reads like a plain column accessor, but every getter has a side
		''' effect. It builds an equality filter for one column and registers it on the entity's
		''' pending query before returning it. Reading a property is therefore never just a
		''' lookup. Reading the same property twice registers two filters on that column.
		''' </summary>
		Public ReadOnly Property DtAdimissao_CapRH() As WhereParameter
			Get
				' The string literal is the column name, and Parameters.DtAdimissao_CapRH
				' supplies the matching parameter. The two are written separately in every
				' getter. Renaming one without the other pairs a column name with a different
				' column's parameter definition. The same rule holds for every property below.
				Dim where As WhereParameter = New WhereParameter("DtAdimissao_CapRH", Parameters.DtAdimissao_CapRH, WhereParameter.Operand.Equal)
				' Registration happens before the caller receives the parameter. So the filter
				' is already part of the query even if the caller never assigns it a value.
				' Dropping or reordering this call would hand back a filter the query does not
				' contain. The entity's QuerySource is passed with each filter, tying it to
				' that entity's source rather than to any other query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The caller sets the comparison value on this returned parameter after it is
				' already registered. The operand is fixed to Equal, so these properties only
				' express exact matches on a column.
				Return where
			End Get
		End Property

		''' <summary>
		''' Tools that evaluate properties to display them, such as a debugger watch window, run
		''' this getter too. Inspecting the property adds a filter to the query just as a normal
		''' read would.
		''' </summary>
		Public ReadOnly Property DtDemissao_CapRH() As WhereParameter
			Get
				' The column literal here is an ordinary string, so the compiler never checks it.
				' A misspelt Parameters member stops the build, but a misspelt literal compiles
				' and pairs a wrong column name with a valid parameter definition. Compare the two
				' by eye whenever either one is edited.
				Dim where As WhereParameter = New WhereParameter("DtDemissao_CapRH", Parameters.DtDemissao_CapRH, WhereParameter.Operand.Equal)
				' The chain Me._clause._entity is evaluated before AddWhereParemeter is reached.
				' If _clause or its _entity is Nothing, this line raises a NullReferenceException,
				' and the WhereParameter just built is discarded without ever being registered.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' None of these properties caches its result, so each read constructs a fresh
		''' WhereParameter. To set a value on one filter and adjust it later without adding a second
		''' filter, keep the returned reference in a local variable and work through that variable.
		''' </summary>
		Public ReadOnly Property MotivoDemi_CapRH() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("MotivoDemi_CapRH", Parameters.MotivoDemi_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' As a traced case, a loop that reads Curr_CapRH three times calls AddWhereParemeter three
		''' times. The query then holds three separate equality filters on Curr_CapRH, each with its
		''' own WhereParameter instance.
		''' </summary>
		Public ReadOnly Property Curr_CapRH() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Curr_CapRH", Parameters.Curr_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The getter takes no arguments, so the column, the parameter definition and the Equal
		''' operand are all fixed here. The comparison value is the only thing left for the caller
		''' to supply, and it goes on the returned object.
		''' </summary>
		Public ReadOnly Property Anexos_CapRH() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Anexos_CapRH", Parameters.Anexos_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Each property touches only its own literal. Reading PorcAdiant_CapRH registers a filter
		''' on that column alone, and it adds nothing for the similarly named Adiant_CapRH column
		''' below.
		''' </summary>
		Public ReadOnly Property PorcAdiant_CapRH() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcAdiant_CapRH", Parameters.PorcAdiant_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Adiant_CapRH() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Adiant_CapRH", Parameters.Adiant_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_CapRH() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Empresa_CapRH", Parameters.Empresa_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_CapRH() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Obra_CapRH", Parameters.Obra_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Every call to AddWhereParemeter goes to the same query, so the order in which a caller
		''' reads these properties is the order in which the filters reach the query.
		''' </summary>
		Public ReadOnly Property CodSitR_CapRH() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodSitR_CapRH", Parameters.CodSitR_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCTrab_CapRH() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodCTrab_CapRH", Parameters.CodCTrab_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodSitF_CapRH() As WhereParameter
			Get
				' To add a column, copy this three-line body and change both the literal and the
				' Parameters member. Keep the QuerySource argument and the Return exactly as they
				' are, so that the new filter joins the same query and reaches the caller.
				Dim where As WhereParameter = New WhereParameter("CodSitF_CapRH", Parameters.CodSitF_CapRH, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' From here on the literals end in "_CapRh" rather than "_CapRH". Each literal and its
		''' Parameters member are used exactly as written. When editing, keep the casing of the
		''' literal and the member in step.
		''' </summary>
		Public ReadOnly Property CodPesSind_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodPesSind_CapRh", Parameters.CodPesSind_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodRes_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodRes_CapRh", Parameters.CodRes_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodVinc_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodVinc_CapRh", Parameters.CodVinc_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The getter registers its filter whatever the query already holds. It makes no check for
		''' existing filters on CodMov_CapRh or any other column.
		''' </summary>
		Public ReadOnly Property CodMov_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodMov_CapRh", Parameters.CodMov_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCargo_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodCargo_CapRh", Parameters.CodCargo_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Filters from different properties accumulate on the same query. Reading
		''' NumFunc_CapRh and then MatFunc_CapRh registers two separate equality filters, one
		''' per column.
		''' </summary>
		Public ReadOnly Property NumFunc_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumFunc_CapRh", Parameters.NumFunc_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MatFunc_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("MatFunc_CapRh", Parameters.MatFunc_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PisPasep_CapRh() As WhereParameter
			Get
				' Because the operand is Equal, a filter on PisPasep_CapRh matches a row only when
				' the stored value equals the supplied value exactly.
				Dim where As WhereParameter = New WhereParameter("PisPasep_CapRh", Parameters.PisPasep_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SerieCT_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("SerieCT_CapRh", Parameters.SerieCT_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NacaoCT_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NacaoCT_CapRh", Parameters.NacaoCT_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The casing inside a name varies from one column to the next, as in UfCt here against
		''' SerieCT and NacaoCT above. In each getter the property name, the literal and the
		''' Parameters member are spelled alike, so search for the exact spelling when tracing a
		''' column.
		''' </summary>
		Public ReadOnly Property UfCt_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UfCt_CapRh", Parameters.UfCt_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContSindical_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ContSindical_CapRh", Parameters.ContSindical_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContSindicalMes_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ContSindicalMes_CapRh", Parameters.ContSindicalMes_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Across this class each property's name is identical to its column literal. Reading
		''' ContInss_CapRh, for example, always yields a filter whose column name is
		''' "ContInss_CapRh", and this one-to-one naming is how a property maps to its column.
		''' </summary>
		Public ReadOnly Property ContInss_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ContInss_CapRh", Parameters.ContInss_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OptFGTS_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("OptFGTS_CapRh", Parameters.OptFGTS_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataOpcFgts_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataOpcFgts_CapRh", Parameters.DataOpcFgts_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataRetFgts_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataRetFgts_CapRh", Parameters.DataRetFgts_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoSal_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoSal_CapRh", Parameters.TipoSal_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HoraTrab_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("HoraTrab_CapRh", Parameters.HoraTrab_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataRescisao_CapRh() As WhereParameter
			Get
				' Reading DataRescisao_CapRh only to check that it exists still registers a filter
				' on DataRescisao_CapRh. Code that merely touches these properties changes the
				' query.
				Dim where As WhereParameter = New WhereParameter("DataRescisao_CapRh", Parameters.DataRescisao_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AdicAdiant_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("AdicAdiant_CapRh", Parameters.AdicAdiant_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FeriasVenc_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("FeriasVenc_CapRh", Parameters.FeriasVenc_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DepIrrf_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DepIrrf_CapRh", Parameters.DepIrrf_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DepSalFam_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DepSalFam_CapRh", Parameters.DepSalFam_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property HoraTrabSem_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("HoraTrabSem_CapRh", Parameters.HoraTrabSem_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This literal ends in "_Caprh". It is passed exactly as written, and the Parameters
		''' member with the same spelling supplies its parameter.
		''' </summary>
		Public ReadOnly Property BaseInss_Caprh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("BaseInss_Caprh", Parameters.BaseInss_Caprh, WhereParameter.Operand.Equal)
				' Even with its different suffix casing, this filter goes through the same
				' entity's Query and QuerySource as every other property, so it lands on the same
				' pending query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RecInss_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("RecInss_CapRh", Parameters.RecInss_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BaseIrrf_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("BaseIrrf_CapRh", Parameters.BaseIrrf_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RecIrrf_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("RecIrrf_CapRh", Parameters.RecIrrf_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VerbaFixa_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("VerbaFixa_CapRh", Parameters.VerbaFixa_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Dependente_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Dependente_CapRh", Parameters.Dependente_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ArredAnt_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ArredAnt_CapRh", Parameters.ArredAnt_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCartao_CapRh() As WhereParameter
			Get
				' These getters change the shared query without any locking. If two threads read
				' properties on the same entity at once, AddWhereParemeter is called on one query
				' from both threads at the same time.
				Dim where As WhereParameter = New WhereParameter("NumCartao_CapRh", Parameters.NumCartao_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcAlim_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PorcAlim_CapRh", Parameters.PorcAlim_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CartaoPonto_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CartaoPonto_CapRh", Parameters.CartaoPonto_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValFgtsAc_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValFgtsAc_CapRh", Parameters.ValFgtsAc_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TxConvencao_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TxConvencao_CapRh", Parameters.TxConvencao_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDecTercAc_CapRh() As WhereParameter
			Get
				' If AddWhereParemeter throws, the exception passes out of the getter and the
				' caller receives no WhereParameter. The getter itself keeps no state that could
				' be left half-updated.
				Dim where As WhereParameter = New WhereParameter("ValDecTercAc_CapRh", Parameters.ValDecTercAc_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValSaldoDev_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValSaldoDev_CapRh", Parameters.ValSaldoDev_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeFerias_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("QtdeFerias_CapRh", Parameters.QtdeFerias_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCracha_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumCracha_CapRh", Parameters.NumCracha_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFerias_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataFerias_CapRh", Parameters.DataFerias_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValeRef_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValeRef_CapRh", Parameters.ValeRef_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataRetLic_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataRetLic_CapRh", Parameters.DataRetLic_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SegVida_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("SegVida_CapRh", Parameters.SegVida_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValeTransp_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValeTransp_CapRh", Parameters.ValeTransp_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property LivroReg_CapRh() As WhereParameter
			Get
				' The properties are ReadOnly, so assigning to LivroReg_CapRh itself does not
				' compile. A filter value can only be set through the WhereParameter the getter
				' returns.
				Dim where As WhereParameter = New WhereParameter("LivroReg_CapRh", Parameters.LivroReg_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FolhaReg_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("FolhaReg_CapRh", Parameters.FolhaReg_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CartTrab_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CartTrab_CapRh", Parameters.CartTrab_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAfastCorr_CapRh() As WhereParameter
			Get
				' DataAfastCorr_CapRh uses the same fixed Equal operand as the other columns. A
				' filter built here matches exactly one stored value, not a span of values.
				Dim where As WhereParameter = New WhereParameter("DataAfastCorr_CapRh", Parameters.DataAfastCorr_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DvSerieCt_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DvSerieCt_CapRh", Parameters.DvSerieCt_CapRh, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NomeAbrev_CapRh is the last column exposed by this class. A column with no property here
		''' can only be filtered by building and registering a WhereParameter directly, following
		''' the same steps as this body.
		''' </summary>
		Public ReadOnly Property NomeAbrev_CapRh() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NomeAbrev_CapRh", Parameters.NomeAbrev_CapRh, WhereParameter.Operand.Equal)
				' This line is where the filter actually enters the query. Without it the returned
				' WhereParameter would still be usable, but setting its value would have no effect
				' on the entity's query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


	End Class
#End Region	

End Class
#End Region	



End Class
