' Lets callers build the aggregate and join parts of a query for this entity, one column at a
' time, through nested helper types. AggregateClause.AggregateClauseReset sets the per-column _W
' values back to Nothing and then flushes the aggregate parameters held by the entity's query.
' TearOffAggregateParameter has read-only properties, one per column name, and every read creates
' an AggregateParameter and adds it to that same query through the clause it was built with.
' JoinClause wraps a single JoinParameter: it forwards result-column additions and clears to it,
' clears its join conditions together with a JoinCondition slot per column, and hands out one
' lazily created TearOffJoinParameter bound to it. Aggregate state is shared through _entity.Query
' and join state through _joinparameter, so a reset or clear acts on what the matching tear-off
' built. The column lists in the reset methods, the tear-off properties and the slot fields are
' kept in step by hand.
Partial Public MustInherit Class _PendenciaFinanceiraHCM
	Inherits Talledex.UAU.DAL.SqlClientEntity
	

#Region "Shortcuts"
	Partial Public Class AggregateClause
	
		
		''' <summary>
		''' Limpa todos os valores para construção da cláusula Aggregate associada.
		''' </summary>
		Public Sub AggregateClauseReset()
		
		' Each per-column aggregate value is set back to Nothing. The order of these assignments
		' does not matter, because none of them reads another.
		_Num_pfh_W  = nothing
		' After the reset, code that reads any of these _W fields sees Nothing until it is set
		' again, whatever it held from the previous aggregate build.
		_NumIefh_pfh_W  = nothing
		_EmpresaHCM_pfh_W  = nothing
		_DhiPen_pfh_W  = nothing
		_TipTit_pfh_W  = nothing
		_CodFor_pfh_W  = nothing
		_TipTis_pfh_W  = nothing
		_CodCif_pfh_W  = nothing
		_CodTrs_pfh_W  = nothing
		_SerNfi_pfh_W  = nothing
		_VncTit_pfh_W  = nothing
		_ValTit_pfh_W  = nothing
		_TipCol_pfh_W  = nothing
		_NumCad_pfh_W  = nothing
		_CodCal_pfh_W  = nothing
		_TipCal_pfh_W  = nothing
		_IniPer_pfh_W  = nothing
		_IniFer_pfh_W  = nothing
		_DatDem_pfh_W  = nothing
		_CodDep_pfh_W  = nothing
		_CodSin_pfh_W  = nothing
		_RatGps_pfh_W  = nothing
		_ObsTit_pfh_W  = nothing
		_StsOpr_pfh_W  = nothing
		_TipAgr_pfh_W  = nothing
		_CodRed_pfh_W  = nothing
		_CtaFin_pfh_W  = nothing
		_CodNtg_pfh_W  = nothing
		_CodCcu_pfh_W  = nothing
		_CodRat_pfh_W  = nothing
		_OriGps_pfh_W  = nothing
		_CodOem_pfh_W  = nothing
		_DatEnt_pfh_W  = nothing
		_DatEmi_pfh_W  = nothing
		_ModPag_pfh_W  = nothing
		_FilSap_pfh_W  = nothing
		_GruCon_pfh_W  = nothing
		_CodRec_pfh_W  = nothing
		_TitTer_pfh_W  = nothing
		_CodUsu_pfh_W  = nothing
		_CodBan_pfh_W  = nothing
		_CodAge_pfh_W  = nothing
		_NumTit_pfh_W  = nothing
		_IdProc_pfh_W  = nothing
		_TipOpe_pfh_W  = nothing
		_UsrCad_pfh_W  = nothing
		_DtCad_pfh_W  = nothing
		_Status_pfh_W  = nothing
		_LogErros_pfh_W  = nothing
		_Anexos_pfh_W  = nothing
		_Empresa_pfh_W  = nothing
		_FilialHCM_pfh_W  = nothing
		' This is the last field reset before the flush. A column added to the entity needs its
		' own _W line in this list, or its value from an earlier build is still present after a
		' reset even though the query's parameters have been flushed.
		_StatusTituloHCM_pfh_W  = nothing
		
		    ' This runs after the fields are cleared so the query's own aggregate list is flushed
		    ' as well. Clearing only the fields would leave parameters that earlier TearOff reads
		    ' added to the query.
		    _entity.Query.FlushAggregateParameters()
		
		End Sub

	
		''' <summary>
		''' Hidden from COM, so this tear-off type is usable only from .NET code.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' The clause is kept so each property can reach the entity's query through it. A
			''' Nothing clause causes the first property read to fail.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' The clause is stored as given, not copied, so several tear-offs built from one
				' AggregateClause all add their parameters to one query, and a single
				' AggregateClauseReset on that clause flushes what all of them added.
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read of this property has a side effect. It builds a new AggregateParameter
			''' and registers it with the entity's query. Reading it twice registers two parameters
			''' for the same column, so keep the returned object and set it up rather than reading
			''' the property again. The same holds for every property of this class.
			''' </summary>
			Public ReadOnly Property Num_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					' The column name string and the Parameters entry must name the same column.
					' If one is renamed without the other, the aggregate is built for a mismatched
					' column.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Num_pfh", Parameters.Num_pfh)
					' The parameter is registered before the getter returns, so even a read whose
					' result is thrown away, such as one made only in a debugger watch, leaves an
					' entry on the query until the next AggregateClauseReset flushes it.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The caller gets the instance that was just passed to AddAggregateParameter,
					' which is how one read both registers and returns the parameter for the
					' column.
					Return where
				End Get
			End Property

			Public ReadOnly Property NumIefh_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Example: reading NumIefh_pfh once creates one AggregateParameter named
					' "NumIefh_pfh" and the query receives one AddAggregateParameter call; reading
					' it a second time in the same build makes two calls for that one column.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumIefh_pfh", Parameters.NumIefh_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaHCM_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("EmpresaHCM_pfh", Parameters.EmpresaHCM_pfh)
					' The query is reached through _clause._entity on every read rather than
					' cached in this class, so each parameter goes to whatever query the entity
					' exposes at the moment of that read.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DhiPen_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DhiPen_pfh", Parameters.DhiPen_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipTit_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipTit_pfh", Parameters.TipTit_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFor_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodFor_pfh", Parameters.CodFor_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipTis_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipTis_pfh", Parameters.TipTis_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCif_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodCif_pfh", Parameters.CodCif_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTrs_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodTrs_pfh", Parameters.CodTrs_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SerNfi_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("SerNfi_pfh", Parameters.SerNfi_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VncTit_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("VncTit_pfh", Parameters.VncTit_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTit_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Example trace: read ValTit_pfh, read ValTit_pfh again, then call
					' AggregateClauseReset. The query gets one AddAggregateParameter call per
					' read, two in all, and the reset's FlushAggregateParameters then flushes both
					' along with any others.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ValTit_pfh", Parameters.ValTit_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipCol_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipCol_pfh", Parameters.TipCol_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCad_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumCad_pfh", Parameters.NumCad_pfh)
					' These properties take no arguments, so any per-aggregate setup has to be
					' done on the returned object; nothing can be passed through the getter
					' itself.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCal_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodCal_pfh", Parameters.CodCal_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipCal_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipCal_pfh", Parameters.TipCal_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IniPer_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("IniPer_pfh", Parameters.IniPer_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IniFer_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("IniFer_pfh", Parameters.IniFer_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DatDem_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DatDem_pfh", Parameters.DatDem_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodDep_pfh", Parameters.CodDep_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodSin_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Nothing in this getter checks whether an aggregate for this column was
					' already added. Any such check would have to sit in AddAggregateParameter, so
					' a caller who needs a single entry per column should read the property once
					' and reuse the result.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodSin_pfh", Parameters.CodSin_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RatGps_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("RatGps_pfh", Parameters.RatGps_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsTit_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ObsTit_pfh", Parameters.ObsTit_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StsOpr_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("StsOpr_pfh", Parameters.StsOpr_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipAgr_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipAgr_pfh", Parameters.TipAgr_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRed_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodRed_pfh", Parameters.CodRed_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CtaFin_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CtaFin_pfh", Parameters.CtaFin_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNtg_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodNtg_pfh", Parameters.CodNtg_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCcu_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodCcu_pfh", Parameters.CodCcu_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRat_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodRat_pfh", Parameters.CodRat_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OriGps_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("OriGps_pfh", Parameters.OriGps_pfh)
					' The order in which tear-off properties are read is the order in which
					' AddAggregateParameter is called for them; what that order means for the
					' finished query is decided by the query object.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOem_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodOem_pfh", Parameters.CodOem_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DatEnt_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DatEnt_pfh", Parameters.DatEnt_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DatEmi_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DatEmi_pfh", Parameters.DatEmi_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ModPag_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ModPag_pfh", Parameters.ModPag_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FilSap_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("FilSap_pfh", Parameters.FilSap_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GruCon_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("GruCon_pfh", Parameters.GruCon_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRec_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodRec_pfh", Parameters.CodRec_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TitTer_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TitTer_pfh", Parameters.TitTer_pfh)
					' If _entity or its Query is Nothing at the time of the read, this line throws
					' a NullReferenceException after the parameter object has been created, and
					' nothing is registered.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUsu_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodUsu_pfh", Parameters.CodUsu_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodBan_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodBan_pfh", Parameters.CodBan_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodAge_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodAge_pfh", Parameters.CodAge_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumTit_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumTit_pfh", Parameters.NumTit_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdProc_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("IdProc_pfh", Parameters.IdProc_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipOpe_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipOpe_pfh", Parameters.TipOpe_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("UsrCad_pfh", Parameters.UsrCad_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCad_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DtCad_pfh", Parameters.DtCad_pfh)
					' Example: reading DtCad_pfh and then Status_pfh once each makes two
					' AddAggregateParameter calls, one per column, in that order.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Status_pfh", Parameters.Status_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LogErros_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("LogErros_pfh", Parameters.LogErros_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Anexos_pfh", Parameters.Anexos_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Empresa_pfh", Parameters.Empresa_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FilialHCM_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("FilialHCM_pfh", Parameters.FilialHCM_pfh)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusTituloHCM_pfh() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("StatusTituloHCM_pfh", Parameters.StatusTituloHCM_pfh)
					' This is the last column in the list. A column added to the entity needs a
					' property built the same way, with its name in both the string and the
					' Parameters member, plus a matching line in AggregateClauseReset.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' This is the back-reference used by every property to reach _entity.Query. It is set
			''' only in the constructor.
			''' </summary>
			Private _clause as AggregateClause
		End Class

	End Class
	
	
	
	<System.Runtime.InteropServices.ComVisible(false)> _
	Partial Public Class JoinClause
		
	
	
		''' <summary>
		''' The JoinParameter is stored without a check. Passing Nothing here makes AddResultColumn,
		''' ClearResultColumn, ClearJoinConditions and the first TearOff read fail with a
		''' NullReferenceException.
		''' </summary>
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			' Apart from the _J slots and the cached tear-off, the clause keeps no state of its
			' own; result columns and join conditions are held by this JoinParameter.
			Me._joinparameter = JParameter
		End Sub
		
	
	
		
		''' <summary>
		''' The tear-off is created on the first read and then reused. Every later read returns the
		''' same instance, which is bound to the JoinParameter this clause was built with.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The Is Nothing test makes the first read the one that builds the tear-off.
				' ClearJoinConditions and ClearResultColumn do not reset _tearOff, so after either
				' of them TearOff still returns the same instance.
				if _tearOff  Is Nothing Then
					' The tear-off is handed the same JoinParameter that this clause's methods
					' forward to, so both work on one object rather than on separate copies of the
					' join setup.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				
				' Example: two reads of TearOff in a row. The first finds _tearOff Nothing, builds
				' and stores an instance and returns it; the second finds it stored and returns
				' it, so the two references compare equal with Is.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The column name is passed as given, with no check here that the joined table has such a
		''' column. Repeated calls with the same name are not filtered out by this method.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String )
		
			' An empty or Nothing ColumnName reaches AddResultColumnFromJoinedTable unchanged; any
			' rejection of such a value would come from that method, not from this one.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
			
		''' <summary>
		''' This empties the list of columns returned from the joined table. The join conditions
		''' held by the same JoinParameter are left in place.
		''' </summary>
		Public Sub ClearResultColumn()
			
			' Only the result column list is cleared. Clearing the conditions as well needs a call
			' to ClearJoinConditions, which is Protected and so can only be called from this class
			' or a derived one.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
			
		''' <summary>
		''' This clears the JoinConditions collection of the shared JoinParameter and
		''' sets the per-column _J fields of this class back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
		
		' The shared collection is cleared first and the slots after it. Both steps are needed:
		' clearing only the collection would leave old JoinCondition objects in the _J fields, and
		' clearing only the fields would leave the conditions on the JoinParameter.
		_joinparameter.JoinConditions.Clear()
		_Num_pfh_J = Nothing
		_NumIefh_pfh_J = Nothing
		_EmpresaHCM_pfh_J = Nothing
		_DhiPen_pfh_J = Nothing
		_TipTit_pfh_J = Nothing
		_CodFor_pfh_J = Nothing
		_TipTis_pfh_J = Nothing
		_CodCif_pfh_J = Nothing
		_CodTrs_pfh_J = Nothing
		_SerNfi_pfh_J = Nothing
		_VncTit_pfh_J = Nothing
		_ValTit_pfh_J = Nothing
		_TipCol_pfh_J = Nothing
		_NumCad_pfh_J = Nothing
		_CodCal_pfh_J = Nothing
		_TipCal_pfh_J = Nothing
		_IniPer_pfh_J = Nothing
		_IniFer_pfh_J = Nothing
		_DatDem_pfh_J = Nothing
		_CodDep_pfh_J = Nothing
		_CodSin_pfh_J = Nothing
		_RatGps_pfh_J = Nothing
		_ObsTit_pfh_J = Nothing
		_StsOpr_pfh_J = Nothing
		_TipAgr_pfh_J = Nothing
		_CodRed_pfh_J = Nothing
		_CtaFin_pfh_J = Nothing
		_CodNtg_pfh_J = Nothing
		_CodCcu_pfh_J = Nothing
		_CodRat_pfh_J = Nothing
		_OriGps_pfh_J = Nothing
		_CodOem_pfh_J = Nothing
		_DatEnt_pfh_J = Nothing
		_DatEmi_pfh_J = Nothing
		_ModPag_pfh_J = Nothing
		_FilSap_pfh_J = Nothing
		_GruCon_pfh_J = Nothing
		_CodRec_pfh_J = Nothing
		_TitTer_pfh_J = Nothing
		_CodUsu_pfh_J = Nothing
		_CodBan_pfh_J = Nothing
		_CodAge_pfh_J = Nothing
		_NumTit_pfh_J = Nothing
		_IdProc_pfh_J = Nothing
		_TipOpe_pfh_J = Nothing
		_UsrCad_pfh_J = Nothing
		_DtCad_pfh_J = Nothing
		_Status_pfh_J = Nothing
		_LogErros_pfh_J = Nothing
		_Anexos_pfh_J = Nothing
		_Empresa_pfh_J = Nothing
		_FilialHCM_pfh_J = Nothing
		' This is the last slot reset. A column added to the entity needs both a _J field below
		' and a line here, or its slot keeps its old JoinCondition after the conditions collection
		' has been cleared.
		_StatusTituloHCM_pfh_J = Nothing
		
		End Sub
	
		
		''' <summary>
		''' There is one join condition slot per column, and each starts as Nothing until a
		''' condition is assigned to it.
		''' </summary>
		Private _Num_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		''' <summary>
		''' Each slot holds at most one JoinCondition for its column, and ClearJoinConditions puts
		''' every one of them back to Nothing along with the shared collection.
		''' </summary>
		Private _NumIefh_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _EmpresaHCM_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _DhiPen_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _TipTit_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodFor_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _TipTis_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodCif_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodTrs_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _SerNfi_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _VncTit_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _ValTit_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _TipCol_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _NumCad_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodCal_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _TipCal_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _IniPer_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _IniFer_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _DatDem_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodDep_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodSin_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _RatGps_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		''' <summary>
		''' The declaration order of the slots follows the column order used by the reset list in
		''' ClearJoinConditions and by the aggregate tear-off properties.
		''' </summary>
		Private _ObsTit_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _StsOpr_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _TipAgr_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodRed_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CtaFin_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodNtg_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodCcu_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodRat_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _OriGps_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodOem_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _DatEnt_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _DatEmi_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _ModPag_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _FilSap_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _GruCon_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodRec_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _TitTer_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodUsu_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodBan_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _CodAge_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _NumTit_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _IdProc_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _TipOpe_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _UsrCad_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _DtCad_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _Status_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _LogErros_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _Anexos_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _Empresa_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		Private _FilialHCM_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		''' <summary>
		''' The slot list ends here, matching the end of the reset list in ClearJoinConditions.
		''' Keeping the two lists in the same order makes a missing line easy to spot when columns
		''' are added.
		''' </summary>
		Private _StatusTituloHCM_pfh_J as Talledex.UAU.DAL.JoinCondition = nothing 		
		
		''' <summary>
		''' This is the single JoinParameter that every member of this clause reads and changes.
		''' </summary>
		Private _joinparameter as Talledex.UAU.DAL.JoinParameter
		
		''' <summary>
		''' This cached tear-off stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff as TearOffJoinParameter
	End Class
	
	
		#End Region
					
End Class
