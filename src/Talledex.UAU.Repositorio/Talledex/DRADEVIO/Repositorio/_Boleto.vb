' Extends the _Boleto entity, a SqlClientEntity, with an aggregate clause and a join clause for
' building queries over its columns. Aggregate columns are added in two ways. The clause's cached
' properties take a parameter from TearOff once and keep it. The TearOffAggregateParameter getters
' build a new AggregateParameter on every read and add it straight to the entity's query.
' AggregateClauseReset empties the cache and the query's aggregate list together, so reads after
' it register fresh parameters. JoinClause wraps one JoinParameter, and its result-column methods,
' its condition clearing and its lazily built TearOffJoinParameter all share it.
Imports Talledex.UAU.Repositorio
Imports Talledex.DRADEVIO.DAL

Namespace Global.Talledex.DRADEVIO.Repositorio
Partial Public MustInherit Class _Boleto
	Inherits SqlClientEntity

		#Region "AggregateClause"
		Partial Public class AggregateClause

		''' <summary>
		''' The TearOff getter is read only while the cached field is Nothing. Every read of a
		''' TearOffAggregateParameter getter adds a new parameter to the query, so without this
		''' cache each access would register the column again. The cached instance is returned until
		''' AggregateClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property CodigoDeBarras_Bol() As AggregateParameter
			Get
				' Worked case: the first read finds the field Nothing, takes one parameter from
				' TearOff and stores it, so the query has one CodigoDeBarras_Bol entry. A second
				' and a third read skip this branch, and the query still has one entry, not three.
				If Me._CodigoDeBarras_Bol_W Is Nothing Then
					' TearOff is evaluated only inside this branch, so the column reaches the
					' query once per reset cycle however many times the property is read. If that
					' read throws, the field stays Nothing and the next read tries again.
					Me._CodigoDeBarras_Bol_W = TearOff.CodigoDeBarras_Bol
				End If
				' The stored reference is returned, so every caller between resets works on the
				' same parameter object that was handed over on the first read.
				Return Me._CodigoDeBarras_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same lazy caching as CodigoDeBarras_Bol: the parameter is registered once and then
		''' reused until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property IdUnicoCancelamento_bol() As AggregateParameter
			Get
				' The Is Nothing test is the whole cache check. Nothing here compares the cached
				' parameter with what the query still holds, which is why AggregateClauseReset
				' clears both sides together.
				If Me._IdUnicoCancelamento_bol_W Is Nothing Then
					Me._IdUnicoCancelamento_bol_W = TearOff.IdUnicoCancelamento_bol
				End If
				' Between resets every read yields the same reference, so two reads compared with
				' Is give True.
				Return Me._IdUnicoCancelamento_bol_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached aggregate field and empties the query's aggregate parameter list.
		''' Both halves are needed. Flushing the query alone would leave cached parameters that are
		''' no longer on the query, so later reads would return them without registering them again.
		''' Clearing the fields alone would leave the old parameters in the query.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Each field must be set to Nothing so the next property read goes back through TearOff
		' and registers a fresh parameter on the query. A column added to the clause without a
		' line here keeps its stale parameter after a reset.
		_SeuNum_Bol_W = Nothing
		' These assignments do not depend on each other, so any order gives the same result as
		' long as all of them finish before the flush below.
		_Banco_Bol_W = Nothing
		_DataEmis_Bol_W = Nothing
		_DataGera_Bol_W = Nothing
		_NumArq_Bol_W = Nothing
		_LocalPgto_Bol_W = Nothing
		_NumDoc_Bol_W = Nothing
		_Aceite_Bol_W = Nothing
		_Especie_Bol_W = Nothing
		_Carteira_Bol_W = Nothing
		_EspecieDoc_Bol_W = Nothing
		_AgCodCed_Bol_W = Nothing
		_NossoNum_Bol_W = Nothing
		_ValDesconto_Bol_W = Nothing
		_ValDeducao_Bol_W = Nothing
		_ValMoraMulta_Bol_W = Nothing
		_ValAcrescimo_Bol_W = Nothing
		_ValCobrado_Bol_W = Nothing
		_ValDoc_Bol_W = Nothing
		_Instrucao_Bol_W = Nothing
		_CampoLivre_Bol_W = Nothing
		_DataCorrecao_Bol_W = Nothing
		_UsoBanco_Bol_W = Nothing
		_ClienteVen_Bol_W = Nothing
		' The lowercase bol suffix on this and several other fields is part of the field name and
		' has to be kept exactly as spelled.
		_DataVenc_bol_W = Nothing
		_ValDiaAtraso_Bol_W = Nothing
		_ValMultaAtraso_Bol_W = Nothing
		_Empresa_bol_W = Nothing
		_ContaBanco_bol_W = Nothing
		_BoletoParcial_bol_W = Nothing
		_InstrucaoImp_bol_W = Nothing
		_LinhaDigitavel_Bol_W = Nothing
		_DataAlt_Bol_W = Nothing
		_CedenteRemessa_bol_W = Nothing
		_EnviaPorEmail_bol_W = Nothing
		_DataEnvioPorEmail_bol_W = Nothing
		_TipoCobranca_bol_W = Nothing
		_DataReenvioPorEmail_bol_W = Nothing
		_EmpresaPcb_bol_W = Nothing
		_NumPcb_bol_W = Nothing
		_Origem_bol_W = Nothing
		_Agencia_bol_W = Nothing
		_Convenio_bol_W = Nothing
		_TipoInsc_bol_W = Nothing
		_CGC_bol_W = Nothing
		_RegistroOnLine_Bol_W = Nothing
		_OrigemBoleto_bol_W = Nothing
		_Ididc_bol_W = Nothing
		_BoletoBase64_bol_W = Nothing
		_IdUnicoIntermediario_bol_W = Nothing
		' Trace: read CodigoDeBarras_Bol, call AggregateClauseReset, then read it again. The reset
		' leaves the field Nothing and the query without aggregates, so the second read registers
		' one new parameter and the query ends with exactly one, not zero and not two.
		_CodigoDeBarras_Bol_W = Nothing
		' This is the last of 52 cleared fields. The same 52 columns appear in the same order as
		' tear-off getters and as JoinCondition fields, so a new column needs an entry in each
		' list.
		_IdUnicoCancelamento_bol_W = Nothing
			' This runs after the fields are cleared, so the query and the cache both end up empty
			' together.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Hidden from COM. Instances are meant to be reached only through the clause's TearOff
		''' property.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			''' <summary>
			''' The clause is required because every getter reaches the query through
			''' _clause._entity. A Nothing clause fails with a NullReferenceException on the first
			''' getter read, not here.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' Only the clause is kept, not its entity or query. Each getter therefore resolves
				' _clause._entity.Query when it runs and adds to whichever query the entity holds
				' at that moment.
				Me._clause = clause
			End Sub
	
		''' <summary>
		''' Unlike the cached properties on AggregateClause, each read of these getters creates and
		''' registers a new parameter. Reading the same property twice adds two aggregate parameters
		''' for the column.
		''' </summary>
		Public ReadOnly Property SeuNum_Bol() As AggregateParameter
			Get
				' The string passed in is the column name and must match the Parameters entry
				' beside it. A mismatch produces an aggregate over one column that is labelled as
				' another.
				Dim where As AggregateParameter = New AggregateParameter("SeuNum_Bol", Parameters.SeuNum_Bol)
				' Registration happens inside the getter, so merely reading the property changes
				' the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The returned instance is the one just added, so a caller who changes it also
				' changes the entry inside the query.
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_Bol() As AggregateParameter
			Get
				' Same build, register and return steps as SeuNum_Bol. No guard stops a repeat, so
				' reading this getter inside a loop adds one entry per pass: five passes give five
				' Banco_Bol aggregates.
				Dim where As AggregateParameter = New AggregateParameter("Banco_Bol", Parameters.Banco_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEmis_Bol() As AggregateParameter
			Get
				' A debugger that evaluates this getter to show its value runs the same code, so
				' inspecting it also adds an entry to the query.
				Dim where As AggregateParameter = New AggregateParameter("DataEmis_Bol", Parameters.DataEmis_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataGera_Bol() As AggregateParameter
			Get
				' Every getter in this class is identical apart from the column name and the
				' Parameters member, so nothing here changes with what a column holds.
				Dim where As AggregateParameter = New AggregateParameter("DataGera_Bol", Parameters.DataGera_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumArq_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumArq_Bol", Parameters.NumArq_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property LocalPgto_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("LocalPgto_Bol", Parameters.LocalPgto_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumDoc_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumDoc_Bol", Parameters.NumDoc_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Aceite_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Aceite_Bol", Parameters.Aceite_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Especie_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Especie_Bol", Parameters.Especie_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Carteira_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Carteira_Bol", Parameters.Carteira_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EspecieDoc_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EspecieDoc_Bol", Parameters.EspecieDoc_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AgCodCed_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AgCodCed_Bol", Parameters.AgCodCed_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NossoNum_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NossoNum_Bol", Parameters.NossoNum_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDesconto_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValDesconto_Bol", Parameters.ValDesconto_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDeducao_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValDeducao_Bol", Parameters.ValDeducao_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValMoraMulta_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValMoraMulta_Bol", Parameters.ValMoraMulta_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValAcrescimo_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValAcrescimo_Bol", Parameters.ValAcrescimo_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCobrado_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValCobrado_Bol", Parameters.ValCobrado_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDoc_Bol() As AggregateParameter
			Get
				' Each entry added here stays on the query until FlushAggregateParameters runs,
				' and AggregateClauseReset is where that call is made.
				Dim where As AggregateParameter = New AggregateParameter("ValDoc_Bol", Parameters.ValDoc_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Instrucao_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Instrucao_Bol", Parameters.Instrucao_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CampoLivre_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CampoLivre_Bol", Parameters.CampoLivre_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCorrecao_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataCorrecao_Bol", Parameters.DataCorrecao_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsoBanco_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsoBanco_Bol", Parameters.UsoBanco_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ClienteVen_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ClienteVen_Bol", Parameters.ClienteVen_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataVenc_bol() As AggregateParameter
			Get
				' The string and the Parameters member share the lowercase bol suffix here, unlike
				' the Bol columns above. Both spellings are kept as they stand.
				Dim where As AggregateParameter = New AggregateParameter("DataVenc_bol", Parameters.DataVenc_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDiaAtraso_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValDiaAtraso_Bol", Parameters.ValDiaAtraso_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValMultaAtraso_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValMultaAtraso_Bol", Parameters.ValMultaAtraso_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Empresa_bol", Parameters.Empresa_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContaBanco_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ContaBanco_bol", Parameters.ContaBanco_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BoletoParcial_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("BoletoParcial_bol", Parameters.BoletoParcial_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InstrucaoImp_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("InstrucaoImp_bol", Parameters.InstrucaoImp_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property LinhaDigitavel_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("LinhaDigitavel_Bol", Parameters.LinhaDigitavel_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataAlt_Bol", Parameters.DataAlt_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CedenteRemessa_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CedenteRemessa_bol", Parameters.CedenteRemessa_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EnviaPorEmail_bol() As AggregateParameter
			Get
				' The object the query keeps is the same object returned here, so discarding the
				' return value does not undo the registration.
				Dim where As AggregateParameter = New AggregateParameter("EnviaPorEmail_bol", Parameters.EnviaPorEmail_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEnvioPorEmail_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataEnvioPorEmail_bol", Parameters.DataEnvioPorEmail_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoCobranca_bol", Parameters.TipoCobranca_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataReenvioPorEmail_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataReenvioPorEmail_bol", Parameters.DataReenvioPorEmail_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaPcb_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EmpresaPcb_bol", Parameters.EmpresaPcb_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPcb_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumPcb_bol", Parameters.NumPcb_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Origem_bol", Parameters.Origem_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Agencia_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Agencia_bol", Parameters.Agencia_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Convenio_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Convenio_bol", Parameters.Convenio_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoInsc_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoInsc_bol", Parameters.TipoInsc_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CGC_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CGC_bol", Parameters.CGC_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RegistroOnLine_Bol() As AggregateParameter
			Get
				' A column is aggregated through this class only by way of its getter. A column
				' added to Parameters without a getter here has no route into the query from this
				' class.
				Dim where As AggregateParameter = New AggregateParameter("RegistroOnLine_Bol", Parameters.RegistroOnLine_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemBoleto_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("OrigemBoleto_bol", Parameters.OrigemBoleto_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ididc_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Ididc_bol", Parameters.Ididc_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BoletoBase64_bol() As AggregateParameter
			Get
				' Reading several getters once each adds one entry per column: three different
				' getters read once each leave three entries on the query.
				Dim where As AggregateParameter = New AggregateParameter("BoletoBase64_bol", Parameters.BoletoBase64_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IdUnicoIntermediario_bol() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("IdUnicoIntermediario_bol", Parameters.IdUnicoIntermediario_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoDeBarras_Bol() As AggregateParameter
			Get
				' Reading this getter directly, instead of the clause's cached CodigoDeBarras_Bol,
				' adds an entry on every read. Clearing that cache field alone does not remove the
				' entries.
				Dim where As AggregateParameter = New AggregateParameter("CodigoDeBarras_Bol", Parameters.CodigoDeBarras_Bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IdUnicoCancelamento_bol() As AggregateParameter
			Get
				' Same contrast for IdUnicoCancelamento_bol: the clause's cached property of that
				' name holds one parameter between resets, while this getter registers a new one
				' each time.
				Dim where As AggregateParameter = New AggregateParameter("IdUnicoCancelamento_bol", Parameters.IdUnicoCancelamento_bol)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Set only by the constructor, and used as the route to the owning entity's query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
	#End Region	

		End Class
		#End Region	

		#Region "JoinClause"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public class JoinClause

			''' <summary>
			''' Every member of the clause works on this one JoinParameter. Result columns, join
			''' conditions and the tear-off all act on the same object.
			''' </summary>
			Public sub New(ByVal JParameter as JoinParameter)
				' The argument is not checked. A Nothing JParameter is stored as it is and raises
				' a NullReferenceException once AddResultColumn, ClearResultColumn or
				' ClearJoinConditions dereferences it.
				Me._joinparameter = JParameter
			End Sub

			''' <summary>
			''' There is one JoinCondition slot per column, 52 in all, each starting as Nothing.
			''' Their count and order match the fields cleared in AggregateClauseReset and the
			''' getters of TearOffAggregateParameter.
			''' </summary>
			Private _SeuNum_Bol_J As JoinCondition = Nothing
			Private _Banco_Bol_J As JoinCondition = Nothing
			Private _DataEmis_Bol_J As JoinCondition = Nothing
			Private _DataGera_Bol_J As JoinCondition = Nothing
			Private _NumArq_Bol_J As JoinCondition = Nothing
			Private _LocalPgto_Bol_J As JoinCondition = Nothing
			Private _NumDoc_Bol_J As JoinCondition = Nothing
			Private _Aceite_Bol_J As JoinCondition = Nothing
			Private _Especie_Bol_J As JoinCondition = Nothing
			Private _Carteira_Bol_J As JoinCondition = Nothing
			Private _EspecieDoc_Bol_J As JoinCondition = Nothing
			Private _AgCodCed_Bol_J As JoinCondition = Nothing
			Private _NossoNum_Bol_J As JoinCondition = Nothing
			Private _ValDesconto_Bol_J As JoinCondition = Nothing
			Private _ValDeducao_Bol_J As JoinCondition = Nothing
			Private _ValMoraMulta_Bol_J As JoinCondition = Nothing
			Private _ValAcrescimo_Bol_J As JoinCondition = Nothing
			Private _ValCobrado_Bol_J As JoinCondition = Nothing
			Private _ValDoc_Bol_J As JoinCondition = Nothing
			Private _Instrucao_Bol_J As JoinCondition = Nothing
			Private _CampoLivre_Bol_J As JoinCondition = Nothing
			Private _DataCorrecao_Bol_J As JoinCondition = Nothing
			Private _UsoBanco_Bol_J As JoinCondition = Nothing
			Private _ClienteVen_Bol_J As JoinCondition = Nothing
			Private _DataVenc_bol_J As JoinCondition = Nothing
			Private _ValDiaAtraso_Bol_J As JoinCondition = Nothing
			Private _ValMultaAtraso_Bol_J As JoinCondition = Nothing
			Private _Empresa_bol_J As JoinCondition = Nothing
			Private _ContaBanco_bol_J As JoinCondition = Nothing
			Private _BoletoParcial_bol_J As JoinCondition = Nothing
			Private _InstrucaoImp_bol_J As JoinCondition = Nothing
			Private _LinhaDigitavel_Bol_J As JoinCondition = Nothing
			Private _DataAlt_Bol_J As JoinCondition = Nothing
			Private _CedenteRemessa_bol_J As JoinCondition = Nothing
			Private _EnviaPorEmail_bol_J As JoinCondition = Nothing
			Private _DataEnvioPorEmail_bol_J As JoinCondition = Nothing
			Private _TipoCobranca_bol_J As JoinCondition = Nothing
			Private _DataReenvioPorEmail_bol_J As JoinCondition = Nothing
			Private _EmpresaPcb_bol_J As JoinCondition = Nothing
			Private _NumPcb_bol_J As JoinCondition = Nothing
			Private _Origem_bol_J As JoinCondition = Nothing
			Private _Agencia_bol_J As JoinCondition = Nothing
			Private _Convenio_bol_J As JoinCondition = Nothing
			Private _TipoInsc_bol_J As JoinCondition = Nothing
			Private _CGC_bol_J As JoinCondition = Nothing
			Private _RegistroOnLine_Bol_J As JoinCondition = Nothing
			Private _OrigemBoleto_bol_J As JoinCondition = Nothing
			Private _Ididc_bol_J As JoinCondition = Nothing
			Private _BoletoBase64_bol_J As JoinCondition = Nothing
			Private _IdUnicoIntermediario_bol_J As JoinCondition = Nothing
			Private _CodigoDeBarras_Bol_J As JoinCondition = Nothing
			Private _IdUnicoCancelamento_bol_J As JoinCondition = Nothing

		''' <summary>
		''' ColumnName is handed to the join parameter unchanged. It names a column of the joined
		''' table, not of the slip table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Nothing here checks for duplicate or empty names. Each call, including one that
			' repeats a ColumnName, is passed straight to AddResultColumnFromJoinedTable.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName )
		End Sub

		''' <summary>
		''' Removes every result column chosen for the joined table, not just one.
		''' </summary>
		Public Sub ClearResultColumn()
			' Join conditions are left untouched. ClearJoinConditions is the separate step that
			' removes those.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		''' <summary>
		''' Empties the condition list of the shared JoinParameter. The tear-off is built over that
		''' same JoinParameter, so it sees the emptied list too.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The collection is emptied in place rather than replaced, so any reference to
			' JoinConditions taken before the call reads as empty afterwards. Protected limits the
			' call to this class and its derived classes.
			_joinparameter.JoinConditions.Clear()
		End Sub

		''' <summary>
		''' The constructor assigns this field, and every member of the clause dereferences it
		''' without a null check.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff as TearOffJoinParameter

		''' <summary>
		''' Created once on first read and reused afterwards, so every caller gets the same tear-off
		''' bound to this clause's JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The first read builds one TearOffJoinParameter. Later reads skip this branch, so
				' two reads compared with Is give True.
				If Me._tearOff Is Nothing  Then
					' The tear-off receives the JoinParameter itself, not the clause, so it works
					' on the same object that AddResultColumn and ClearJoinConditions change.
					Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return Me._tearOff
			End Get
		End Property
		End Class
		#End Region	

End Class
End Namespace
