' Adds lazy, per-column query helpers to the contract entity for two jobs: aggregate columns and
' join conditions. In AggregateClause, each column property caches the AggregateParameter that
' TearOffAggregateParameter builds. That tear-off registers a parameter on the owning entity's
' Query every time it is read, and AggregateClauseReset empties the caches and flushes the query
' so both start clean together. JoinClause wraps one JoinParameter. AddJoinCondition builds a
' qualified key and reuses or registers a JoinCondition under it. Its column properties cache
' conditions from a shared TearOffJoinParameter, and ClearJoinConditions empties the dictionary
' and those caches in one step.
#Region "Includes"
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
#End Region

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContratoVenda
	Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

		''' <summary>
		''' The first read stores the parameter from TearOff. Later reads return that same
		''' AggregateParameter until AggregateClauseReset clears the field. As a result, repeated
		''' reads of this property do not register the column again.
		''' </summary>
		Public ReadOnly Property NumMed_conv() As AggregateParameter 
			Get
				' Nothing means the column has not been requested since the last reset.
				If _NumMed_conv_W Is Nothing Then
					' Reading NumMed_conv three times before a reset leaves one NumMed_conv entry
					' on the query, because only this first-time branch goes to TearOff.
					_NumMed_conv_W = TearOff.NumMed_conv
				End If
				' The caller gets the object that was registered on the query, not a copy made
				' here, on every read until the next reset.
				Return _NumMed_conv_W
			End Get
		End Property

		''' <summary>
		''' Same cache-then-TearOff pattern as above. The matching backing field is one of those
		''' AggregateClauseReset sets back to Nothing.
		''' </summary>
		Public ReadOnly Property NumParc_conv() As AggregateParameter 
			Get
				If _NumParc_conv_W Is Nothing Then
					_NumParc_conv_W = TearOff.NumParc_conv
				End If
				Return _NumParc_conv_W
			End Get
		End Property

		Public ReadOnly Property FreqMed_conv() As AggregateParameter 
			Get
				' A column can be registered again only after AggregateClauseReset has cleared
				' this field. No other code shown here assigns it.
				If _FreqMed_conv_W Is Nothing Then
					_FreqMed_conv_W = TearOff.FreqMed_conv
				End If
				Return _FreqMed_conv_W
			End Get
		End Property

		Public ReadOnly Property FreqParc_conv() As AggregateParameter 
			Get
				If _FreqParc_conv_W Is Nothing Then
					_FreqParc_conv_W = TearOff.FreqParc_conv
				End If
				Return _FreqParc_conv_W
			End Get
		End Property

		Public ReadOnly Property FreqPrimeiraParc_conv() As AggregateParameter 
			Get
				' The Primeira variant has its own field and its own TearOff member, so it is
				' cached and registered apart from FreqParc_conv.
				If _FreqPrimeiraParc_conv_W Is Nothing Then
					_FreqPrimeiraParc_conv_W = TearOff.FreqPrimeiraParc_conv
				End If
				Return _FreqPrimeiraParc_conv_W
			End Get
		End Property

		Public ReadOnly Property UtilizarCodServicoFiscal_conv() As AggregateParameter 
			Get
				If _UtilizarCodServicoFiscal_conv_W Is Nothing Then
					_UtilizarCodServicoFiscal_conv_W = TearOff.UtilizarCodServicoFiscal_conv
				End If
				Return _UtilizarCodServicoFiscal_conv_W
			End Get
		End Property

		''' <summary>
		''' The last column in the list. Any new column needs a property like this one, a backing
		''' field, a TearOff property and a matching line in AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property MunicipioPorAcomp_conv() As AggregateParameter 
			Get
				If _MunicipioPorAcomp_conv_W Is Nothing Then
					_MunicipioPorAcomp_conv_W = TearOff.MunicipioPorAcomp_conv
				End If
				Return _MunicipioPorAcomp_conv_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached column parameter, then flushes the aggregate parameters on the
		''' entity's query. Because the caches are set back to Nothing, the next read of a column
		''' property goes back to TearOff and registers a fresh parameter. The cache would otherwise
		''' keep returning the object from before the flush.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Each cleared field must be one a column property fills. A field left out of this list
		' would keep handing back its parameter after the flush.
		_Empresa_conv_W = Nothing
		_Obra_conv_W = Nothing
		_NumContrato_conv_W = Nothing
		_UsrCad_conv_W = Nothing
		_CodCli_conv_W = Nothing
		_DataCad_conv_W = Nothing
		_DataInicio_conv_W = Nothing
		_DataFim_conv_W = Nothing
		_CodTipoCon_conv_W = Nothing
		_CodTipoEst_conv_W = Nothing
		_Anexos_conv_W = Nothing
		_Status_conv_W = Nothing
		_Objeto_conv_W = Nothing
		_Obs_conv_W = Nothing
		_EnderEntrega_conv_W = Nothing
		_SetorEntrega_conv_W = Nothing
		_CidadeEntrega_conv_W = Nothing
		_UfEntrega_conv_W = Nothing
		_CepEntrega_conv_W = Nothing
		_ReferEntrega_conv_W = Nothing
		_Situacao_conv_W = Nothing
		_DataAssinatura_conv_W = Nothing
		_DataVencimento_conv_W = Nothing
		_DataIniObra_conv_W = Nothing
		_DataPrestConta_conv_W = Nothing
		_PrazoProrrog_conv_W = Nothing
		_NumCm_conv_W = Nothing
		_NumContrOrgao_conv_W = Nothing
		' This field keeps the capital C of CodPesProp_Conv, as the property, TearOff member and
		' Parameters member do.
		_CodPesProp_Conv_W = Nothing
		_StatusPrestConta_conv_W = Nothing
		_AdmCarteira_conv_W = Nothing
		_OcultarCustasAdm_conv_W = Nothing
		_NumPcb_conv_W = Nothing
		_CategMovFin_conv_W = Nothing
		_DataIniMed_conv_W = Nothing
		_NumMed_conv_W = Nothing
		_NumParc_conv_W = Nothing
		_FreqMed_conv_W = Nothing
		_FreqParc_conv_W = Nothing
		_FreqPrimeiraParc_conv_W = Nothing
		_UtilizarCodServicoFiscal_conv_W = Nothing
		' 42 fields are cleared here, one for each column that TearOffAggregateParameter exposes,
		' from Empresa_conv through MunicipioPorAcomp_conv.
		_MunicipioPorAcomp_conv_W = Nothing

			' This runs only after every cache is Nothing, so no field still points at a parameter
			' from before the flush when the next property read happens.
			Me._entity.Query.FlushAggregateParameters()
		
		End Sub

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Hidden from COM clients. Every property read here builds a new AggregateParameter and
		''' adds it to the owning entity's query, so reads are not idempotent.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' The clause is kept only to reach its entity's query. A Nothing clause makes every
			''' property read throw NullReferenceException.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' Only the clause is stored. Each property read walks _clause._entity.Query at
				' that moment and captures no query object here.
				Me._clause = clause
			End Sub


			''' <summary>
			''' Each read builds a fresh AggregateParameter. Nothing in this class checks whether
			''' the same column is already on the query.
			''' </summary>
			Public ReadOnly Property Empresa_conv() As AggregateParameter
				Get
					' The column name string is spelled exactly like the property, and every
					' property below follows the same pattern.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_conv", Parameters.Empresa_conv)
					' Registration happens inside the getter, so just reading this property adds a
					' column to the aggregate query. Two reads add two parameters.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' Callers that read TearOff directly bypass the AggregateClause cache. Each
					' such read adds another entry that no cache field tracks.
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_conv() As AggregateParameter
				Get
					' The name string and the Parameters member must name the same column. A
					' mismatch would pair one column's name with another's parameter.
					Dim where As AggregateParameter = New AggregateParameter("Obra_conv", Parameters.Obra_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrato_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumContrato_conv", Parameters.NumContrato_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_conv", Parameters.UsrCad_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCli_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodCli_conv", Parameters.CodCli_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_conv", Parameters.DataCad_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataInicio_conv", Parameters.DataInicio_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_conv() As AggregateParameter
				Get
					' Same build, register and return sequence as Empresa_conv, with nothing
					' between the steps to skip registration.
					Dim where As AggregateParameter = New AggregateParameter("DataFim_conv", Parameters.DataFim_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTipoCon_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodTipoCon_conv", Parameters.CodTipoCon_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTipoEst_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodTipoEst_conv", Parameters.CodTipoEst_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_conv() As AggregateParameter
				Get
					' Registration is unconditional. Reading this property only to inspect the
					' result still adds Anexos_conv to the aggregate query.
					Dim where As AggregateParameter = New AggregateParameter("Anexos_conv", Parameters.Anexos_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Status_conv", Parameters.Status_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Objeto_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Objeto_conv", Parameters.Objeto_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obs_conv", Parameters.Obs_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnderEntrega_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EnderEntrega_conv", Parameters.EnderEntrega_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SetorEntrega_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("SetorEntrega_conv", Parameters.SetorEntrega_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CidadeEntrega_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CidadeEntrega_conv", Parameters.CidadeEntrega_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UfEntrega_conv() As AggregateParameter
				Get
					' Like every property in this class, this one has no setter. The only effect
					' besides returning the parameter is the AddAggregateParameter call.
					Dim where As AggregateParameter = New AggregateParameter("UfEntrega_conv", Parameters.UfEntrega_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CepEntrega_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CepEntrega_conv", Parameters.CepEntrega_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReferEntrega_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReferEntrega_conv", Parameters.ReferEntrega_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Situacao_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Situacao_conv", Parameters.Situacao_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAssinatura_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAssinatura_conv", Parameters.DataAssinatura_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVencimento_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataVencimento_conv", Parameters.DataVencimento_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniObra_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataIniObra_conv", Parameters.DataIniObra_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrestConta_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataPrestConta_conv", Parameters.DataPrestConta_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrazoProrrog_conv() As AggregateParameter
				Get
					' The pattern is the same for every column type. This class does not look at
					' the column's data type when building the parameter.
					Dim where As AggregateParameter = New AggregateParameter("PrazoProrrog_conv", Parameters.PrazoProrrog_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCm_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCm_conv", Parameters.NumCm_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrOrgao_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumContrOrgao_conv", Parameters.NumContrOrgao_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesProp_Conv() As AggregateParameter
				Get
					' The name string keeps the capital C of CodPesProp_Conv, matching both the
					' property and its Parameters member. A rename must change all three together.
					Dim where As AggregateParameter = New AggregateParameter("CodPesProp_Conv", Parameters.CodPesProp_Conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusPrestConta_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusPrestConta_conv", Parameters.StatusPrestConta_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AdmCarteira_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AdmCarteira_conv", Parameters.AdmCarteira_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcultarCustasAdm_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("OcultarCustasAdm_conv", Parameters.OcultarCustasAdm_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPcb_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPcb_conv", Parameters.NumPcb_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_conv() As AggregateParameter
				Get
					' The string passed here is the only column name this parameter carries from
					' this class.
					Dim where As AggregateParameter = New AggregateParameter("CategMovFin_conv", Parameters.CategMovFin_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataIniMed_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataIniMed_conv", Parameters.DataIniMed_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMed_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumMed_conv", Parameters.NumMed_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Pairs with AggregateClause.NumParc_conv, which calls this getter at most once
			''' between resets.
			''' </summary>
			Public ReadOnly Property NumParc_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumParc_conv", Parameters.NumParc_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FreqMed_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FreqMed_conv", Parameters.FreqMed_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FreqParc_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FreqParc_conv", Parameters.FreqParc_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FreqPrimeiraParc_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FreqPrimeiraParc_conv", Parameters.FreqPrimeiraParc_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarCodServicoFiscal_conv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UtilizarCodServicoFiscal_conv", Parameters.UtilizarCodServicoFiscal_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MunicipioPorAcomp_conv() As AggregateParameter
				Get
					' The last tear-off property. Its name string must match the Parameters member
					' and the AggregateClause field cleared in AggregateClauseReset.
					Dim where As AggregateParameter = New AggregateParameter("MunicipioPorAcomp_conv", Parameters.MunicipioPorAcomp_conv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor and never replaced.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	
	
    End Class	

#End Region	

#Region "JoinClause Class"

	<ComVisible(False)> _
	Partial Public Class JoinClause

		#Region "Constructor"

		''' <summary>
		''' Every method and property of this clause acts on this JoinParameter. The constructor
		''' does not check it, so passing Nothing fails on first use.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' The same JoinParameter is later handed to TearOffJoinParameter, so conditions added
			' through AddJoinCondition and through TearOff go to one shared JoinConditions
			' dictionary.
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Assigned only in the constructor. Every member below reads it without a Nothing check.
		''' </summary>
		Private _joinparameter As JoinParameter
 
		#End Region

		#Region "Methods"
        
        ''' <summary>
        ''' The column is taken from the joined table, not from the contract table.
        ''' </summary>
        Public Overloads Sub AddResultColumn(ByVal ColumnName As String)
			' The column name is passed through as given. This method does no validation or
			' bracketing.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns taken from the joined table. Join conditions are left as
        ''' they are.
        ''' </summary>
        Public Overloads Sub ClearResultColumn()
			' Only the joined-table result columns go through this clause. Conditions and the
			' cached column fields are not affected.
			_joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The JoinParameter's condition dictionary is emptied and the per-column JoinCondition
        ''' fields of this class are set back to Nothing. The TearOff instance is kept.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is emptied before the fields are reset. If the fields stayed set, a
            ' later property read would return a JoinCondition that is no longer in the
            ' dictionary.
            _joinparameter.JoinConditions.Clear()
            ' Setting each field to Nothing makes the next column property read go back to TearOff
            ' for a fresh condition.
            _Empresa_conv_J = Nothing
            _Obra_conv_J = Nothing
            _NumContrato_conv_J = Nothing
            _UsrCad_conv_J = Nothing
            _CodCli_conv_J = Nothing
            _DataCad_conv_J = Nothing
            _DataInicio_conv_J = Nothing
            _DataFim_conv_J = Nothing
            _CodTipoCon_conv_J = Nothing
            _CodTipoEst_conv_J = Nothing
            _Anexos_conv_J = Nothing
            _Status_conv_J = Nothing
            _Objeto_conv_J = Nothing
            _Obs_conv_J = Nothing
            _EnderEntrega_conv_J = Nothing
            _SetorEntrega_conv_J = Nothing
            _CidadeEntrega_conv_J = Nothing
            _UfEntrega_conv_J = Nothing
            _CepEntrega_conv_J = Nothing
            _ReferEntrega_conv_J = Nothing
            _Situacao_conv_J = Nothing
            _DataAssinatura_conv_J = Nothing
            _DataVencimento_conv_J = Nothing
            _DataIniObra_conv_J = Nothing
            _DataPrestConta_conv_J = Nothing
            _PrazoProrrog_conv_J = Nothing
            _NumCm_conv_J = Nothing
            _NumContrOrgao_conv_J = Nothing
            ' The capital C in CodPesProp_Conv matches the field declaration below.
            _CodPesProp_Conv_J = Nothing
            _StatusPrestConta_conv_J = Nothing
            _AdmCarteira_conv_J = Nothing
            _OcultarCustasAdm_conv_J = Nothing
            _NumPcb_conv_J = Nothing
            _CategMovFin_conv_J = Nothing
            _DataIniMed_conv_J = Nothing
            _NumMed_conv_J = Nothing
            _NumParc_conv_J = Nothing
            _FreqMed_conv_J = Nothing
            _FreqParc_conv_J = Nothing
            _FreqPrimeiraParc_conv_J = Nothing
            _UtilizarCodServicoFiscal_conv_J = Nothing
            ' 42 fields are reset here, the same set declared at the end of this class. A new
            ' column needs a line here too.
            _MunicipioPorAcomp_conv_J = Nothing
        End Sub
        
        ''' <summary>
        ''' Returns the join condition keyed by the column's qualified name, creating and
        ''' registering it on first use. A second call for the same column and the same joined alias
        ''' returns the existing JoinCondition instead of adding another one.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.AND_Renamed) As JoinCondition
            ' Either the existing condition for the key or a newly registered one. The function
            ' never returns Nothing.
            Dim jc As JoinCondition

			' The dictionary key for this call. It also becomes the condition's name when one is
			' created.
			Dim fromName As String
			' With no source clause the key is the bare column name, with no alias or brackets, so
			' it never matches a key built by the other branch.
			If FromJoinClause Is Nothing then
				' DirectCast throws InvalidCastException unless ColumnParameter is a
				' UAUADODB._Parameter. Replace strips every "@", not only the leading one, so
				' "@NumContrato_conv" becomes "NumContrato_conv".
				fromName = DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")
			Else
				' Qualifies the column with the source clause's joined alias, so alias "cv" and
				' parameter "@Obra_conv" give "[cv].[Obra_conv]". The same column reached through
				' two different aliases therefore gets two separate conditions.
				fromName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") & "]"
			End If
			
			' The key must be built exactly as above. "Obra_conv" and "[cv].[Obra_conv]" are
			' different keys, even for the same column.
			If _joinparameter.JoinConditions.ContainsKey(fromName) Then
				' The Operand argument is ignored here. A first call with AND_Renamed followed by
				' a call with OR for the same key returns the original AND_Renamed condition
				' unchanged.
				jc = _joinparameter.JoinConditions(fromName)
			Else
				' Added only when the key is absent, so the dictionary holds at most one condition
				' per qualified column name.
				jc = New JoinCondition(fromName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' The reuse branch above can find this condition again only if
				' JoinParameter.AddJoinCondition stores it in JoinConditions under fromName.
				_joinparameter.AddJoinCondition(jc)
			End If
            ' Callers that set further values on the returned condition change the entry now held
            ' for this key.
            Return jc
        End Function

		#End Region
 
		#Region "TearOff's class"

        ''' <summary>
        ''' Created once per clause over the same JoinParameter, so all column properties share one
        ''' TearOffJoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Built on first use from the clause's JoinParameter. ClearJoinConditions leaves
                ' _tearOff alone, so the instance outlives a clear.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

    	''' <summary>
    	''' Nothing until TearOff is first read, and never set back to Nothing in this class.
    	''' </summary>
    	Private _tearOff As TearOffJoinParameter

		#End Region

		''' <summary>
		''' Each column property stores the JoinCondition from TearOff on first read and returns
		''' that same object afterwards.
		''' </summary>
		Public ReadOnly Property Empresa_conv() As JoinCondition
			Get
				If _Empresa_conv_J Is Nothing Then
					' The condition comes from the shared tear-off. Reads after this one return
					' the stored field until ClearJoinConditions resets it.
					_Empresa_conv_J = TearOff.Empresa_conv
				End If
				Return _Empresa_conv_J
			End Get
		End Property

		Public ReadOnly Property Obra_conv() As JoinCondition
			Get
				' Same pattern as Empresa_conv: fill the field from TearOff once, then return the
				' field.
				If _Obra_conv_J Is Nothing Then
					_Obra_conv_J = TearOff.Obra_conv
				End If
				Return _Obra_conv_J
			End Get
		End Property

		Public ReadOnly Property NumContrato_conv() As JoinCondition
			Get
				If _NumContrato_conv_J Is Nothing Then
					_NumContrato_conv_J = TearOff.NumContrato_conv
				End If
				Return _NumContrato_conv_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_conv() As JoinCondition
			Get
				If _UsrCad_conv_J Is Nothing Then
					_UsrCad_conv_J = TearOff.UsrCad_conv
				End If
				Return _UsrCad_conv_J
			End Get
		End Property

		Public ReadOnly Property CodCli_conv() As JoinCondition
			Get
				If _CodCli_conv_J Is Nothing Then
					_CodCli_conv_J = TearOff.CodCli_conv
				End If
				Return _CodCli_conv_J
			End Get
		End Property

		Public ReadOnly Property DataCad_conv() As JoinCondition
			Get
				If _DataCad_conv_J Is Nothing Then
					_DataCad_conv_J = TearOff.DataCad_conv
				End If
				Return _DataCad_conv_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_conv() As JoinCondition
			Get
				' Nothing here links DataInicio_conv to DataFim_conv. Each date column gets its
				' own cached condition.
				If _DataInicio_conv_J Is Nothing Then
					_DataInicio_conv_J = TearOff.DataInicio_conv
				End If
				Return _DataInicio_conv_J
			End Get
		End Property

		Public ReadOnly Property DataFim_conv() As JoinCondition
			Get
				If _DataFim_conv_J Is Nothing Then
					_DataFim_conv_J = TearOff.DataFim_conv
				End If
				Return _DataFim_conv_J
			End Get
		End Property

		Public ReadOnly Property CodTipoCon_conv() As JoinCondition
			Get
				If _CodTipoCon_conv_J Is Nothing Then
					_CodTipoCon_conv_J = TearOff.CodTipoCon_conv
				End If
				Return _CodTipoCon_conv_J
			End Get
		End Property

		Public ReadOnly Property CodTipoEst_conv() As JoinCondition
			Get
				If _CodTipoEst_conv_J Is Nothing Then
					_CodTipoEst_conv_J = TearOff.CodTipoEst_conv
				End If
				Return _CodTipoEst_conv_J
			End Get
		End Property

		Public ReadOnly Property Anexos_conv() As JoinCondition
			Get
				If _Anexos_conv_J Is Nothing Then
					_Anexos_conv_J = TearOff.Anexos_conv
				End If
				Return _Anexos_conv_J
			End Get
		End Property

		Public ReadOnly Property Status_conv() As JoinCondition
			Get
				If _Status_conv_J Is Nothing Then
					_Status_conv_J = TearOff.Status_conv
				End If
				Return _Status_conv_J
			End Get
		End Property

		Public ReadOnly Property Objeto_conv() As JoinCondition
			Get
				' A second read of Objeto_conv returns the cached field without calling TearOff
				' again.
				If _Objeto_conv_J Is Nothing Then
					_Objeto_conv_J = TearOff.Objeto_conv
				End If
				Return _Objeto_conv_J
			End Get
		End Property

		Public ReadOnly Property Obs_conv() As JoinCondition
			Get
				If _Obs_conv_J Is Nothing Then
					' The cache can be filled again only after ClearJoinConditions sets this field
					' back to Nothing.
					_Obs_conv_J = TearOff.Obs_conv
				End If
				Return _Obs_conv_J
			End Get
		End Property

		''' <summary>
		''' One cache field per contract column. Each starts as Nothing and is filled by the
		''' matching property on first read.
		''' </summary>
		Private _Empresa_conv_J As JoinCondition = Nothing
		Private _Obra_conv_J As JoinCondition = Nothing
		Private _NumContrato_conv_J As JoinCondition = Nothing
		Private _UsrCad_conv_J As JoinCondition = Nothing
		Private _CodCli_conv_J As JoinCondition = Nothing
		Private _DataCad_conv_J As JoinCondition = Nothing
		Private _DataInicio_conv_J As JoinCondition = Nothing
		Private _DataFim_conv_J As JoinCondition = Nothing
		Private _CodTipoCon_conv_J As JoinCondition = Nothing
		Private _CodTipoEst_conv_J As JoinCondition = Nothing
		Private _Anexos_conv_J As JoinCondition = Nothing
		Private _Status_conv_J As JoinCondition = Nothing
		Private _Objeto_conv_J As JoinCondition = Nothing
		Private _Obs_conv_J As JoinCondition = Nothing
		''' <summary>
		''' Like the fields above, this one starts as Nothing and is reset by ClearJoinConditions.
		''' </summary>
		Private _EnderEntrega_conv_J As JoinCondition = Nothing
		Private _SetorEntrega_conv_J As JoinCondition = Nothing
		Private _CidadeEntrega_conv_J As JoinCondition = Nothing
		Private _UfEntrega_conv_J As JoinCondition = Nothing
		Private _CepEntrega_conv_J As JoinCondition = Nothing
		Private _ReferEntrega_conv_J As JoinCondition = Nothing
		Private _Situacao_conv_J As JoinCondition = Nothing
		Private _DataAssinatura_conv_J As JoinCondition = Nothing
		Private _DataVencimento_conv_J As JoinCondition = Nothing
		Private _DataIniObra_conv_J As JoinCondition = Nothing
		Private _DataPrestConta_conv_J As JoinCondition = Nothing
		Private _PrazoProrrog_conv_J As JoinCondition = Nothing
		Private _NumCm_conv_J As JoinCondition = Nothing
		Private _NumContrOrgao_conv_J As JoinCondition = Nothing
		''' <summary>
		''' Keeps the capital C used throughout for CodPesProp_Conv. A rename has to follow it here
		''' as well as in the property and the clear list.
		''' </summary>
		Private _CodPesProp_Conv_J As JoinCondition = Nothing
		Private _StatusPrestConta_conv_J As JoinCondition = Nothing
		Private _AdmCarteira_conv_J As JoinCondition = Nothing
		Private _OcultarCustasAdm_conv_J As JoinCondition = Nothing
		Private _NumPcb_conv_J As JoinCondition = Nothing
		Private _CategMovFin_conv_J As JoinCondition = Nothing
		Private _DataIniMed_conv_J As JoinCondition = Nothing
		Private _NumMed_conv_J As JoinCondition = Nothing
		Private _NumParc_conv_J As JoinCondition = Nothing
		Private _FreqMed_conv_J As JoinCondition = Nothing
		Private _FreqParc_conv_J As JoinCondition = Nothing
		Private _FreqPrimeiraParc_conv_J As JoinCondition = Nothing
		Private _UtilizarCodServicoFiscal_conv_J As JoinCondition = Nothing
		''' <summary>
		''' The last cache field. Its reset line ends the list in ClearJoinConditions.
		''' </summary>
		Private _MunicipioPorAcomp_conv_J As JoinCondition = Nothing

	End Class

#End Region
 
End Class
