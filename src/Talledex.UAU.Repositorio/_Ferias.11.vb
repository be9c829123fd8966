' Builds the aggregate parameters for the _Ferias entity's query, one per column.
' TearOffAggregateParameter creates a new AggregateParameter on every property read. Each one
' pairs a literal column name with its Parameters definition and is added to the entity's query at
' once. The AggregateClause properties wrap those reads with a backing field per column, so a
' column goes into the query once until AggregateClauseReset clears the fields and flushes the
' query's aggregate list. The only shared state is the entity's Query, reached through _entity. A
' caller that reads a TearOff property directly and also reads the matching caching property
' registers that column twice.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports Talledex.UAU


Partial Public MustInherit Class _Ferias
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Back-reference to the owning clause. The entity and its query are read through it on
			''' every property access, so each parameter registers with whatever query the entity
			''' holds at that moment.
			''' </summary>
			Private _clause As AggregateClause

			''' <summary>
			''' The clause is not checked here. Every property dereferences it, so a Nothing clause
			''' surfaces as a NullReferenceException on the first property read, not at
			''' construction.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' Only the reference is stored. Constructing this object registers nothing, so an
				' instance whose properties are never read leaves the query untouched.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read builds a new parameter and adds it to the query, so reading this property
			''' twice registers the column twice. All properties in this class follow the same
			''' pattern. Code that wants one parameter per column should read the caching properties
			''' on AggregateClause instead.
			''' </summary>
			Public ReadOnly Property Empresa_Fer() As AggregateParameter
				Get
					' The column name string and the Parameters member are written separately.
					' Renaming a column means changing both, or the parameter will carry a name
					' that does not match its definition.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_Fer", Parameters.Empresa_Fer)
					' Registration happens before the return, so the parameter is part of the
					' query even if the caller discards the result.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The caller gets the instance that was just registered. Keeping this
					' reference is the only way back to it, because another read of the property
					' produces a new parameter.
					Return where
				End Get
			End Property

			''' <summary>
			''' Obra_Fer takes the same three steps as Empresa_Fer: build, register, return. Three
			''' reads produce three distinct Obra_Fer parameters in the query, and each caller holds
			''' only the one its own read returned.
			''' </summary>
			Public ReadOnly Property Obra_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_Fer", Parameters.Obra_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataInicio_Fer and DataTermino_Fer are separate columns with separate parameters.
			''' Reading both adds two entries to the query, one for each read.
			''' </summary>
			Public ReadOnly Property DataInicio_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataInicio_Fer", Parameters.DataInicio_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataTermino_Fer", Parameters.DataTermino_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each getter here changes the query. Even evaluating Valor_Fer in a debugger watch
			''' window registers another parameter.
			''' </summary>
			Public ReadOnly Property Valor_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Valor_Fer", Parameters.Valor_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAbono_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValAbono_Fer", Parameters.ValAbono_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAbonoParc_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValAbonoParc_Fer", Parameters.ValAbonoParc_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValIrrf_Fer and ValInss_Fer differ by one word in both the literal and the
			''' Parameters member. When a getter is copied to add a column, both spots must change,
			''' or two columns end up sharing a name or a definition.
			''' </summary>
			Public ReadOnly Property ValIrrf_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValIrrf_Fer", Parameters.ValIrrf_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValInss_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValInss_Fer", Parameters.ValInss_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' No getter checks what the query already holds. If ValAdiantamento_Fer was registered
			''' through another path, reading it here adds a second entry.
			''' </summary>
			Public ReadOnly Property ValAdiantamento_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValAdiantamento_Fer", Parameters.ValAdiantamento_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAdiantDecTer_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValAdiantDecTer_Fer", Parameters.ValAdiantDecTer_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAdicional_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValAdicional_Fer", Parameters.ValAdicional_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSalBase_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValSalBase_Fer", Parameters.ValSalBase_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIrrf_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcIrrf_Fer", Parameters.PorcIrrf_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcInss_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcInss_Fer", Parameters.PorcInss_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading QtdeDias_Fer inside a loop registers one parameter per pass. Read it once
			''' and keep the returned reference if the loop needs it.
			''' </summary>
			Public ReadOnly Property QtdeDias_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeDias_Fer", Parameters.QtdeDias_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeFaltas_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeFaltas_Fer", Parameters.QtdeFaltas_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FeriasDefinit_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FeriasDefinit_Fer", Parameters.FeriasDefinit_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotalDesc_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTotalDesc_Fer", Parameters.ValTotalDesc_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal must match the Parameters member exactly. Nothing here compares the two,
			''' so a typo in either one goes unnoticed at this point.
			''' </summary>
			Public ReadOnly Property ValAssiduidade_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValAssiduidade_Fer", Parameters.ValAssiduidade_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValFerDobro_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValFerDobro_Fer", Parameters.ValFerDobro_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAbonoDobro_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValAbonoDobro_Fer", Parameters.ValAbonoDobro_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValMedias_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValMedias_Fer", Parameters.ValMedias_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' QtdeDiasCol_Fer and QtdeDias_Fer are distinct getters. Reading one never registers
			''' the other.
			''' </summary>
			Public ReadOnly Property QtdeDiasCol_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeDiasCol_Fer", Parameters.QtdeDiasCol_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MediaHoraExtra_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MediaHoraExtra_Fer", Parameters.MediaHoraExtra_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValGratificacao_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValGratificacao_Fer", Parameters.ValGratificacao_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValLicencaRemun_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValLicencaRemun_Fer", Parameters.ValLicencaRemun_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataPgto_Fer, and DataPrevistaPgto_Fer further on, are separate columns. Each has
			''' its own literal name, and neither one stands in for the other.
			''' </summary>
			Public ReadOnly Property DataPgto_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataPgto_Fer", Parameters.DataPgto_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_Fer", Parameters.UsrCad_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_Fer", Parameters.DataCad_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFer_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumFer_Fer", Parameters.NumFer_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCapRH_Fer", Parameters.NumCapRH_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every getter in this class, DataAnoAq_Fer returns a new object each time. Two
			''' reads therefore give references that are never the same instance.
			''' </summary>
			Public ReadOnly Property DataAnoAq_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAnoAq_Fer", Parameters.DataAnoAq_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Coletiva_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Coletiva_Fer", Parameters.Coletiva_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumProc_Fer, EmpresaProc_Fer and ObraProc_Fer are separate from Empresa_Fer and
			''' Obra_Fer. When editing, keep the Proc part in both the literal and the Parameters
			''' member.
			''' </summary>
			Public ReadOnly Property NumProc_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumProc_Fer", Parameters.NumProc_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescVerbaFixa_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DescVerbaFixa_Fer", Parameters.DescVerbaFixa_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal is taken as written, with no change of case or spacing.
			''' CalcDsrHxAdicNot_Fer must keep its mixed capitals to match its Parameters member.
			''' </summary>
			Public ReadOnly Property CalcDsrHxAdicNot_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CalcDsrHxAdicNot_Fer", Parameters.CalcDsrHxAdicNot_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CalcSobPerAquisitivo_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CalcSobPerAquisitivo_Fer", Parameters.CalcSobPerAquisitivo_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_Fer", Parameters.EmpresaProc_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraProc_Fer", Parameters.ObraProc_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTribFgtsD_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTribFgtsD_Fer", Parameters.ValTribFgtsD_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' AggregateClause.ValFgtsD_Fer calls this getter once and caches the result. Reading
			''' this getter directly as well leaves a second ValFgtsD_Fer parameter that the cache
			''' does not track. Only the flush in AggregateClauseReset removes it.
			''' </summary>
			Public ReadOnly Property ValFgtsD_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValFgtsD_Fer", Parameters.ValFgtsD_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LicencaRemunerada_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("LicencaRemunerada_Fer", Parameters.LicencaRemunerada_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The property name, the string and the Parameters member are all spelled CAP_Fer.
			''' Keep the capitals in the string, because nothing here normalises the name.
			''' </summary>
			Public ReadOnly Property CAP_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CAP_Fer", Parameters.CAP_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTribIrrf_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValTribIrrf_Fer", Parameters.ValTribIrrf_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AbonoAntesDepois_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AbonoAntesDepois_Fer", Parameters.AbonoAntesDepois_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasAbono_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QtdeDiasAbono_Fer", Parameters.QtdeDiasAbono_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter is also cached by AggregateClause.AvosInteiroFracionado_Fer. A new
			''' column needs a getter here. If it should be cached, it also needs a backing field, a
			''' property on AggregateClause and a line in AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property AvosInteiroFracionado_Fer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AvosInteiroFracionado_Fer", Parameters.AvosInteiroFracionado_Fer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class

#End Region	' TearOff's

		''' <summary>
		''' Created on first read and cached in the backing field. Later reads return the same
		''' instance, so the column is not added to the query again through TearOff. The properties
		''' below repeat this pattern, one field per column.
		''' </summary>
		Public ReadOnly Property ValFgtsD_Fer() As AggregateParameter 
			Get
				' A Nothing field is the only marker for "not yet created". AggregateClauseReset
				' relies on this by setting each field back to Nothing, which makes the next read
				' create and register a fresh parameter.
				If _ValFgtsD_Fer_W Is Nothing Then
					' TearOff.ValFgtsD_Fer both creates and registers the parameter. The field
					' therefore stores the very instance that the query now holds.
					_ValFgtsD_Fer_W = TearOff.ValFgtsD_Fer
				End If
				' The cached value is returned without checking that the query still holds it.
				' Keeping the field and the query in step is left to AggregateClauseReset.
				Return _ValFgtsD_Fer_W
			End Get
		End Property

		''' <summary>
		''' LicencaRemunerada_Fer and ValLicencaRemun_Fer are different columns with different cache
		''' fields. Caching one does not stop the other from registering its own parameter.
		''' </summary>
		Public ReadOnly Property LicencaRemunerada_Fer() As AggregateParameter 
			Get
				If _LicencaRemunerada_Fer_W Is Nothing Then
					_LicencaRemunerada_Fer_W = TearOff.LicencaRemunerada_Fer
				End If
				' Every caller between resets gets this same object. Whatever one caller changes
				' on it is seen by every other caller and by the query that holds it.
				Return _LicencaRemunerada_Fer_W
			End Get
		End Property

		''' <summary>
		''' Worked trace: the first read finds _CAP_Fer_W Nothing and calls TearOff.CAP_Fer, which
		''' adds one CAP_Fer parameter. The second and third reads return that same object, and the
		''' query still holds only one.
		''' </summary>
		Public ReadOnly Property CAP_Fer() As AggregateParameter 
			Get
				If _CAP_Fer_W Is Nothing Then
					_CAP_Fer_W = TearOff.CAP_Fer
				End If
				Return _CAP_Fer_W
			End Get
		End Property

		Public ReadOnly Property ValTribIrrf_Fer() As AggregateParameter 
			Get
				If _ValTribIrrf_Fer_W Is Nothing Then
					_ValTribIrrf_Fer_W = TearOff.ValTribIrrf_Fer
				End If
				Return _ValTribIrrf_Fer_W
			End Get
		End Property

		''' <summary>
		''' AbonoAntesDepois_Fer is cached the same way. Its TearOff getter is called at most once
		''' between resets, as long as nothing reads it directly.
		''' </summary>
		Public ReadOnly Property AbonoAntesDepois_Fer() As AggregateParameter 
			Get
				If _AbonoAntesDepois_Fer_W Is Nothing Then
					_AbonoAntesDepois_Fer_W = TearOff.AbonoAntesDepois_Fer
				End If
				Return _AbonoAntesDepois_Fer_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasAbono_Fer() As AggregateParameter 
			Get
				If _QtdeDiasAbono_Fer_W Is Nothing Then
					_QtdeDiasAbono_Fer_W = TearOff.QtdeDiasAbono_Fer
				End If
				Return _QtdeDiasAbono_Fer_W
			End Get
		End Property

		Public ReadOnly Property AvosInteiroFracionado_Fer() As AggregateParameter 
			Get
				If _AvosInteiroFracionado_Fer_W Is Nothing Then
					_AvosInteiroFracionado_Fer_W = TearOff.AvosInteiroFracionado_Fer
				End If
				Return _AvosInteiroFracionado_Fer_W
			End Get
		End Property

		''' <summary>
		''' FeriasConvencao_Fer goes through TearOff like the others. The one-registration-per-reset
		''' rule covers only reads made through this property.
		''' </summary>
		Public ReadOnly Property FeriasConvencao_Fer() As AggregateParameter 
			Get
				If _FeriasConvencao_Fer_W Is Nothing Then
					_FeriasConvencao_Fer_W = TearOff.FeriasConvencao_Fer
				End If
				Return _FeriasConvencao_Fer_W
			End Get
		End Property

		Public ReadOnly Property DataIniFerias_Fer() As AggregateParameter 
			Get
				If _DataIniFerias_Fer_W Is Nothing Then
					_DataIniFerias_Fer_W = TearOff.DataIniFerias_Fer
				End If
				Return _DataIniFerias_Fer_W
			End Get
		End Property

		''' <summary>
		''' DataIniFerias_Fer and DataFimFerias_Fer each have their own field. Reading one leaves
		''' the other Nothing until it is read itself.
		''' </summary>
		Public ReadOnly Property DataFimFerias_Fer() As AggregateParameter 
			Get
				If _DataFimFerias_Fer_W Is Nothing Then
					_DataFimFerias_Fer_W = TearOff.DataFimFerias_Fer
				End If
				Return _DataFimFerias_Fer_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_Fer() As AggregateParameter 
			Get
				If _CodCargo_Fer_W Is Nothing Then
					_CodCargo_Fer_W = TearOff.CodCargo_Fer
				End If
				Return _CodCargo_Fer_W
			End Get
		End Property

		''' <summary>
		''' If TearOff.NumFunc_Fer throws, the assignment never runs and _NumFunc_Fer_W stays
		''' Nothing. The next read then tries to create and register the parameter again.
		''' </summary>
		Public ReadOnly Property NumFunc_Fer() As AggregateParameter 
			Get
				If _NumFunc_Fer_W Is Nothing Then
					_NumFunc_Fer_W = TearOff.NumFunc_Fer
				End If
				Return _NumFunc_Fer_W
			End Get
		End Property

		''' <summary>
		''' CodDep_Fer and CodCargo_Fer above follow the identical check-create-return sequence.
		''' Only the field and the TearOff member differ.
		''' </summary>
		Public ReadOnly Property CodDep_Fer() As AggregateParameter 
			Get
				If _CodDep_Fer_W Is Nothing Then
					_CodDep_Fer_W = TearOff.CodDep_Fer
				End If
				Return _CodDep_Fer_W
			End Get
		End Property

		Public ReadOnly Property MediasHoraExtraSeparada_Fer() As AggregateParameter 
			Get
				If _MediasHoraExtraSeparada_Fer_W Is Nothing Then
					_MediasHoraExtraSeparada_Fer_W = TearOff.MediasHoraExtraSeparada_Fer
				End If
				Return _MediasHoraExtraSeparada_Fer_W
			End Get
		End Property

		Public ReadOnly Property Observacao_Fer() As AggregateParameter 
			Get
				If _Observacao_Fer_W Is Nothing Then
					_Observacao_Fer_W = TearOff.Observacao_Fer
				End If
				Return _Observacao_Fer_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasLicRemunerada_Fer() As AggregateParameter 
			Get
				If _QtdeDiasLicRemunerada_Fer_W Is Nothing Then
					_QtdeDiasLicRemunerada_Fer_W = TearOff.QtdeDiasLicRemunerada_Fer
				End If
				Return _QtdeDiasLicRemunerada_Fer_W
			End Get
		End Property

		''' <summary>
		''' This property, its field and its TearOff call all keep the lowercase _fer suffix. Visual
		''' Basic names are not case-sensitive, so the casing does not change which member is bound.
		''' </summary>
		Public ReadOnly Property QtdeDiasNConsiderados_fer() As AggregateParameter 
			Get
				If _QtdeDiasNConsiderados_fer_W Is Nothing Then
					_QtdeDiasNConsiderados_fer_W = TearOff.QtdeDiasNConsiderados_fer
				End If
				Return _QtdeDiasNConsiderados_fer_W
			End Get
		End Property

		Public ReadOnly Property AbonoDasFaltas_fer() As AggregateParameter 
			Get
				If _AbonoDasFaltas_fer_W Is Nothing Then
					_AbonoDasFaltas_fer_W = TearOff.AbonoDasFaltas_fer
				End If
				Return _AbonoDasFaltas_fer_W
			End Get
		End Property

		Public ReadOnly Property DobroParcial_fer() As AggregateParameter 
			Get
				If _DobroParcial_fer_W Is Nothing Then
					_DobroParcial_fer_W = TearOff.DobroParcial_fer
				End If
				Return _DobroParcial_fer_W
			End Get
		End Property

		Public ReadOnly Property CalculoUmTerco_Fer() As AggregateParameter 
			Get
				If _CalculoUmTerco_Fer_W Is Nothing Then
					_CalculoUmTerco_Fer_W = TearOff.CalculoUmTerco_Fer
				End If
				Return _CalculoUmTerco_Fer_W
			End Get
		End Property

		Public ReadOnly Property NumFerSemUmTerco_Fer() As AggregateParameter 
			Get
				If _NumFerSemUmTerco_Fer_W Is Nothing Then
					_NumFerSemUmTerco_Fer_W = TearOff.NumFerSemUmTerco_Fer
				End If
				Return _NumFerSemUmTerco_Fer_W
			End Get
		End Property

		''' <summary>
		''' RemuneracaoUmTerco_Fer, CalculoUmTerco_Fer and NumFerSemUmTerco_Fer are three
		''' independent cached parameters. Reading one registers nothing for the other two.
		''' </summary>
		Public ReadOnly Property RemuneracaoUmTerco_Fer() As AggregateParameter 
			Get
				If _RemuneracaoUmTerco_Fer_W Is Nothing Then
					_RemuneracaoUmTerco_Fer_W = TearOff.RemuneracaoUmTerco_Fer
				End If
				Return _RemuneracaoUmTerco_Fer_W
			End Get
		End Property

		Public ReadOnly Property BaseBrutaIRRF_Fer() As AggregateParameter 
			Get
				If _BaseBrutaIRRF_Fer_W Is Nothing Then
					_BaseBrutaIRRF_Fer_W = TearOff.BaseBrutaIRRF_Fer
				End If
				Return _BaseBrutaIRRF_Fer_W
			End Get
		End Property

		''' <summary>
		''' VlrDedIRRFPensao_Fer and VlrDedIRRFDependente_Fer have separate fields. Keep each
		''' TearOff call paired with its own field, or one property will return the other's
		''' parameter.
		''' </summary>
		Public ReadOnly Property VlrDedIRRFPensao_Fer() As AggregateParameter 
			Get
				If _VlrDedIRRFPensao_Fer_W Is Nothing Then
					_VlrDedIRRFPensao_Fer_W = TearOff.VlrDedIRRFPensao_Fer
				End If
				Return _VlrDedIRRFPensao_Fer_W
			End Get
		End Property

		Public ReadOnly Property VlrDedIRRFDependente_Fer() As AggregateParameter 
			Get
				If _VlrDedIRRFDependente_Fer_W Is Nothing Then
					_VlrDedIRRFDependente_Fer_W = TearOff.VlrDedIRRFDependente_Fer
				End If
				Return _VlrDedIRRFDependente_Fer_W
			End Get
		End Property

		Public ReadOnly Property IndicaCalculoIRRF_Fer() As AggregateParameter 
			Get
				If _IndicaCalculoIRRF_Fer_W Is Nothing Then
					_IndicaCalculoIRRF_Fer_W = TearOff.IndicaCalculoIRRF_Fer
				End If
				Return _IndicaCalculoIRRF_Fer_W
			End Get
		End Property

		''' <summary>
		''' This is the last caching property. Its field is also the last one cleared in
		''' AggregateClauseReset, so the two lists can be compared line by line when a column is
		''' added.
		''' </summary>
		Public ReadOnly Property DataPrevistaPgto_Fer() As AggregateParameter 
			Get
				If _DataPrevistaPgto_Fer_W Is Nothing Then
					_DataPrevistaPgto_Fer_W = TearOff.DataPrevistaPgto_Fer
				End If
				Return _DataPrevistaPgto_Fer_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its initial state, and both halves are needed. Clearing only the
		''' fields would leave the old parameters registered, and new reads would add fresh ones
		''' beside them. Flushing only the query would leave the fields pointing at parameters the
		''' query no longer holds, so later reads would return them without registering them again.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every cached field must appear in this list. If a field is left out, its property keeps
		' returning the old parameter after a reset, and that parameter is gone from the query
		' once the flush below runs. A new caching property therefore also needs a line here.
		_Empresa_Fer_W = Nothing
		' The order of these assignments does not matter. Each one only drops a cached reference,
		' and nothing is registered or removed until the flush.
		_Obra_Fer_W = Nothing
		_DataInicio_Fer_W = Nothing
		_DataTermino_Fer_W = Nothing
		_Valor_Fer_W = Nothing
		_ValAbono_Fer_W = Nothing
		_ValAbonoParc_Fer_W = Nothing
		_ValIrrf_Fer_W = Nothing
		_ValInss_Fer_W = Nothing
		_ValAdiantamento_Fer_W = Nothing
		_ValAdiantDecTer_Fer_W = Nothing
		_ValAdicional_Fer_W = Nothing
		_ValSalBase_Fer_W = Nothing
		_PorcIrrf_Fer_W = Nothing
		_PorcInss_Fer_W = Nothing
		_QtdeDias_Fer_W = Nothing
		_QtdeFaltas_Fer_W = Nothing
		_FeriasDefinit_Fer_W = Nothing
		_ValTotalDesc_Fer_W = Nothing
		_ValAssiduidade_Fer_W = Nothing
		_ValFerDobro_Fer_W = Nothing
		_ValAbonoDobro_Fer_W = Nothing
		_ValMedias_Fer_W = Nothing
		_QtdeDiasCol_Fer_W = Nothing
		_MediaHoraExtra_Fer_W = Nothing
		_ValGratificacao_Fer_W = Nothing
		_ValLicencaRemun_Fer_W = Nothing
		_DataPgto_Fer_W = Nothing
		_UsrCad_Fer_W = Nothing
		_DataCad_Fer_W = Nothing
		_NumFer_Fer_W = Nothing
		_NumCapRH_Fer_W = Nothing
		_DataAnoAq_Fer_W = Nothing
		_Coletiva_Fer_W = Nothing
		_NumProc_Fer_W = Nothing
		_DescVerbaFixa_Fer_W = Nothing
		_CalcDsrHxAdicNot_Fer_W = Nothing
		_CalcSobPerAquisitivo_Fer_W = Nothing
		_EmpresaProc_Fer_W = Nothing
		_ObraProc_Fer_W = Nothing
		' _ValTribFgtsD_Fer_W and _ValFgtsD_Fer_W are separate fields that differ only by Trib.
		' Both must be cleared.
		_ValTribFgtsD_Fer_W = Nothing
		' Worked trace: before the reset the query holds one ValFgtsD_Fer parameter and this field
		' points to it. After the reset both are gone, and the next read of ValFgtsD_Fer registers
		' exactly one new parameter.
		_ValFgtsD_Fer_W = Nothing
		_LicencaRemunerada_Fer_W = Nothing
		_CAP_Fer_W = Nothing
		_ValTribIrrf_Fer_W = Nothing
		_AbonoAntesDepois_Fer_W = Nothing
		_QtdeDiasAbono_Fer_W = Nothing
		_AvosInteiroFracionado_Fer_W = Nothing
		_FeriasConvencao_Fer_W = Nothing
		_DataIniFerias_Fer_W = Nothing
		_DataFimFerias_Fer_W = Nothing
		_CodCargo_Fer_W = Nothing
		_NumFunc_Fer_W = Nothing
		_CodDep_Fer_W = Nothing
		_MediasHoraExtraSeparada_Fer_W = Nothing
		_Observacao_Fer_W = Nothing
		_QtdeDiasLicRemunerada_Fer_W = Nothing
		' The field keeps the lowercase _fer_W spelling of its property. In Visual Basic it refers
		' to the same field whatever the case.
		_QtdeDiasNConsiderados_fer_W = Nothing
		_AbonoDasFaltas_fer_W = Nothing
		_DobroParcial_fer_W = Nothing
		_CalculoUmTerco_Fer_W = Nothing
		_NumFerSemUmTerco_Fer_W = Nothing
		_RemuneracaoUmTerco_Fer_W = Nothing
		_BaseBrutaIRRF_Fer_W = Nothing
		_VlrDedIRRFPensao_Fer_W = Nothing
		_VlrDedIRRFDependente_Fer_W = Nothing
		_IndicaCalculoIRRF_Fer_W = Nothing
		' No property is read between this last assignment and the flush. The fields and the
		' query's aggregate list are therefore cleared together before the method returns.
		_DataPrevistaPgto_Fer_W = Nothing
			' The query's own aggregate list is emptied as well. This also covers parameters added
			' by reading the TearOffAggregateParameter properties directly, since those go to this
			' same query but are not tracked by any field.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class

#End Region	

End Class
