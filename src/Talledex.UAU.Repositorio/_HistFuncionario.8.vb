' Builds filter conditions and aggregate selections for the _HistFuncionario entity's SQL query,
' and does it through property reads. Inside WhereClause, each TearOffWhereParameter property
' creates an equality WhereParameter for one column and registers it on the owning entity's Query
' under its QuerySource, so every read adds one condition. AggregateClause keeps the owning
' BusinessEntity and lazily creates one TearOffAggregateParameter. The properties of that tear-off
' also create and register a fresh AggregateParameter on every read. The AggregateClause's own
' properties wrap those tear-offs with one cache field per column, so a column is registered only
' once until AggregateClauseReset clears the caches and flushes the query's aggregate parameters.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistFuncionario
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public class TearOffWhereParameter

	''' <summary>
	''' Each read builds a new condition on the CidadeEnd_HistFunc column and adds it to the
	''' entity's query, then returns it so the caller can work with it further. There is no caching
	''' here: reading the property twice adds two separate conditions to the same query.
	''' </summary>
	Public ReadOnly Property CidadeEnd_HistFunc() As WhereParameter
		Get
			' The column name and the parameter are taken from the same field's entries in
			' ColumnNames and Parameters. If the pair is mismatched, the condition names one
			' column but binds another field's parameter.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.CidadeEnd_HistFunc, Parameters.CidadeEnd_HistFunc, WhereParameter.Operand.Equal)
			' Registration happens inside the getter, not when the condition is used. Even a read
			' made only to inspect the value, such as a debugger watch, adds a condition to the
			' query.
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Follows the same read-creates-and-registers pattern, for the NacaoEnd_HistFunc column.
	''' </summary>
	Public ReadOnly Property NacaoEnd_HistFunc() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.NacaoEnd_HistFunc, Parameters.NacaoEnd_HistFunc, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UFEnd_HistFunc() As WhereParameter
		Get
			' The condition is registered under the entity's QuerySource, which ties it to the
			' source the query reads from.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.UFEnd_HistFunc, Parameters.UFEnd_HistFunc, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CepEnd_HistFunc() As WhereParameter
		Get
			' The operand is fixed to Equal at construction, so the condition as built matches
			' only rows whose CepEnd_HistFunc equals the parameter's value.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.CepEnd_HistFunc, Parameters.CepEnd_HistFunc, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property FoneResidencial_HistFunc() As WhereParameter
		Get
			' A new WhereParameter object is created on each read. Holding on to the returned
			' reference is the only way to reach that particular condition again.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.FoneResidencial_HistFunc, Parameters.FoneResidencial_HistFunc, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property FoneCelular_HistFunc() As WhereParameter
		Get
			' Registering a condition and returning it are tied together, so a caller cannot build
			' this condition without also adding it to the query.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.FoneCelular_HistFunc, Parameters.FoneCelular_HistFunc, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property EstadoCivil_HistFunc() As WhereParameter
		Get
			' Reading this property once per query gives exactly one EstadoCivil_HistFunc equality
			' condition. Each extra read adds another condition on the same column.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.EstadoCivil_HistFunc, Parameters.EstadoCivil_HistFunc, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_HistFunc() As WhereParameter
		Get
			' Built the same way as the other tear-offs, for DataAlt_HistFunc. The comparison is
			' equality on whatever value the parameter carries when the query runs.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_HistFunc, Parameters.DataAlt_HistFunc, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_HistFunc() As WhereParameter
		Get
			' This is the last where tear-off in this part of the class. A new column's condition
			' would need the same three steps: build, register under QuerySource, return.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_HistFunc, Parameters.UsrAlt_HistFunc, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


		End Class
#End Region

	End Class
#End Region	

#Region "Aggregate Clause"
   <System.Runtime.InteropServices.ComVisible(False)> _
   Partial Public Class AggregateClause

       ''' <summary>
       ''' Stores the owning entity, which every tear-off property reaches through _clause._entity
       ''' to get at Query. The entity is not checked here; a Nothing entity surfaces only on the
       ''' first property read, when Query is dereferenced.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	''' <summary>
	''' The tear-off is created on first use and then reused, so every caching property of this
	''' clause shares the same instance.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off receives this clause so that its properties can reach the same
				' entity and query.
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public class TearOffAggregateParameter

		''' <summary>
		''' The clause reference is kept so that the property getters can reach the clause's private
		''' _entity field, which is visible here because the class is nested.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Each read creates a new AggregateParameter for NumCapRH_HistFunc and adds it to the
		''' query, with no cache. For example, two reads through TearOff add two aggregate entries,
		''' while two reads of AggregateClause.NumCapRH_HistFunc add only one.
		''' </summary>
		Public ReadOnly Property NumCapRH_HistFunc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_HistFunc, Parameters.NumCapRH_HistFunc)
				' Unlike the where tear-offs, aggregate registration passes no QuerySource. Only
				' the parameter itself is handed to the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_HistFunc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_HistFunc, Parameters.Num_HistFunc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Same create-and-register pattern, for the Data_HistFunc column. Callers that want one
		''' entry per column should read it through the caching property on AggregateClause instead.
		''' </summary>
		Public ReadOnly Property Data_HistFunc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_HistFunc, Parameters.Data_HistFunc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_HistFunc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_HistFunc, Parameters.Empresa_HistFunc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Pairs ColumnNames.Obra_HistFunc with Parameters.Obra_HistFunc. Both must name the same
		''' field for the aggregate to target the right column.
		''' </summary>
		Public ReadOnly Property Obra_HistFunc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_HistFunc, Parameters.Obra_HistFunc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAdmissao_HistFunc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAdmissao_HistFunc, Parameters.DataAdmissao_HistFunc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Set only by the constructor. All registration goes through this clause's entity.
		''' </summary>
		Private _clause As AggregateClause

	End Class
	#End Region	

	''' <summary>
	''' On first read, goes through TearOff, which registers the aggregate on the query, and caches
	''' the result. Later reads return the cached object. For example, reading this property three
	''' times leaves one NumCapRH_HistFunc aggregate on the query.
	''' </summary>
	Public ReadOnly Property NumCapRH_HistFunc() As AggregateParameter 
		Get
			' The Nothing test is what prevents duplicates: it allows only one call into the
			' tear-off per column until a reset.
			If _NumCapRH_HistFunc_W Is Nothing Then
				_NumCapRH_HistFunc_W = TearOff.NumCapRH_HistFunc
			End If
			Return _NumCapRH_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' Same cache-then-return pattern, backed by the _Num_HistFunc_W field.
	''' </summary>
	Public ReadOnly Property Num_HistFunc() As AggregateParameter 
		Get
			If _Num_HistFunc_W Is Nothing Then
				_Num_HistFunc_W = TearOff.Num_HistFunc
			End If
			Return _Num_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Data_HistFunc() As AggregateParameter 
		Get
			If _Data_HistFunc_W Is Nothing Then
				_Data_HistFunc_W = TearOff.Data_HistFunc
			End If
			Return _Data_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Empresa_HistFunc() As AggregateParameter 
		Get
			If _Empresa_HistFunc_W Is Nothing Then
				_Empresa_HistFunc_W = TearOff.Empresa_HistFunc
			End If
			Return _Empresa_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Obra_HistFunc() As AggregateParameter 
		Get
			If _Obra_HistFunc_W Is Nothing Then
				_Obra_HistFunc_W = TearOff.Obra_HistFunc
			End If
			Return _Obra_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property DataAdmissao_HistFunc() As AggregateParameter 
		Get
			If _DataAdmissao_HistFunc_W Is Nothing Then
				_DataAdmissao_HistFunc_W = TearOff.DataAdmissao_HistFunc
			End If
			Return _DataAdmissao_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' The first read registers a DataDemissao_HistFunc aggregate. Every later read, until
	''' AggregateClauseReset, hands back that same object.
	''' </summary>
	Public ReadOnly Property DataDemissao_HistFunc() As AggregateParameter 
		Get
			If _DataDemissao_HistFunc_W Is Nothing Then
				_DataDemissao_HistFunc_W = TearOff.DataDemissao_HistFunc
			End If
			Return _DataDemissao_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property PisPasep_HistFunc() As AggregateParameter 
		Get
			If _PisPasep_HistFunc_W Is Nothing Then
				_PisPasep_HistFunc_W = TearOff.PisPasep_HistFunc
			End If
			Return _PisPasep_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' The square brackets are Visual Basic escaped-identifier syntax. The property is still called
	''' CPF_HistFunc and is used like the others.
	''' </summary>
	Public ReadOnly Property [CPF_HistFunc]() As AggregateParameter 
		Get
			If _CPF_HistFunc_W Is Nothing Then
				_CPF_HistFunc_W = TearOff.CPF_HistFunc
			End If
			Return _CPF_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Nome_HistFunc() As AggregateParameter 
		Get
			If _Nome_HistFunc_W Is Nothing Then
				_Nome_HistFunc_W = TearOff.Nome_HistFunc
			End If
			Return _Nome_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Matricula_HistFunc() As AggregateParameter 
		Get
			If _Matricula_HistFunc_W Is Nothing Then
				_Matricula_HistFunc_W = TearOff.Matricula_HistFunc
			End If
			Return _Matricula_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Cargo_HistFunc() As AggregateParameter 
		Get
			If _Cargo_HistFunc_W Is Nothing Then
				_Cargo_HistFunc_W = TearOff.Cargo_HistFunc
			End If
			Return _Cargo_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property DataCargo_HistFunc() As AggregateParameter 
		Get
			If _DataCargo_HistFunc_W Is Nothing Then
				_DataCargo_HistFunc_W = TearOff.DataCargo_HistFunc
			End If
			Return _DataCargo_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Funcao_HistFunc() As AggregateParameter 
		Get
			If _Funcao_HistFunc_W Is Nothing Then
				_Funcao_HistFunc_W = TearOff.Funcao_HistFunc
			End If
			Return _Funcao_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property DataNascimento_HistFunc() As AggregateParameter 
		Get
			If _DataNascimento_HistFunc_W Is Nothing Then
				_DataNascimento_HistFunc_W = TearOff.DataNascimento_HistFunc
			End If
			Return _DataNascimento_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' Caches the Situacao_HistFunc aggregate on first read. The cache field is cleared only by
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Situacao_HistFunc() As AggregateParameter 
		Get
			If _Situacao_HistFunc_W Is Nothing Then
				_Situacao_HistFunc_W = TearOff.Situacao_HistFunc
			End If
			Return _Situacao_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property DataSituacao_HistFunc() As AggregateParameter 
		Get
			If _DataSituacao_HistFunc_W Is Nothing Then
				_DataSituacao_HistFunc_W = TearOff.DataSituacao_HistFunc
			End If
			Return _DataSituacao_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Departamento_HistFunc() As AggregateParameter 
		Get
			If _Departamento_HistFunc_W Is Nothing Then
				_Departamento_HistFunc_W = TearOff.Departamento_HistFunc
			End If
			Return _Departamento_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property MotivoDemissao_HistFunc() As AggregateParameter 
		Get
			If _MotivoDemissao_HistFunc_W Is Nothing Then
				_MotivoDemissao_HistFunc_W = TearOff.MotivoDemissao_HistFunc
			End If
			Return _MotivoDemissao_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property TipoVinculo_HistFunc() As AggregateParameter 
		Get
			If _TipoVinculo_HistFunc_W Is Nothing Then
				_TipoVinculo_HistFunc_W = TearOff.TipoVinculo_HistFunc
			End If
			Return _TipoVinculo_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' The cached Salario_HistFunc aggregate is the same object that sits in the query's aggregate
	''' list, so changes made through either reference refer to one entry.
	''' </summary>
	Public ReadOnly Property Salario_HistFunc() As AggregateParameter 
		Get
			If _Salario_HistFunc_W Is Nothing Then
				_Salario_HistFunc_W = TearOff.Salario_HistFunc
			End If
			Return _Salario_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property DataSalario_HistFunc() As AggregateParameter 
		Get
			If _DataSalario_HistFunc_W Is Nothing Then
				_DataSalario_HistFunc_W = TearOff.DataSalario_HistFunc
			End If
			Return _DataSalario_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Sexo_HistFunc() As AggregateParameter 
		Get
			If _Sexo_HistFunc_W Is Nothing Then
				_Sexo_HistFunc_W = TearOff.Sexo_HistFunc
			End If
			Return _Sexo_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property NomeMae_HistFunc() As AggregateParameter 
		Get
			If _NomeMae_HistFunc_W Is Nothing Then
				_NomeMae_HistFunc_W = TearOff.NomeMae_HistFunc
			End If
			Return _NomeMae_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property RegistroDoc_HistFunc() As AggregateParameter 
		Get
			If _RegistroDoc_HistFunc_W Is Nothing Then
				_RegistroDoc_HistFunc_W = TearOff.RegistroDoc_HistFunc
			End If
			Return _RegistroDoc_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property OrgaoEmissorDoc_HistFunc() As AggregateParameter 
		Get
			If _OrgaoEmissorDoc_HistFunc_W Is Nothing Then
				_OrgaoEmissorDoc_HistFunc_W = TearOff.OrgaoEmissorDoc_HistFunc
			End If
			Return _OrgaoEmissorDoc_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property NacaoDoc_HistFunc() As AggregateParameter 
		Get
			If _NacaoDoc_HistFunc_W Is Nothing Then
				_NacaoDoc_HistFunc_W = TearOff.NacaoDoc_HistFunc
			End If
			Return _NacaoDoc_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property UFDoc_HistFunc() As AggregateParameter 
		Get
			If _UFDoc_HistFunc_W Is Nothing Then
				_UFDoc_HistFunc_W = TearOff.UFDoc_HistFunc
			End If
			Return _UFDoc_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property DataDoc_HistFunc() As AggregateParameter 
		Get
			If _DataDoc_HistFunc_W Is Nothing Then
				_DataDoc_HistFunc_W = TearOff.DataDoc_HistFunc
			End If
			Return _DataDoc_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' Same lazy registration, for Email_HistFunc.
	''' </summary>
	Public ReadOnly Property Email_HistFunc() As AggregateParameter 
		Get
			If _Email_HistFunc_W Is Nothing Then
				_Email_HistFunc_W = TearOff.Email_HistFunc
			End If
			Return _Email_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property NumBanco_HistFunc() As AggregateParameter 
		Get
			If _NumBanco_HistFunc_W Is Nothing Then
				_NumBanco_HistFunc_W = TearOff.NumBanco_HistFunc
			End If
			Return _NumBanco_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Agencia_HistFunc() As AggregateParameter 
		Get
			If _Agencia_HistFunc_W Is Nothing Then
				_Agencia_HistFunc_W = TearOff.Agencia_HistFunc
			End If
			Return _Agencia_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Conta_HistFunc() As AggregateParameter 
		Get
			If _Conta_HistFunc_W Is Nothing Then
				_Conta_HistFunc_W = TearOff.Conta_HistFunc
			End If
			Return _Conta_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property DigitoConta_HistFunc() As AggregateParameter 
		Get
			If _DigitoConta_HistFunc_W Is Nothing Then
				_DigitoConta_HistFunc_W = TearOff.DigitoConta_HistFunc
			End If
			Return _DigitoConta_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property Endereco_HistFunc() As AggregateParameter 
		Get
			If _Endereco_HistFunc_W Is Nothing Then
				_Endereco_HistFunc_W = TearOff.Endereco_HistFunc
			End If
			Return _Endereco_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property NumEnd_HistFunc() As AggregateParameter 
		Get
			If _NumEnd_HistFunc_W Is Nothing Then
				_NumEnd_HistFunc_W = TearOff.NumEnd_HistFunc
			End If
			Return _NumEnd_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property ComplementoEnd_HistFunc() As AggregateParameter 
		Get
			If _ComplementoEnd_HistFunc_W Is Nothing Then
				_ComplementoEnd_HistFunc_W = TearOff.ComplementoEnd_HistFunc
			End If
			Return _ComplementoEnd_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property SetorEnd_HistFunc() As AggregateParameter 
		Get
			If _SetorEnd_HistFunc_W Is Nothing Then
				_SetorEnd_HistFunc_W = TearOff.SetorEnd_HistFunc
			End If
			Return _SetorEnd_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' This has the same name as the where tear-off for CidadeEnd_HistFunc, but it is a different
	''' member. Reading it adds an aggregate, not a filter condition.
	''' </summary>
	Public ReadOnly Property CidadeEnd_HistFunc() As AggregateParameter 
		Get
			If _CidadeEnd_HistFunc_W Is Nothing Then
				_CidadeEnd_HistFunc_W = TearOff.CidadeEnd_HistFunc
			End If
			Return _CidadeEnd_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property NacaoEnd_HistFunc() As AggregateParameter 
		Get
			If _NacaoEnd_HistFunc_W Is Nothing Then
				_NacaoEnd_HistFunc_W = TearOff.NacaoEnd_HistFunc
			End If
			Return _NacaoEnd_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property UFEnd_HistFunc() As AggregateParameter 
		Get
			If _UFEnd_HistFunc_W Is Nothing Then
				_UFEnd_HistFunc_W = TearOff.UFEnd_HistFunc
			End If
			Return _UFEnd_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' After a reset, the next read of CepEnd_HistFunc registers a fresh aggregate, because its
	''' cache field is back to Nothing.
	''' </summary>
	Public ReadOnly Property CepEnd_HistFunc() As AggregateParameter 
		Get
			If _CepEnd_HistFunc_W Is Nothing Then
				_CepEnd_HistFunc_W = TearOff.CepEnd_HistFunc
			End If
			Return _CepEnd_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property FoneResidencial_HistFunc() As AggregateParameter 
		Get
			If _FoneResidencial_HistFunc_W Is Nothing Then
				_FoneResidencial_HistFunc_W = TearOff.FoneResidencial_HistFunc
			End If
			Return _FoneResidencial_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property FoneCelular_HistFunc() As AggregateParameter 
		Get
			If _FoneCelular_HistFunc_W Is Nothing Then
				_FoneCelular_HistFunc_W = TearOff.FoneCelular_HistFunc
			End If
			Return _FoneCelular_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property EstadoCivil_HistFunc() As AggregateParameter 
		Get
			If _EstadoCivil_HistFunc_W Is Nothing Then
				_EstadoCivil_HistFunc_W = TearOff.EstadoCivil_HistFunc
			End If
			Return _EstadoCivil_HistFunc_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_HistFunc() As AggregateParameter 
		Get
			If _DataAlt_HistFunc_W Is Nothing Then
				_DataAlt_HistFunc_W = TearOff.DataAlt_HistFunc
			End If
			Return _DataAlt_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' This is the last caching property. A column added here also needs its own cache field and a
	''' line in AggregateClauseReset; without that line, its cache would survive a reset and point
	''' at a flushed parameter.
	''' </summary>
	Public ReadOnly Property UsrAlt_HistFunc() As AggregateParameter 
		Get
			If _UsrAlt_HistFunc_W Is Nothing Then
				_UsrAlt_HistFunc_W = TearOff.UsrAlt_HistFunc
			End If
			Return _UsrAlt_HistFunc_W
		End Get
	End Property

	''' <summary>
	''' One cache field per caching property, each starting as Nothing. A non-Nothing value means
	''' that column's aggregate was registered on the query since the last reset.
	''' </summary>
	Private _NumCapRH_HistFunc_W As AggregateParameter = Nothing
	Private _Num_HistFunc_W As AggregateParameter = Nothing
	Private _Data_HistFunc_W As AggregateParameter = Nothing
	Private _Empresa_HistFunc_W As AggregateParameter = Nothing
	Private _Obra_HistFunc_W As AggregateParameter = Nothing
	Private _DataAdmissao_HistFunc_W As AggregateParameter = Nothing
	Private _DataDemissao_HistFunc_W As AggregateParameter = Nothing
	Private _PisPasep_HistFunc_W As AggregateParameter = Nothing
	Private _CPF_HistFunc_W As AggregateParameter = Nothing
	Private _Nome_HistFunc_W As AggregateParameter = Nothing
	Private _Matricula_HistFunc_W As AggregateParameter = Nothing
	Private _Cargo_HistFunc_W As AggregateParameter = Nothing
	Private _DataCargo_HistFunc_W As AggregateParameter = Nothing
	Private _Funcao_HistFunc_W As AggregateParameter = Nothing
	Private _DataNascimento_HistFunc_W As AggregateParameter = Nothing
	Private _Situacao_HistFunc_W As AggregateParameter = Nothing
	Private _DataSituacao_HistFunc_W As AggregateParameter = Nothing
	Private _Departamento_HistFunc_W As AggregateParameter = Nothing
	Private _MotivoDemissao_HistFunc_W As AggregateParameter = Nothing
	Private _TipoVinculo_HistFunc_W As AggregateParameter = Nothing
	Private _Salario_HistFunc_W As AggregateParameter = Nothing
	Private _DataSalario_HistFunc_W As AggregateParameter = Nothing
	Private _Sexo_HistFunc_W As AggregateParameter = Nothing
	Private _NomeMae_HistFunc_W As AggregateParameter = Nothing
	Private _RegistroDoc_HistFunc_W As AggregateParameter = Nothing
	Private _OrgaoEmissorDoc_HistFunc_W As AggregateParameter = Nothing
	Private _NacaoDoc_HistFunc_W As AggregateParameter = Nothing
	Private _UFDoc_HistFunc_W As AggregateParameter = Nothing
	Private _DataDoc_HistFunc_W As AggregateParameter = Nothing
	Private _Email_HistFunc_W As AggregateParameter = Nothing
	Private _NumBanco_HistFunc_W As AggregateParameter = Nothing
	Private _Agencia_HistFunc_W As AggregateParameter = Nothing
	Private _Conta_HistFunc_W As AggregateParameter = Nothing
	Private _DigitoConta_HistFunc_W As AggregateParameter = Nothing
	Private _Endereco_HistFunc_W As AggregateParameter = Nothing
	Private _NumEnd_HistFunc_W As AggregateParameter = Nothing
	Private _ComplementoEnd_HistFunc_W As AggregateParameter = Nothing
	Private _SetorEnd_HistFunc_W As AggregateParameter = Nothing
	Private _CidadeEnd_HistFunc_W As AggregateParameter = Nothing
	Private _NacaoEnd_HistFunc_W As AggregateParameter = Nothing
	Private _UFEnd_HistFunc_W As AggregateParameter = Nothing
	Private _CepEnd_HistFunc_W As AggregateParameter = Nothing
	Private _FoneResidencial_HistFunc_W As AggregateParameter = Nothing
	Private _FoneCelular_HistFunc_W As AggregateParameter = Nothing
	Private _EstadoCivil_HistFunc_W As AggregateParameter = Nothing
	Private _DataAlt_HistFunc_W As AggregateParameter = Nothing
	Private _UsrAlt_HistFunc_W As AggregateParameter = Nothing

	''' <summary>
	''' Both steps are needed. Flushing alone would leave the caches set, so later reads would
	''' return objects no longer on the query and never re-add them. Clearing alone would leave the
	''' old aggregates on the query, and later reads would add duplicates.
	''' </summary>
	Public Sub AggregateClauseReset()

	' Each cache field is returned to Nothing, so the next read of its property registers again
	' through the tear-off.
	_NumCapRH_HistFunc_W = Nothing
	_Num_HistFunc_W = Nothing
	_Data_HistFunc_W = Nothing
	_Empresa_HistFunc_W = Nothing
	_Obra_HistFunc_W = Nothing
	_DataAdmissao_HistFunc_W = Nothing
	_DataDemissao_HistFunc_W = Nothing
	_PisPasep_HistFunc_W = Nothing
	_CPF_HistFunc_W = Nothing
	_Nome_HistFunc_W = Nothing
	_Matricula_HistFunc_W = Nothing
	_Cargo_HistFunc_W = Nothing
	_DataCargo_HistFunc_W = Nothing
	_Funcao_HistFunc_W = Nothing
	_DataNascimento_HistFunc_W = Nothing
	_Situacao_HistFunc_W = Nothing
	_DataSituacao_HistFunc_W = Nothing
	_Departamento_HistFunc_W = Nothing
	_MotivoDemissao_HistFunc_W = Nothing
	_TipoVinculo_HistFunc_W = Nothing
	_Salario_HistFunc_W = Nothing
	_DataSalario_HistFunc_W = Nothing
	_Sexo_HistFunc_W = Nothing
	_NomeMae_HistFunc_W = Nothing
	_RegistroDoc_HistFunc_W = Nothing
	_OrgaoEmissorDoc_HistFunc_W = Nothing
	_NacaoDoc_HistFunc_W = Nothing
	_UFDoc_HistFunc_W = Nothing
	_DataDoc_HistFunc_W = Nothing
	_Email_HistFunc_W = Nothing
	_NumBanco_HistFunc_W = Nothing
	_Agencia_HistFunc_W = Nothing
	_Conta_HistFunc_W = Nothing
	_DigitoConta_HistFunc_W = Nothing
	_Endereco_HistFunc_W = Nothing
	_NumEnd_HistFunc_W = Nothing
	_ComplementoEnd_HistFunc_W = Nothing
	_SetorEnd_HistFunc_W = Nothing
	_CidadeEnd_HistFunc_W = Nothing
	_NacaoEnd_HistFunc_W = Nothing
	_UFEnd_HistFunc_W = Nothing
	_CepEnd_HistFunc_W = Nothing
	_FoneResidencial_HistFunc_W = Nothing
	_FoneCelular_HistFunc_W = Nothing
	_EstadoCivil_HistFunc_W = Nothing
	_DataAlt_HistFunc_W = Nothing
	_UsrAlt_HistFunc_W = Nothing
		' Removes the aggregates from the entity's query, including any added by reading TearOff
		' directly. Those were never cached, so this is the only step here that drops them.
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	''' <summary>
	''' The entity whose Query receives every aggregate registered through this clause and its
	''' tear-off.
	''' </summary>
	Private _entity As BusinessEntity
	''' <summary>
	''' Created on first TearOff read and not cleared by AggregateClauseReset, so the same tear-off
	''' instance keeps serving reads after a reset.
	''' </summary>
	Private _tearOff As TearOffAggregateParameter
   End Class	

#End Region	

End Class
