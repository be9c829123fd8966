' Lets callers pick entity columns as aggregate parameters, with the AggregateClause properties
' keeping one query parameter per picked column. A read of a column property on AggregateClause
' checks that column's cached field. When the field is empty, the read goes to the matching
' TearOffAggregateParameter property, which builds an AggregateParameter from the column name and
' its Parameters entry and registers it with the query before returning it. The tear-off and the
' clause both reach that query through the clause's _entity, so its parameter list is their shared
' state. AggregateClauseReset empties the selection by clearing the fields, then flushing the
' query.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistoricoProvDescEmp
	Inherits SqlClientEntity

#Region "Aggregate Clause"

	Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Builds aggregate parameters for a single AggregateClause and is marked
			''' ComVisible(False), so COM interop does not expose it. No getter checks for
			''' Nothing. Every getter reaches the query through clause._entity, so the clause
			''' and its entity must be set before any property is read, or the read throws a
			''' NullReferenceException.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' Only the clause reference is kept, not its entity or query, so each getter looks
				' up _clause._entity.Query at the moment of the read and registers into whatever
				' query that path leads to then.
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the cached property of the same name in AggregateClause, this getter
			''' registers a new parameter on every read.
			''' </summary>
			Public ReadOnly Property Num_PDEmp() As AggregateParameter
				Get
					' In every getter the string literal repeats the property name. A new
					' column needs that same name in the literal, in the Parameters member, in
					' the cached property, and in its field.
					Dim where As AggregateParameter = New AggregateParameter("Num_PDEmp", Parameters.Num_PDEmp)
					' Every read of a tear-off property registers a new parameter as a side
					' effect. Reading the same property twice adds that column to the query
					' twice. The cached properties of AggregateClause read each tear-off
					' property at most once between resets, which keeps one parameter per
					' column.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The returned parameter is the one just passed to AddAggregateParameter.
					' The cached property stores it so later reads reuse it instead of
					' registering another.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build, register, return shape as Num_PDEmp. Because these getters are Public,
			''' code can read them directly, which skips the cache in AggregateClause. A direct read
			''' followed by a read of the cached property therefore registers the column twice.
			''' </summary>
			Public ReadOnly Property CodProvDesc_PDEmp() As AggregateParameter
				Get
					' Nothing ties the name string to the Parameters member except that both are
					' written on this line. Renaming a column means changing both, because they
					' are paired here without any check.
					Dim where As AggregateParameter = New AggregateParameter("CodProvDesc_PDEmp", Parameters.CodProvDesc_PDEmp)
					' If AddAggregateParameter throws, the exception leaves the getter before the
					' return. The caller then gets no parameter, and the cached property on
					' AggregateClause leaves its field at Nothing.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' AggregateParameter is a reference type, as the Is Nothing tests in the
					' cached properties require. The caller therefore receives the same object
					' that was just registered, and changes made through it show up in that
					' parameter.
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmp_PDEmp() As AggregateParameter
				Get
					' Each read builds a new object, so two reads of this property give two
					' distinct instances. Comparing them with Is yields False even though they
					' name the same column.
					Dim where As AggregateParameter = New AggregateParameter("CodEmp_PDEmp", Parameters.CodEmp_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_PDEmp() As AggregateParameter
				Get
					' The side effect sits inside a property getter, so anything that evaluates
					' the property registers a parameter, including a debugger watch or quick-view
					' on the tear-off.
					Dim where As AggregateParameter = New AggregateParameter("Descricao_PDEmp", Parameters.Descricao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tipo_PDEmp", Parameters.Tipo_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCalculo_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoCalculo_PDEmp", Parameters.TipoCalculo_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeValor_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeValor_PDEmp", Parameters.QtdeValor_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porcentual_PDEmp() As AggregateParameter
				Get
					' Discarding the returned object does not undo the registration made on the
					' line before.
					Dim where As AggregateParameter = New AggregateParameter("Porcentual_PDEmp", Parameters.Porcentual_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseCalculo_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BaseCalculo_PDEmp", Parameters.BaseCalculo_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraExtraDSR_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HoraExtraDSR_PDEmp", Parameters.HoraExtraDSR_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDSR_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcDSR_PDEmp", Parameters.PorcDSR_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RAIS_PDEmp() As AggregateParameter
				Get
					' The getter takes no argument and reads no entity field, so every read for
					' this column passes the same name literal and the same Parameters member to
					' the constructor.
					Dim where As AggregateParameter = New AggregateParameter("RAIS_PDEmp", Parameters.RAIS_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategDirf_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CategDirf_PDEmp", Parameters.CategDirf_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Rescisao_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Rescisao_PDEmp", Parameters.Rescisao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Irrf_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Irrf_PDEmp", Parameters.Irrf_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Inss_PDEmp() As AggregateParameter
				Get
					' A failure inside the AggregateParameter constructor stops the getter before
					' the registration line, so in that case the query is not touched.
					Dim where As AggregateParameter = New AggregateParameter("Inss_PDEmp", Parameters.Inss_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fgts_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Fgts_PDEmp", Parameters.Fgts_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DecTerceiro_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DecTerceiro_PDEmp", Parameters.DecTerceiro_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ferias_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Ferias_PDEmp", Parameters.Ferias_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PensaoAl_PDEmp() As AggregateParameter
				Get
					' The clause is reached through the field set in the constructor, so this
					' tear-off registers into the query of the clause it was built with.
					Dim where As AggregateParameter = New AggregateParameter("PensaoAl_PDEmp", Parameters.PensaoAl_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContSindical_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContSindical_PDEmp", Parameters.ContSindical_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BaseAdtoQuinz_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BaseAdtoQuinz_PDEmp", Parameters.BaseAdtoQuinz_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AtInat_PDEmp", Parameters.AtInat_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaIrrf_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerbaIrrf_PDEmp", Parameters.VerbaIrrf_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaDec_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerbaDec_PDEmp", Parameters.VerbaDec_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VerbaInss_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VerbaInss_PDEmp", Parameters.VerbaInss_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fixo_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Fixo_PDEmp", Parameters.Fixo_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLimite_PDEmp() As AggregateParameter
				Get
					' Each read registers once. For example, reading this property, then
					' ValorExterno_PDEmp, then this property again adds three parameters, two of
					' them for ValorLimite_PDEmp.
					Dim where As AggregateParameter = New AggregateParameter("ValorLimite_PDEmp", Parameters.ValorLimite_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorExterno_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorExterno_PDEmp", Parameters.ValorExterno_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Instituto_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Instituto_PDEmp", Parameters.Instituto_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_PDEmp", Parameters.UsrCad_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_PDEmp() As AggregateParameter
				Get
					' If the clause's _entity is Nothing, this line throws after the parameter
					' object has already been built. The object is lost and nothing is registered.
					Dim where As AggregateParameter = New AggregateParameter("DataCad_PDEmp", Parameters.DataCad_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEntidade_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodEntidade_PDEmp", Parameters.CodEntidade_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cap_PDEmp", Parameters.Cap_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrAlt_PDEmp", Parameters.UsrAlt_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_PDEmp() As AggregateParameter
				Get
					' One tear-off instance serves every column, since all of its getters read the
					' same _clause field.
					Dim where As AggregateParameter = New AggregateParameter("DataAlt_PDEmp", Parameters.DataAlt_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Retencao_PDEmp", Parameters.Retencao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_PDEmp() As AggregateParameter
				Get
					' A new column is added by copying this getter and changing both the literal
					' and the Parameters member. A copy with only one of them changed still
					' compiles.
					Dim where As AggregateParameter = New AggregateParameter("CodTv_PDEmp", Parameters.CodTv_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Assigned only in the constructor. It is the tear-off's only route back to the
			''' query it registers into.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Requests the column lazily. The first read registers a parameter through the
		''' tear-off and stores it. Later reads return the stored instance without touching the
		''' query again, until AggregateClauseReset clears the field.
		''' </summary>
		Public ReadOnly Property UsrAlt_PDEmp() As AggregateParameter 
			Get
				' Nothing here covers two cases: the column was never requested, or it was
				' cleared by AggregateClauseReset. Both take the registering path, so a reset
				' column is registered again on its next read.
				If _UsrAlt_PDEmp_W Is Nothing Then
					' If the tear-off read throws, this assignment never happens. The field stays
					' Nothing, and the next read of this property tries to register again.
					_UsrAlt_PDEmp_W = TearOff.UsrAlt_PDEmp
				End If
				' Example: reading this property three times in a row registers one parameter
				' and returns that same object all three times. After AggregateClauseReset,
				' the fourth read registers a new parameter and returns it.
				Return _UsrAlt_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Same pattern as UsrAlt_PDEmp. Each column has its own field, so requests for
		''' different columns never share a parameter, and caching one column does not register
		''' any other.
		''' </summary>
		Public ReadOnly Property DataAlt_PDEmp() As AggregateParameter 
			Get
				' A caller that kept the object from an earlier read still holds it after
				' AggregateClauseReset. A later read returns a different, newly registered object,
				' so the two no longer compare equal with Is.
				If _DataAlt_PDEmp_W Is Nothing Then
					_DataAlt_PDEmp_W = TearOff.DataAlt_PDEmp
				End If
				Return _DataAlt_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PDEmp() As AggregateParameter 
			Get
				If _Retencao_PDEmp_W Is Nothing Then
					_Retencao_PDEmp_W = TearOff.Retencao_PDEmp
				End If
				' Any change a caller makes through this returned reference is seen by every later
				' reader of this property until the reset, because they all get the same object.
				Return _Retencao_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodTv_PDEmp() As AggregateParameter 
			Get
				If _CodTv_PDEmp_W Is Nothing Then
					_CodTv_PDEmp_W = TearOff.CodTv_PDEmp
				End If
				Return _CodTv_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodPesFav_PDEmp() As AggregateParameter 
			Get
				If _CodPesFav_PDEmp_W Is Nothing Then
					' This is the only call into the tear-off from this property. After the first
					' read, the tear-off getter runs again for this column only if the field has
					' been cleared.
					_CodPesFav_PDEmp_W = TearOff.CodPesFav_PDEmp
				End If
				Return _CodPesFav_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_PDEmp() As AggregateParameter 
			Get
				If _ChequeNominal_PDEmp_W Is Nothing Then
					_ChequeNominal_PDEmp_W = TearOff.ChequeNominal_PDEmp
				End If
				Return _ChequeNominal_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasTrab_PDEmp() As AggregateParameter 
			Get
				If _DiasTrab_PDEmp_W Is Nothing Then
					' Reading cached properties in any order registers each column once. For
					' example, reading DiasTrab_PDEmp, then Salario_PDEmp, then DiasTrab_PDEmp
					' adds two parameters, and the third read returns the object from the first.
					_DiasTrab_PDEmp_W = TearOff.DiasTrab_PDEmp
				End If
				Return _DiasTrab_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEventoRes_PDEmp() As AggregateParameter 
			Get
				If _CodEventoRes_PDEmp_W Is Nothing Then
					_CodEventoRes_PDEmp_W = TearOff.CodEventoRes_PDEmp
				End If
				Return _CodEventoRes_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEventoPonto_PDEmp() As AggregateParameter 
			Get
				If _CodEventoPonto_PDEmp_W Is Nothing Then
					_CodEventoPonto_PDEmp_W = TearOff.CodEventoPonto_PDEmp
				End If
				Return _CodEventoPonto_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_PDEmp() As AggregateParameter 
			Get
				If _Anexos_PDEmp_W Is Nothing Then
					_Anexos_PDEmp_W = TearOff.Anexos_PDEmp
				End If
				Return _Anexos_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Salario_PDEmp() As AggregateParameter 
			Get
				If _Salario_PDEmp_W Is Nothing Then
					' A read that finds the field filled does no query work, so a repeated read
					' costs only the Nothing test.
					_Salario_PDEmp_W = TearOff.Salario_PDEmp
				End If
				Return _Salario_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Natureza_PDEmp() As AggregateParameter 
			Get
				If _Natureza_PDEmp_W Is Nothing Then
					_Natureza_PDEmp_W = TearOff.Natureza_PDEmp
				End If
				Return _Natureza_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property NumProcINSS_PDEmp() As AggregateParameter 
			Get
				If _NumProcINSS_PDEmp_W Is Nothing Then
					_NumProcINSS_PDEmp_W = TearOff.NumProcINSS_PDEmp
				End If
				Return _NumProcINSS_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property NumProcIRRF_PDEmp() As AggregateParameter 
			Get
				If _NumProcIRRF_PDEmp_W Is Nothing Then
					_NumProcIRRF_PDEmp_W = TearOff.NumProcIRRF_PDEmp
				End If
				Return _NumProcIRRF_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property NumProcFGTS_PDEmp() As AggregateParameter 
			Get
				If _NumProcFGTS_PDEmp_W Is Nothing Then
					_NumProcFGTS_PDEmp_W = TearOff.NumProcFGTS_PDEmp
				End If
				Return _NumProcFGTS_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property VerbaIrrfPlr_PDEmp() As AggregateParameter 
			Get
				If _VerbaIrrfPlr_PDEmp_W Is Nothing Then
					_VerbaIrrfPlr_PDEmp_W = TearOff.VerbaIrrfPlr_PDEmp
				End If
				Return _VerbaIrrfPlr_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasHoras_PDEmp() As AggregateParameter 
			Get
				If _DiasHoras_PDEmp_W Is Nothing Then
					' The getter changes state, so it is not a pure read. Reordering reads changes
					' which access performs the registration, but not how many registrations
					' happen.
					_DiasHoras_PDEmp_W = TearOff.DiasHoras_PDEmp
				End If
				Return _DiasHoras_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodIncINSS_PDEmp() As AggregateParameter 
			Get
				If _CodIncINSS_PDEmp_W Is Nothing Then
					_CodIncINSS_PDEmp_W = TearOff.CodIncINSS_PDEmp
				End If
				Return _CodIncINSS_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodIncIRRF_PDEmp() As AggregateParameter 
			Get
				If _CodIncIRRF_PDEmp_W Is Nothing Then
					_CodIncIRRF_PDEmp_W = TearOff.CodIncIRRF_PDEmp
				End If
				Return _CodIncIRRF_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodIncFGTS_PDEmp() As AggregateParameter 
			Get
				If _CodIncFGTS_PDEmp_W Is Nothing Then
					_CodIncFGTS_PDEmp_W = TearOff.CodIncFGTS_PDEmp
				End If
				Return _CodIncFGTS_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property ExtensaoDecisao_PDEmp() As AggregateParameter 
			Get
				If _ExtensaoDecisao_PDEmp_W Is Nothing Then
					' The check, the assignment and the return must all use the same field. If the
					' check used one field and the assignment another, the checked field would
					' stay Nothing and every read would register a new parameter.
					_ExtensaoDecisao_PDEmp_W = TearOff.ExtensaoDecisao_PDEmp
				End If
				Return _ExtensaoDecisao_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property InicioValidade_PDEmp() As AggregateParameter 
			Get
				If _InicioValidade_PDEmp_W Is Nothing Then
					_InicioValidade_PDEmp_W = TearOff.InicioValidade_PDEmp
				End If
				Return _InicioValidade_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property TerminoValidade_PDEmp() As AggregateParameter 
			Get
				If _TerminoValidade_PDEmp_W Is Nothing Then
					_TerminoValidade_PDEmp_W = TearOff.TerminoValidade_PDEmp
				End If
				Return _TerminoValidade_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescFolha_PDEmp() As AggregateParameter 
			Get
				If _DiasTrabDescFolha_PDEmp_W Is Nothing Then
					_DiasTrabDescFolha_PDEmp_W = TearOff.DiasTrabDescFolha_PDEmp
				End If
				Return _DiasTrabDescFolha_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As AggregateParameter 
			Get
				If _DiasTrabDescAdiant_PDEmp_W Is Nothing Then
					' DiasTrabDescFolha, DiasTrabDescAdiant and DiasTrabDescRescisao are separate
					' columns with separate fields. Nothing in this clause handles them as a
					' group.
					_DiasTrabDescAdiant_PDEmp_W = TearOff.DiasTrabDescAdiant_PDEmp
				End If
				Return _DiasTrabDescAdiant_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As AggregateParameter 
			Get
				If _DiasTrabDescRescisao_PDEmp_W Is Nothing Then
					_DiasTrabDescRescisao_PDEmp_W = TearOff.DiasTrabDescRescisao_PDEmp
				End If
				Return _DiasTrabDescRescisao_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CapEstorno_PDEmp() As AggregateParameter 
			Get
				If _CapEstorno_PDEmp_W Is Nothing Then
					_CapEstorno_PDEmp_W = TearOff.CapEstorno_PDEmp
				End If
				Return _CapEstorno_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Observacao_PDEmp() As AggregateParameter 
			Get
				If _Observacao_PDEmp_W Is Nothing Then
					_Observacao_PDEmp_W = TearOff.Observacao_PDEmp
				End If
				Return _Observacao_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_PDEmp() As AggregateParameter 
			Get
				If _DataInicio_PDEmp_W Is Nothing Then
					_DataInicio_PDEmp_W = TearOff.DataInicio_PDEmp
				End If
				Return _DataInicio_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_PDEmp() As AggregateParameter 
			Get
				If _DataTermino_PDEmp_W Is Nothing Then
					_DataTermino_PDEmp_W = TearOff.DataTermino_PDEmp
				End If
				Return _DataTermino_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Acao_PDEmp() As AggregateParameter 
			Get
				If _Acao_PDEmp_W Is Nothing Then
					_Acao_PDEmp_W = TearOff.Acao_PDEmp
				End If
				Return _Acao_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEvento_PDEmp() As AggregateParameter 
			Get
				If _CodEvento_PDEmp_W Is Nothing Then
					_CodEvento_PDEmp_W = TearOff.CodEvento_PDEmp
				End If
				Return _CodEvento_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property Alocacao_PDEmp() As AggregateParameter 
			Get
				If _Alocacao_PDEmp_W Is Nothing Then
					_Alocacao_PDEmp_W = TearOff.Alocacao_PDEmp
				End If
				Return _Alocacao_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As AggregateParameter 
			Get
				If _AlocacaoDiasTrabDesc_PDEmp_W Is Nothing Then
					_AlocacaoDiasTrabDesc_PDEmp_W = TearOff.AlocacaoDiasTrabDesc_PDEmp
				End If
				Return _AlocacaoDiasTrabDesc_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property TipoHistorico_PDEmp() As AggregateParameter 
			Get
				If _TipoHistorico_PDEmp_W Is Nothing Then
					_TipoHistorico_PDEmp_W = TearOff.TipoHistorico_PDEmp
				End If
				Return _TipoHistorico_PDEmp_W
			End Get
		End Property

		Public ReadOnly Property IncImp_PDEmp() As AggregateParameter 
			Get
				If _IncImp_PDEmp_W Is Nothing Then
					' IncImp_PDEmp is the last cached property in this clause, and its field is
					' also the last one cleared in AggregateClauseReset below.
					_IncImp_PDEmp_W = TearOff.IncImp_PDEmp
				End If
				Return _IncImp_PDEmp_W
			End Get
		End Property

		''' <summary>
		''' Drops every column request made through this clause. Clearing the fields without the
		''' flush would leave the old parameters registered in the query, and the next read of a
		''' column would register a second parameter for it.
		''' </summary>
		Public Sub AggregateClauseReset()

		' One line per column field. A column added to this clause needs its field cleared
		' here as well, or it keeps handing out the parameter from before the reset.
		_Num_PDEmp_W = Nothing
		' Each assignment touches only its own field, so the order among them does not matter.
		' Fields that were never filled are simply set to Nothing again.
		_CodProvDesc_PDEmp_W = Nothing
		_CodEmp_PDEmp_W = Nothing
		_Descricao_PDEmp_W = Nothing
		_Tipo_PDEmp_W = Nothing
		_TipoCalculo_PDEmp_W = Nothing
		_QtdeValor_PDEmp_W = Nothing
		_Porcentual_PDEmp_W = Nothing
		_BaseCalculo_PDEmp_W = Nothing
		_HoraExtraDSR_PDEmp_W = Nothing
		_PorcDSR_PDEmp_W = Nothing
		_RAIS_PDEmp_W = Nothing
		_CategDirf_PDEmp_W = Nothing
		_Rescisao_PDEmp_W = Nothing
		_Irrf_PDEmp_W = Nothing
		_Inss_PDEmp_W = Nothing
		_Fgts_PDEmp_W = Nothing
		_DecTerceiro_PDEmp_W = Nothing
		_Ferias_PDEmp_W = Nothing
		_PensaoAl_PDEmp_W = Nothing
		_ContSindical_PDEmp_W = Nothing
		_BaseAdtoQuinz_PDEmp_W = Nothing
		_AtInat_PDEmp_W = Nothing
		_VerbaIrrf_PDEmp_W = Nothing
		_VerbaDec_PDEmp_W = Nothing
		_VerbaInss_PDEmp_W = Nothing
		_Fixo_PDEmp_W = Nothing
		_ValorLimite_PDEmp_W = Nothing
		_ValorExterno_PDEmp_W = Nothing
		_Instituto_PDEmp_W = Nothing
		_UsrCad_PDEmp_W = Nothing
		_DataCad_PDEmp_W = Nothing
		_CodEntidade_PDEmp_W = Nothing
		_Cap_PDEmp_W = Nothing
		' The fields cleared from here on back the cached properties above, from UsrAlt_PDEmp to
		' IncImp_PDEmp. Each of those getters takes its registering path on its next read.
		_UsrAlt_PDEmp_W = Nothing
		_DataAlt_PDEmp_W = Nothing
		_Retencao_PDEmp_W = Nothing
		_CodTv_PDEmp_W = Nothing
		' After this line, the next read of CodPesFav_PDEmp calls the tear-off again instead of
		' returning the object handed out before the reset.
		_CodPesFav_PDEmp_W = Nothing
		_ChequeNominal_PDEmp_W = Nothing
		_DiasTrab_PDEmp_W = Nothing
		_CodEventoRes_PDEmp_W = Nothing
		_CodEventoPonto_PDEmp_W = Nothing
		_Anexos_PDEmp_W = Nothing
		_Salario_PDEmp_W = Nothing
		_Natureza_PDEmp_W = Nothing
		_NumProcINSS_PDEmp_W = Nothing
		_NumProcIRRF_PDEmp_W = Nothing
		_NumProcFGTS_PDEmp_W = Nothing
		_VerbaIrrfPlr_PDEmp_W = Nothing
		_DiasHoras_PDEmp_W = Nothing
		_CodIncINSS_PDEmp_W = Nothing
		_CodIncIRRF_PDEmp_W = Nothing
		' For these assignments, a second AggregateClauseReset in a row finds every field already
		' Nothing and changes nothing.
		_CodIncFGTS_PDEmp_W = Nothing
		_ExtensaoDecisao_PDEmp_W = Nothing
		_InicioValidade_PDEmp_W = Nothing
		_TerminoValidade_PDEmp_W = Nothing
		_DiasTrabDescFolha_PDEmp_W = Nothing
		_DiasTrabDescAdiant_PDEmp_W = Nothing
		_DiasTrabDescRescisao_PDEmp_W = Nothing
		_CapEstorno_PDEmp_W = Nothing
		_Observacao_PDEmp_W = Nothing
		_DataInicio_PDEmp_W = Nothing
		_DataTermino_PDEmp_W = Nothing
		_Acao_PDEmp_W = Nothing
		_CodEvento_PDEmp_W = Nothing
		_Alocacao_PDEmp_W = Nothing
		_AlocacaoDiasTrabDesc_PDEmp_W = Nothing
		_TipoHistorico_PDEmp_W = Nothing
		' This is the last field cleared, and the flush follows it. By the time the flush runs, no
		' field still holds a parameter from before the reset.
		_IncImp_PDEmp_W = Nothing
			' The flush runs after every cached field is cleared, so the next read of any
			' column property builds a fresh parameter and registers it into an empty list.
			' Flushing alone would leave the cached properties returning parameters the query
			' no longer holds, and because a filled field skips registration, those columns
			' would never be added back.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class


#End Region	




End Class
