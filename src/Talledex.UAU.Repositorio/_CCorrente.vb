' Maps one table to a recordset-backed entity with typed, text and info-object access to its
' twenty columns. LoadAll and LoadByPrimaryKey read through the base LoadFromSql.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build the write commands from the nested
' Parameters definitions, whose order is fixed by CreateParameters. The Where, Aggregate and Joins
' builders add conditions to the entity's shared Query as their properties are read, and each
' keeps per-column caches that must be reset together with the Query. The info-object methods
' validate first, then position the current row by key, and only then copy values column by column
' between the row and a CCorrenteInfo.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text


''' <summary>
''' Base entity over the CCorrente table. Its composite key is Conta_banco, Empresa_banco and
''' Numero_banco. Insert uses positional "?" placeholders whose order comes from
''' CreateParameters.
''' </summary>
Public MustInherit Class _CCorrente
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields per entity, created with it and not reassigned anywhere in this class. Every
	''' typed and s_ accessor takes its column's slot from here and passes it to GetField with the
	''' matching name from ColumnNames, so all twenty accessors of an instance share these slots for
	''' the life of the entity.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' QuerySource must be set before any load, command builder or builder property is used.
	''' LoadAll, LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and the where tear-off all
	''' read it when they build SQL text or register conditions.
	''' </summary>
	Public Sub New()
		' QuerySource is the table name placed, in brackets, into every generated SELECT,
		' INSERT and DELETE.
		Me.QuerySource = "CCorrente"
	End Sub

	''' <summary>
	''' Only forwards to the base. The overload taking a CCorrenteInfo, further down, reaches this
	''' same base method through MyBase.AddNew, and only after its key search has ended at EOF or
	''' when nothing is loaded.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' No parameters and no filter: every row of the table is read.
	''' </summary>
	Public Function LoadAll() As Boolean
		' Nothing stands for an empty parameter list, which matches a SQL text that has no
		' placeholders. The table name goes in without brackets here, unlike the keyed load and
		' the insert and delete texts, which wrap QuerySource in square brackets.
		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The three values together form the composite key; all three must be given to find one
	''' row.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Conta_banco As String, ByVal Empresa_banco As Short, ByVal Numero_banco As Short) As Boolean
		' Each entry pairs a Parameter definition from the Parameters class, as the key, with the
		' caller's value as the item. CriaDeclaracaoParametros receives the three entries in the
		' order of these Add calls, and the same dictionary travels on to LoadFromSql with the
		' finished text.
		Dim parms As New ListDictionary()
		Dim sqlWhere As String = ""

		parms.Add(Parameters.Numero_banco, Numero_banco)
		parms.Add(Parameters.Conta_banco, Conta_banco)
		parms.Add(Parameters.Empresa_banco, Empresa_banco)

		' query starts as the declaration text built from parms, and the SELECT is appended after
		' it. The finished string therefore holds the declarations first and the statement second,
		' and both go to LoadFromSql in one command text.
		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		' The key condition from GetWherePrimaryKey is appended in the return statement, after
		' the parameter declarations and the SELECT.
		sqlWhere = MyBase.GetWherePrimaryKey()

		' The text built above ends at the WHERE keyword. sqlWhere now holds the condition
		' returned by GetWherePrimaryKey, so this concatenation completes the statement. The
		' Boolean that LoadFromSql returns is passed back to the caller unchanged.
		Return MyBase.LoadFromSql(query & sqlWhere, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' A Static local in an instance method is kept per instance in VB, so each entity builds
	''' its names object once and returns the same one afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As CCorrenteColumnNames
		Static colNames As CCorrenteColumnNames
		' True only on the first call for an instance. Later callers get the same
		' CCorrenteColumnNames object, and since its getters only return fixed text, sharing it
		' carries no per-call state.
		If colNames Is Nothing Then
			colNames = New CCorrenteColumnNames()
		End If
		Return colNames
	End Function

#Region "Where Clause"
''' <summary>
''' Typed filter builder for this table. Its properties register conditions on the owning
''' entity's Query as a side effect of being read.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class WhereClause

#Region "TearOff's"
	''' <summary>
	''' Holds only a reference to its WhereClause and reaches the entity through that clause's
	''' private _entity, which a nested class may read. The clause creates exactly one of these,
	''' through its TearOff property, and both the cached properties and direct TearOff reads use
	''' it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffWhereParameter

		''' <summary>
		''' Storing the clause rather than the entity means every property below goes through
		''' _clause._entity, which is the entity the clause was constructed with and owns the Query
		''' that receives the conditions.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub


		''' <summary>
		''' Each read builds a new parameter and registers it under QuerySource. Nothing is
		''' cached here; caching is done by the WhereClause properties.
		''' </summary>
		Public ReadOnly Property Numero_banco() As WhereParameter
			Get
				' The column name comes from ColumnNames and the type and size come from
				' Parameters, so a change to either definition reaches this filter without editing
				' the tear-off itself.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_banco, Parameters.Numero_banco, WhereParameter.Operand.Equal)
				' Registered under QuerySource so the condition is tied to this table even when
				' joins bring other tables into the same Query. The object returned is the very
				' one registered, so a value or setting applied to it afterwards changes that
				' registered condition.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_banco() As WhereParameter
			Get
				' Conta_banco is a text key part. The parameter built from Parameters.Conta_banco
				' carries the declared VarChar size of 20 into the condition, so the compared
				' value is bound with that size.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_banco, Parameters.Conta_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_banco() As WhereParameter
			Get
				' Empresa_banco is a SmallInt key part. Reading Numero_banco, Conta_banco and
				' Empresa_banco from this tear-off adds three independent equality conditions, one
				' per read, and reading any of them twice adds a fourth.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_banco, Parameters.Empresa_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descri_banco() As WhereParameter
			Get
				' Descri_banco carries the VarChar size of 50 from its Parameters definition into
				' the condition built here.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Descri_banco, Parameters.Descri_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Agencia_banco() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Agencia_banco, Parameters.Agencia_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_banco() As WhereParameter
			Get
				' Tipo_banco is TinyInt, so a value compared through this condition lies in the 0
				' to 255 range of the Byte typed property.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_banco, Parameters.Tipo_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ConciliaAut_banco() As WhereParameter
			Get
				' ConciliaAut_banco is another TinyInt column; its condition is built and
				' registered exactly as for Tipo_banco.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ConciliaAut_banco, Parameters.ConciliaAut_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_banco() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_banco, Parameters.AtInat_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_banco() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_banco, Parameters.Anexos_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Razaoccorrente_banco() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Razaoccorrente_banco, Parameters.Razaoccorrente_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DiasExpiracaoBoleto_banco() As WhereParameter
			Get
				' DiasExpiracaoBoleto_banco is SmallInt, so the value compared here follows the
				' Short range of its typed property.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasExpiracaoBoleto_banco, Parameters.DiasExpiracaoBoleto_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UtilizaRiscoSacado_banco() As WhereParameter
			Get
				' UtilizaRiscoSacado_banco is declared as Bit by Parameters, so this condition
				' compares a Boolean value.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizaRiscoSacado_banco, Parameters.UtilizaRiscoSacado_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DiasAntecedenciaRiscoSacado_banco() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasAntecedenciaRiscoSacado_banco, Parameters.DiasAntecedenciaRiscoSacado_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_banco() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_banco, Parameters.UsrCad_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_banco() As WhereParameter
			Get
				' DataCad_banco uses a DateTime parameter, so the compared value carries both date
				' and time, and an Equal test matches only rows holding that same instant.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_banco, Parameters.DataCad_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAbertura_banco() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAbertura_banco, Parameters.DataAbertura_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFechamento_banco() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFechamento_banco, Parameters.DataFechamento_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_banco() As WhereParameter
			Get
				' Obs_banco is the VarChar column of 500; an Equal condition on it compares the
				' whole text, not a part of it.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_banco, Parameters.Obs_banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DDA_Banco() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DDA_Banco, Parameters.DDA_Banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AplicacaoAutomatica_Banco() As WhereParameter
			Get
				' Last where tear-off property. Like every property above it, each read builds and
				' appends a new parameter to the Query rather than finding an existing one.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AplicacaoAutomatica_Banco, Parameters.AplicacaoAutomatica_Banco, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Set once by the constructor and not reassigned, so this tear-off stays bound to one
		''' clause and, through it, to one entity.
		''' </summary>
		Private _clause As WhereClause
	End Class
#End Region	

	''' <summary>
	''' The first read adds an equality parameter for this column to the entity's query through
	''' TearOff. Later reads return the same instance, so setting a value twice changes one
	''' condition rather than adding a second. To put two conditions on one column, read
	''' TearOff.Numero_banco, which adds a new parameter on every read.
	''' </summary>
	Public ReadOnly Property Numero_banco() As WhereParameter 
		Get
			If Me._Numero_banco_W Is Nothing Then
				' TearOff is the clause's single tear-off, so this read creates the condition and
				' registers it on the Query. Storing the result in the cache field is what keeps
				' later reads from registering a second condition for the same column.
				Me._Numero_banco_W = TearOff.Numero_banco
			End If
			Return Me._Numero_banco_W
		End Get
	End Property

	Public ReadOnly Property Conta_banco() As WhereParameter 
		Get
			If Me._Conta_banco_W Is Nothing Then
				' Conta_banco is part of the key. When this filter is set together with
				' Empresa_banco and Numero_banco, the query is limited to rows holding that full
				' key.
				Me._Conta_banco_W = TearOff.Conta_banco
			End If
			Return Me._Conta_banco_W
		End Get
	End Property

	Public ReadOnly Property Empresa_banco() As WhereParameter 
		Get
			If Me._Empresa_banco_W Is Nothing Then
				' Held in _Empresa_banco_W until WhereClauseReset sets the field back to Nothing.
				' Until then, every read returns this same condition, so a new value assigned to
				' it replaces the earlier one.
				Me._Empresa_banco_W = TearOff.Empresa_banco
			End If
			Return Me._Empresa_banco_W
		End Get
	End Property

	Public ReadOnly Property Descri_banco() As WhereParameter 
		Get
			If Me._Descri_banco_W Is Nothing Then
				Me._Descri_banco_W = TearOff.Descri_banco
			End If
			Return Me._Descri_banco_W
		End Get
	End Property

	Public ReadOnly Property Agencia_banco() As WhereParameter 
		Get
			If Me._Agencia_banco_W Is Nothing Then
				Me._Agencia_banco_W = TearOff.Agencia_banco
			End If
			Return Me._Agencia_banco_W
		End Get
	End Property

	Public ReadOnly Property Tipo_banco() As WhereParameter 
		Get
			If Me._Tipo_banco_W Is Nothing Then
				' Tipo_banco compares against a Byte value through its TinyInt parameter
				' definition, like the other TinyInt columns.
				Me._Tipo_banco_W = TearOff.Tipo_banco
			End If
			Return Me._Tipo_banco_W
		End Get
	End Property

	Public ReadOnly Property ConciliaAut_banco() As WhereParameter 
		Get
			If Me._ConciliaAut_banco_W Is Nothing Then
				Me._ConciliaAut_banco_W = TearOff.ConciliaAut_banco
			End If
			Return Me._ConciliaAut_banco_W
		End Get
	End Property

	Public ReadOnly Property AtInat_banco() As WhereParameter 
		Get
			If Me._AtInat_banco_W Is Nothing Then
				Me._AtInat_banco_W = TearOff.AtInat_banco
			End If
			Return Me._AtInat_banco_W
		End Get
	End Property

	Public ReadOnly Property Anexos_banco() As WhereParameter 
		Get
			If Me._Anexos_banco_W Is Nothing Then
				Me._Anexos_banco_W = TearOff.Anexos_banco
			End If
			Return Me._Anexos_banco_W
		End Get
	End Property

	Public ReadOnly Property Razaoccorrente_banco() As WhereParameter 
		Get
			If Me._Razaoccorrente_banco_W Is Nothing Then
				Me._Razaoccorrente_banco_W = TearOff.Razaoccorrente_banco
			End If
			Return Me._Razaoccorrente_banco_W
		End Get
	End Property

	Public ReadOnly Property DiasExpiracaoBoleto_banco() As WhereParameter 
		Get
			If Me._DiasExpiracaoBoleto_banco_W Is Nothing Then
				Me._DiasExpiracaoBoleto_banco_W = TearOff.DiasExpiracaoBoleto_banco
			End If
			Return Me._DiasExpiracaoBoleto_banco_W
		End Get
	End Property

	Public ReadOnly Property UtilizaRiscoSacado_banco() As WhereParameter 
		Get
			If Me._UtilizaRiscoSacado_banco_W Is Nothing Then
				Me._UtilizaRiscoSacado_banco_W = TearOff.UtilizaRiscoSacado_banco
			End If
			Return Me._UtilizaRiscoSacado_banco_W
		End Get
	End Property

	Public ReadOnly Property DiasAntecedenciaRiscoSacado_banco() As WhereParameter 
		Get
			If Me._DiasAntecedenciaRiscoSacado_banco_W Is Nothing Then
				Me._DiasAntecedenciaRiscoSacado_banco_W = TearOff.DiasAntecedenciaRiscoSacado_banco
			End If
			Return Me._DiasAntecedenciaRiscoSacado_banco_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_banco() As WhereParameter 
		Get
			If Me._UsrCad_banco_W Is Nothing Then
				Me._UsrCad_banco_W = TearOff.UsrCad_banco
			End If
			Return Me._UsrCad_banco_W
		End Get
	End Property

	Public ReadOnly Property DataCad_banco() As WhereParameter 
		Get
			If Me._DataCad_banco_W Is Nothing Then
				Me._DataCad_banco_W = TearOff.DataCad_banco
			End If
			Return Me._DataCad_banco_W
		End Get
	End Property

	Public ReadOnly Property DataAbertura_banco() As WhereParameter 
		Get
			If Me._DataAbertura_banco_W Is Nothing Then
				Me._DataAbertura_banco_W = TearOff.DataAbertura_banco
			End If
			Return Me._DataAbertura_banco_W
		End Get
	End Property

	Public ReadOnly Property DataFechamento_banco() As WhereParameter 
		Get
			If Me._DataFechamento_banco_W Is Nothing Then
				Me._DataFechamento_banco_W = TearOff.DataFechamento_banco
			End If
			Return Me._DataFechamento_banco_W
		End Get
	End Property

	Public ReadOnly Property Obs_banco() As WhereParameter 
		Get
			If Me._Obs_banco_W Is Nothing Then
				Me._Obs_banco_W = TearOff.Obs_banco
			End If
			Return Me._Obs_banco_W
		End Get
	End Property

	Public ReadOnly Property DDA_Banco() As WhereParameter 
		Get
			If Me._DDA_Banco_W Is Nothing Then
				Me._DDA_Banco_W = TearOff.DDA_Banco
			End If
			Return Me._DDA_Banco_W
		End Get
	End Property

	Public ReadOnly Property AplicacaoAutomatica_Banco() As WhereParameter 
		Get
			If Me._AplicacaoAutomatica_Banco_W Is Nothing Then
				Me._AplicacaoAutomatica_Banco_W = TearOff.AplicacaoAutomatica_Banco
			End If
			Return Me._AplicacaoAutomatica_Banco_W
		End Get
	End Property

	''' <summary>
	''' One cache slot per cached property above. Nothing means this clause has not registered a
	''' condition for that column since it was created or since the last WhereClauseReset.
	''' </summary>
	Private _Numero_banco_W As WhereParameter = Nothing
	Private _Conta_banco_W As WhereParameter = Nothing
	Private _Empresa_banco_W As WhereParameter = Nothing
	Private _Descri_banco_W As WhereParameter = Nothing
	Private _Agencia_banco_W As WhereParameter = Nothing
	Private _Tipo_banco_W As WhereParameter = Nothing
	Private _ConciliaAut_banco_W As WhereParameter = Nothing
	Private _AtInat_banco_W As WhereParameter = Nothing
	Private _Anexos_banco_W As WhereParameter = Nothing
	Private _Razaoccorrente_banco_W As WhereParameter = Nothing
	Private _DiasExpiracaoBoleto_banco_W As WhereParameter = Nothing
	Private _UtilizaRiscoSacado_banco_W As WhereParameter = Nothing
	Private _DiasAntecedenciaRiscoSacado_banco_W As WhereParameter = Nothing
	Private _UsrCad_banco_W As WhereParameter = Nothing
	Private _DataCad_banco_W As WhereParameter = Nothing
	Private _DataAbertura_banco_W As WhereParameter = Nothing
	Private _DataFechamento_banco_W As WhereParameter = Nothing
	Private _Obs_banco_W As WhereParameter = Nothing
	Private _DDA_Banco_W As WhereParameter = Nothing
	Private _AplicacaoAutomatica_Banco_W As WhereParameter = Nothing

	''' <summary>
	''' The cached references and the query's parameters must be cleared together. If only the
	''' query were flushed, these properties would keep returning parameters that are no longer
	''' in it, and they would not be registered again.
	''' </summary>
	Public Sub WhereClauseReset()

		' Each cache field above needs a matching line here. Adding a column therefore means
		' adding a cache field, a cached property, a tear-off property and a line in this reset
		' together.
		Me._Numero_banco_W = Nothing
		Me._Conta_banco_W = Nothing
		Me._Empresa_banco_W = Nothing
		Me._Descri_banco_W = Nothing
		Me._Agencia_banco_W = Nothing
		Me._Tipo_banco_W = Nothing
		Me._ConciliaAut_banco_W = Nothing
		Me._AtInat_banco_W = Nothing
		Me._Anexos_banco_W = Nothing
		Me._Razaoccorrente_banco_W = Nothing
		Me._DiasExpiracaoBoleto_banco_W = Nothing
		Me._UtilizaRiscoSacado_banco_W = Nothing
		Me._DiasAntecedenciaRiscoSacado_banco_W = Nothing
		Me._UsrCad_banco_W = Nothing
		Me._DataCad_banco_W = Nothing
		Me._DataAbertura_banco_W = Nothing
		Me._DataFechamento_banco_W = Nothing
		Me._Obs_banco_W = Nothing
		Me._DDA_Banco_W = Nothing
		Me._AplicacaoAutomatica_Banco_W = Nothing
		' Runs after the references are cleared, so the next property read creates and
		' registers a fresh parameter.
		Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' One tear-off per clause, created on first use; it holds the clause to reach the entity's
	''' Query.
	''' </summary>
	Public ReadOnly Property TearOff() As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				' Built with Me so the tear-off can reach _entity. The same instance serves the
				' cached properties and any direct TearOff reads, so both kinds of read land on
				' this entity's Query.
				_tearOff = New TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Public Sub New(ByVal entity As BusinessEntity)
		' The entity passed here owns the Query that receives every condition. The Where property
		' passes Me, which keeps the clause and its entity one-to-one.
		Me._entity = entity
	End Sub

	Private _tearOff As TearOffWhereParameter = Nothing
	Private _entity As BusinessEntity

   End Class

   ''' <summary>
   ''' One WhereClause per entity, created on first use and bound to this entity's Query.
   ''' </summary>
   Public ReadOnly Property Where() As WhereClause
       Get
           If _whereClause Is Nothing Then
               ' Created with Me on first read. _whereClause is assigned nowhere else, so the
               ' clause and its caches last as long as the entity, and only WhereClauseReset
               ' empties the caches.
               _whereClause = New WhereClause(Me)
           End If

           Return _whereClause
       End Get
   End Property

   Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause"
   ''' <summary>
   ''' Typed aggregate builder. It works the same way as WhereClause, but registers
   ''' AggregateParameter entries instead of filters.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Mirrors TearOffWhereParameter. It keeps only its AggregateClause and reaches the entity's
	''' Query through that clause's _entity.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			' The stored clause is not replaced afterwards, so every aggregate built by this
			' tear-off goes to the entity the clause was created with.
			Me._clause = clause
		End Sub

	''' <summary>
	''' Each read builds and registers a new aggregate parameter. Caching happens in the
	''' AggregateClause properties below.
	''' </summary>
	Public ReadOnly Property Numero_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_banco, Parameters.Numero_banco)
			' AddAggregateParameter takes only the parameter. There is no QuerySource argument
			' like the one the where tear-off passes, so the table is not named when an aggregate
			' is registered.
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Conta_banco() As AggregateParameter
		Get
			' Each read adds another aggregate for Conta_banco, so two reads of this tear-off
			' property register two separate aggregates on the same column.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_banco, Parameters.Conta_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Empresa_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_banco, Parameters.Empresa_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Descri_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descri_banco, Parameters.Descri_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Agencia_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Agencia_banco, Parameters.Agencia_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Tipo_banco() As AggregateParameter
		Get
			' An aggregate on a TinyInt column is registered exactly like one on a text or date
			' column; the column type comes only from the Parameters definition.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_banco, Parameters.Tipo_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ConciliaAut_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConciliaAut_banco, Parameters.ConciliaAut_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AtInat_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_banco, Parameters.AtInat_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Anexos_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_banco, Parameters.Anexos_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Razaoccorrente_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Razaoccorrente_banco, Parameters.Razaoccorrente_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DiasExpiracaoBoleto_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasExpiracaoBoleto_banco, Parameters.DiasExpiracaoBoleto_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UtilizaRiscoSacado_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizaRiscoSacado_banco, Parameters.UtilizaRiscoSacado_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DiasAntecedenciaRiscoSacado_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasAntecedenciaRiscoSacado_banco, Parameters.DiasAntecedenciaRiscoSacado_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_banco, Parameters.UsrCad_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_banco, Parameters.DataCad_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAbertura_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAbertura_banco, Parameters.DataAbertura_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataFechamento_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFechamento_banco, Parameters.DataFechamento_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obs_banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_banco, Parameters.Obs_banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DDA_Banco() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DDA_Banco, Parameters.DDA_Banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AplicacaoAutomatica_Banco() As AggregateParameter
		Get
			' Last aggregate tear-off property. Each read adds a new AggregateParameter, as every
			' property in this class does.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AplicacaoAutomatica_Banco, Parameters.AplicacaoAutomatica_Banco)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause As AggregateClause
	End Class
#End Region	

	''' <summary>
	''' The first read registers the aggregate; later reads return the same instance, so the
	''' column is aggregated once per reset.
	''' </summary>
	Public ReadOnly Property Numero_banco() As AggregateParameter 
		Get
			If Me._Numero_banco_W Is Nothing Then
				' The tear-off registers the aggregate. Saving the result here keeps later reads
				' from adding another one until AggregateClauseReset clears this field.
				Me._Numero_banco_W = TearOff.Numero_banco
			End If
			Return Me._Numero_banco_W
		End Get
	End Property

	Public ReadOnly Property Conta_banco() As AggregateParameter 
		Get
			If Me._Conta_banco_W Is Nothing Then
				Me._Conta_banco_W = TearOff.Conta_banco
			End If
			Return Me._Conta_banco_W
		End Get
	End Property

	Public ReadOnly Property Empresa_banco() As AggregateParameter 
		Get
			If Me._Empresa_banco_W Is Nothing Then
				Me._Empresa_banco_W = TearOff.Empresa_banco
			End If
			Return Me._Empresa_banco_W
		End Get
	End Property

	Public ReadOnly Property Descri_banco() As AggregateParameter 
		Get
			If Me._Descri_banco_W Is Nothing Then
				Me._Descri_banco_W = TearOff.Descri_banco
			End If
			Return Me._Descri_banco_W
		End Get
	End Property

	Public ReadOnly Property Agencia_banco() As AggregateParameter 
		Get
			If Me._Agencia_banco_W Is Nothing Then
				Me._Agencia_banco_W = TearOff.Agencia_banco
			End If
			Return Me._Agencia_banco_W
		End Get
	End Property

	Public ReadOnly Property Tipo_banco() As AggregateParameter 
		Get
			If Me._Tipo_banco_W Is Nothing Then
				Me._Tipo_banco_W = TearOff.Tipo_banco
			End If
			Return Me._Tipo_banco_W
		End Get
	End Property

	Public ReadOnly Property ConciliaAut_banco() As AggregateParameter 
		Get
			If Me._ConciliaAut_banco_W Is Nothing Then
				Me._ConciliaAut_banco_W = TearOff.ConciliaAut_banco
			End If
			Return Me._ConciliaAut_banco_W
		End Get
	End Property

	Public ReadOnly Property AtInat_banco() As AggregateParameter 
		Get
			If Me._AtInat_banco_W Is Nothing Then
				Me._AtInat_banco_W = TearOff.AtInat_banco
			End If
			Return Me._AtInat_banco_W
		End Get
	End Property

	Public ReadOnly Property Anexos_banco() As AggregateParameter 
		Get
			If Me._Anexos_banco_W Is Nothing Then
				Me._Anexos_banco_W = TearOff.Anexos_banco
			End If
			Return Me._Anexos_banco_W
		End Get
	End Property

	Public ReadOnly Property Razaoccorrente_banco() As AggregateParameter 
		Get
			If Me._Razaoccorrente_banco_W Is Nothing Then
				Me._Razaoccorrente_banco_W = TearOff.Razaoccorrente_banco
			End If
			Return Me._Razaoccorrente_banco_W
		End Get
	End Property

	Public ReadOnly Property DiasExpiracaoBoleto_banco() As AggregateParameter 
		Get
			If Me._DiasExpiracaoBoleto_banco_W Is Nothing Then
				Me._DiasExpiracaoBoleto_banco_W = TearOff.DiasExpiracaoBoleto_banco
			End If
			Return Me._DiasExpiracaoBoleto_banco_W
		End Get
	End Property

	Public ReadOnly Property UtilizaRiscoSacado_banco() As AggregateParameter 
		Get
			If Me._UtilizaRiscoSacado_banco_W Is Nothing Then
				Me._UtilizaRiscoSacado_banco_W = TearOff.UtilizaRiscoSacado_banco
			End If
			Return Me._UtilizaRiscoSacado_banco_W
		End Get
	End Property

	Public ReadOnly Property DiasAntecedenciaRiscoSacado_banco() As AggregateParameter 
		Get
			If Me._DiasAntecedenciaRiscoSacado_banco_W Is Nothing Then
				Me._DiasAntecedenciaRiscoSacado_banco_W = TearOff.DiasAntecedenciaRiscoSacado_banco
			End If
			Return Me._DiasAntecedenciaRiscoSacado_banco_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_banco() As AggregateParameter 
		Get
			If Me._UsrCad_banco_W Is Nothing Then
				Me._UsrCad_banco_W = TearOff.UsrCad_banco
			End If
			Return Me._UsrCad_banco_W
		End Get
	End Property

	Public ReadOnly Property DataCad_banco() As AggregateParameter 
		Get
			If Me._DataCad_banco_W Is Nothing Then
				Me._DataCad_banco_W = TearOff.DataCad_banco
			End If
			Return Me._DataCad_banco_W
		End Get
	End Property

	Public ReadOnly Property DataAbertura_banco() As AggregateParameter 
		Get
			If Me._DataAbertura_banco_W Is Nothing Then
				Me._DataAbertura_banco_W = TearOff.DataAbertura_banco
			End If
			Return Me._DataAbertura_banco_W
		End Get
	End Property

	Public ReadOnly Property DataFechamento_banco() As AggregateParameter 
		Get
			If Me._DataFechamento_banco_W Is Nothing Then
				Me._DataFechamento_banco_W = TearOff.DataFechamento_banco
			End If
			Return Me._DataFechamento_banco_W
		End Get
	End Property

	Public ReadOnly Property Obs_banco() As AggregateParameter 
		Get
			If Me._Obs_banco_W Is Nothing Then
				Me._Obs_banco_W = TearOff.Obs_banco
			End If
			Return Me._Obs_banco_W
		End Get
	End Property

	Public ReadOnly Property DDA_Banco() As AggregateParameter 
		Get
			If Me._DDA_Banco_W Is Nothing Then
				Me._DDA_Banco_W = TearOff.DDA_Banco
			End If
			Return Me._DDA_Banco_W
		End Get
	End Property

	Public ReadOnly Property AplicacaoAutomatica_Banco() As AggregateParameter 
		Get
			If Me._AplicacaoAutomatica_Banco_W Is Nothing Then
				Me._AplicacaoAutomatica_Banco_W = TearOff.AplicacaoAutomatica_Banco
			End If
			Return Me._AplicacaoAutomatica_Banco_W
		End Get
	End Property

	''' <summary>
	''' Cache slots for the aggregate properties. They are separate from the where caches even
	''' though the names match, because each set belongs to its own class.
	''' </summary>
	Private _Numero_banco_W As AggregateParameter = Nothing
	Private _Conta_banco_W As AggregateParameter = Nothing
	Private _Empresa_banco_W As AggregateParameter = Nothing
	Private _Descri_banco_W As AggregateParameter = Nothing
	Private _Agencia_banco_W As AggregateParameter = Nothing
	Private _Tipo_banco_W As AggregateParameter = Nothing
	Private _ConciliaAut_banco_W As AggregateParameter = Nothing
	Private _AtInat_banco_W As AggregateParameter = Nothing
	Private _Anexos_banco_W As AggregateParameter = Nothing
	Private _Razaoccorrente_banco_W As AggregateParameter = Nothing
	Private _DiasExpiracaoBoleto_banco_W As AggregateParameter = Nothing
	Private _UtilizaRiscoSacado_banco_W As AggregateParameter = Nothing
	Private _DiasAntecedenciaRiscoSacado_banco_W As AggregateParameter = Nothing
	Private _UsrCad_banco_W As AggregateParameter = Nothing
	Private _DataCad_banco_W As AggregateParameter = Nothing
	Private _DataAbertura_banco_W As AggregateParameter = Nothing
	Private _DataFechamento_banco_W As AggregateParameter = Nothing
	Private _Obs_banco_W As AggregateParameter = Nothing
	Private _DDA_Banco_W As AggregateParameter = Nothing
	Private _AplicacaoAutomatica_Banco_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cached references and flushes the query's aggregates together, for the same
	''' reason as WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	' The references are cleared before FlushAggregateParameters runs, the same order as in
	' WhereClauseReset, so the next read both creates and registers a fresh aggregate.
	Me._Numero_banco_W = Nothing
	Me._Conta_banco_W = Nothing
	Me._Empresa_banco_W = Nothing
	Me._Descri_banco_W = Nothing
	Me._Agencia_banco_W = Nothing
	Me._Tipo_banco_W = Nothing
	Me._ConciliaAut_banco_W = Nothing
	Me._AtInat_banco_W = Nothing
	Me._Anexos_banco_W = Nothing
	Me._Razaoccorrente_banco_W = Nothing
	Me._DiasExpiracaoBoleto_banco_W = Nothing
	Me._UtilizaRiscoSacado_banco_W = Nothing
	Me._DiasAntecedenciaRiscoSacado_banco_W = Nothing
	Me._UsrCad_banco_W = Nothing
	Me._DataCad_banco_W = Nothing
	Me._DataAbertura_banco_W = Nothing
	Me._DataFechamento_banco_W = Nothing
	Me._Obs_banco_W = Nothing
	Me._DDA_Banco_W = Nothing
	Me._AplicacaoAutomatica_Banco_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Public ReadOnly Property TearOff() As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				' One tear-off per AggregateClause, built with Me so its properties reach the
				' entity through _entity.
				_tearOff = New TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Public Sub New(ByVal entity As BusinessEntity)
		' The Aggregate property passes Me here, so this entity's Query is the one that receives
		' every aggregate.
		Me._entity = entity
	End Sub

	Private _tearOff As TearOffAggregateParameter = Nothing
	Private _entity As BusinessEntity

   End Class

   ''' <summary>
   ''' One AggregateClause per entity, created on first use.
   ''' </summary>
   Public ReadOnly Property Aggregate() As AggregateClause
       Get
           If _aggregateClause Is Nothing Then
               ' Created on first read and then kept. _aggregateClause is assigned nowhere else,
               ' so the aggregate caches survive until AggregateClauseReset.
               _aggregateClause = New AggregateClause(Me)
           End If

           Return _aggregateClause
       End Get
   End Property

   Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Returns a text command, not a stored procedure call. The column list and the placeholder
	''' list are generated at call time from whatever CreateParameters appends, so the statement
	''' names exactly the parameters the command carries.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	Dim cmd As New UAUADODB.CommandClass
	Dim sqlSqlClientParameters As New StringBuilder
	Dim sqlADODBParameters As New StringBuilder

	cmd.CommandType = CommandTypeEnum.adCmdText
	' Fills cmd.Parameters with the twenty definitions. The loop below reads that collection, so
	' this call must come first.
	CreateParameters(cmd)

	Dim param As UAUADODB.Parameter

	' Iterates in append order, which is the order set in CreateParameters. Each pass adds one
	' bracketed column name and one placeholder.
	For Each param In cmd.Parameters
           ' The bracket opens before the name and the trailing comma closes each entry, so every
           ' pass appends text of the form "[name],".
           sqlSqlClientParameters.Append("[")
           ' The column name is the parameter name with "@" removed, so each name in Parameters
           ' must match its database column exactly. For example, "@Numero_banco" becomes
           ' [Numero_banco].
           sqlSqlClientParameters.Append(param.Name.Replace("@",""))
           sqlSqlClientParameters.Append("],")

           ' A bare "?" rather than the parameter name. The value bound to it is chosen by its
           ' position in cmd.Parameters.
           sqlADODBParameters.Append("?,")
	Next

       ' The column list and the placeholder list are filled in one loop over the same parameter
       ' collection, so the nth column always binds to the nth "?". ToString(0, Length - 1) drops
       ' the trailing comma. With two parameters the texts would read
       ' "[Numero_banco],[Conta_banco]" and "?,?". An empty collection would give a length of -1
       ' and throw. That cannot happen while CreateParameters appends all twenty columns.
       cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                       Me.QuerySource, _
								    sqlSqlClientParameters.ToString(0, _
                                           sqlSqlClientParameters.Length - 1), _
                                       sqlADODBParameters.ToString(0, sqlADODBParameters.Length - 1))
	' The command is returned unexecuted, with its parameters appended; this method assigns no
	' values to them.
	Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter collection as insert. The statement text is built by
	''' GetSQLUpdate from that collection, so the order set by CreateParameters applies here
	''' too.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	' A new CommandClass on each call, so every update starts from an empty parameter collection
	' before CreateParameters fills it.
	Dim cmd As New UAUADODB.CommandClass
	cmd.CommandType = CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	' GetSQLUpdate on the base receives the filled collection and returns the statement text. This
	' method only decides which parameters exist and in what order.
	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
       Return cmd
	End Function

	''' <summary>
	''' Only the key travels with the delete. The statement is the parameter declarations
	''' followed by DELETE with the key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
     	Dim sqlWhere As New StringBuilder

	' Only the key goes onto this command, so it carries three parameters, against twenty for
	' insert and update.
	Dim cmd As New UAUADODB.CommandClass
	cmd.CommandType = CommandTypeEnum.adCmdText


       ' Appended in the same order as GetPrimaryKeyFields lists the key; keep the two in step
       ' when the key changes.
       cmd.Parameters.Append(Parameters.Conta_banco)
	cmd.Parameters.Append(Parameters.Empresa_banco)
	cmd.Parameters.Append(Parameters.Numero_banco)

       ' Assigned first and then extended with +=, so the declarations come before the DELETE in
       ' the same text and the key condition follows them.
       cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

       ' Returned with its three key parameters and no values assigned here.
       Return cmd
       End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order. The insert binds by position to "?"
	''' placeholders, and the update text is built from this same collection. Reordering, adding
	''' or dropping a line here changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	' Appended first, so in the insert text [Numero_banco] is the first column and binds to the
	' first "?".
	cmd.Parameters.Append(_CCorrente.Parameters.Numero_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.Conta_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.Empresa_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.Descri_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.Agencia_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.Tipo_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.ConciliaAut_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.AtInat_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.Anexos_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.Razaoccorrente_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.DiasExpiracaoBoleto_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.UtilizaRiscoSacado_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.DiasAntecedenciaRiscoSacado_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.UsrCad_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.DataCad_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.DataAbertura_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.DataFechamento_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.Obs_banco)
	cmd.Parameters.Append(_CCorrente.Parameters.DDA_Banco)
	' Twentieth and last; the insert text ends with [AplicacaoAutomatica_Banco] and its "?". A new
	' column needs a line here as well as entries in Parameters, ColumnNames, MyFields and the
	' property regions.
	cmd.Parameters.Append(_CCorrente.Parameters.AplicacaoAutomatica_Banco)
   End Sub

''' <summary>
''' Composite key of three columns. A change here must be matched in GetDeleteCommand,
''' LoadByPrimaryKey and the Delete overloads.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	' Returned as Conta_banco, Empresa_banco, Numero_banco. GetDeleteCommand appends its
	' parameters in this same order.
	Return New String(){"Conta_banco","Empresa_banco","Numero_banco"}
End Function

	#Region "Dynamic Query"

	''' <summary>
	''' Wraps one JoinParameter and exposes its join conditions per column. It is built afresh
	''' by JoinsProxy on each indexer read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
		''' <summary>
		''' Keeps the JoinParameter it wraps. TearOff, AddJoinCondition and the result-column
		''' members all act on that one object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Created on first read from the wrapped JoinParameter. JoinsProxy builds a
					' new JoinClause on each indexer read, so each such clause gets its own
					' tear-off, but all of them look up the same JoinConditions.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
               ' Forwards the name to the wrapped JoinParameter unchanged. No check against
               ' ColumnNames is made here, so the text given is passed on as it stands.
               Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

               Return
		End Sub

		Public Sub ClearResultColumn()
               ' Forwards to the wrapped JoinParameter only. The join conditions and the
               ' per-column caches of this clause are left as they are.
               Me._joinparameter.ClearResultColumnFromJoinedTable()

               Return
		End Sub

		Protected Sub ClearJoinConditions()
               ' Conditions and caches are cleared together. If only the dictionary were cleared,
               ' the cached properties would keep returning conditions that are no longer in the
               ' join.
               Me._joinparameter.JoinConditions.Clear()
               Me._Numero_banco_J = Nothing
               Me._Conta_banco_J = Nothing
               Me._Empresa_banco_J = Nothing
               Me._Descri_banco_J = Nothing
               Me._Agencia_banco_J = Nothing
               Me._Tipo_banco_J = Nothing
               Me._ConciliaAut_banco_J = Nothing
               Me._AtInat_banco_J = Nothing
               Me._Anexos_banco_J = Nothing
               Me._Razaoccorrente_banco_J = Nothing
               Me._DiasExpiracaoBoleto_banco_J = Nothing
               Me._UtilizaRiscoSacado_banco_J = Nothing
               Me._DiasAntecedenciaRiscoSacado_banco_J = Nothing
               Me._UsrCad_banco_J = Nothing
               Me._DataCad_banco_J = Nothing
               Me._DataAbertura_banco_J = Nothing
               Me._DataFechamento_banco_J = Nothing
               Me._Obs_banco_J = Nothing
               Me._DDA_Banco_J = Nothing
               Me._AplicacaoAutomatica_Banco_J = Nothing

               Return
		End Sub

		''' <summary>
		''' The key for an existing condition depends on FromJoinClause. Without a
		''' FromJoinClause the key is the bare column name, e.g. "Numero_banco". That is the
		''' same key TearOffJoinParameter uses, so both reach one shared entry. With a
		''' FromJoinClause the key becomes "[alias].[Numero_banco]". Calling again with the same
		''' pair returns the condition already stored instead of adding another.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
		 Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim fullJoinKey As String
               Dim jParam As JoinCondition

			If FromJoinClause Is Nothing Then
				' With no FromJoinClause the key is the parameter name without "@", so
				' "@Conta_banco" becomes "Conta_banco". The DirectCast reads the name through the
				' _Parameter interface of the given parameter.
				fullJoinKey = ( DirectCast(ColumnParameter,_Parameter).Name ).Replace("@","")
			Else
                   ' With a FromJoinClause whose alias is, for example, "b", the key becomes
                   ' "[b].[Conta_banco]". The same column joined through two different aliases
                   ' therefore gives two separate conditions.
                   fullJoinKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + (DirectCast(ColumnParameter,_Parameter).Name).Replace("@","") + "]"
			End If

			' A repeated key returns the stored condition, so repeated calls never grow
			' JoinConditions.
			If Me._joinparameter.JoinConditions.ContainsKey( fullJoinKey ) Then
				jParam = Me._joinparameter.JoinConditions(fullJoinKey)
			Else
                   ' Unlike the tear-off, this passes the caller's Operand, and Nothing where the
                   ' tear-off passes the table name. The key built above goes in the first
                   ' argument.
                   jParam = New JoinCondition(fullJoinKey, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
                   Me._joinparameter.AddJoinCondition(jParam)
               End If

               ' The caller gets either the stored condition or the new one. In the stored case,
               ' the Operand argument of this call is not applied.
               Return jParam
		End Function


		Public ReadOnly Property Numero_banco() As JoinCondition 
			Get
				If Me._Numero_banco_J Is Nothing Then
					' Cached per JoinClause instance. A fresh clause from JoinsProxy starts with
					' this field empty, and the tear-off then returns the condition already in
					' JoinConditions instead of adding a second one.
					Me._Numero_banco_J = TearOff.Numero_banco
				End If
				Return Me._Numero_banco_J
			End Get
		End Property

		Public ReadOnly Property Conta_banco() As JoinCondition 
			Get
				If Me._Conta_banco_J Is Nothing Then
					Me._Conta_banco_J = TearOff.Conta_banco
				End If
				Return Me._Conta_banco_J
			End Get
		End Property

		Public ReadOnly Property Empresa_banco() As JoinCondition 
			Get
				If Me._Empresa_banco_J Is Nothing Then
					Me._Empresa_banco_J = TearOff.Empresa_banco
				End If
				Return Me._Empresa_banco_J
			End Get
		End Property

		Public ReadOnly Property Descri_banco() As JoinCondition 
			Get
				If Me._Descri_banco_J Is Nothing Then
					Me._Descri_banco_J = TearOff.Descri_banco
				End If
				Return Me._Descri_banco_J
			End Get
		End Property

		Public ReadOnly Property Agencia_banco() As JoinCondition 
			Get
				If Me._Agencia_banco_J Is Nothing Then
					Me._Agencia_banco_J = TearOff.Agencia_banco
				End If
				Return Me._Agencia_banco_J
			End Get
		End Property

		Public ReadOnly Property Tipo_banco() As JoinCondition 
			Get
				If Me._Tipo_banco_J Is Nothing Then
					Me._Tipo_banco_J = TearOff.Tipo_banco
				End If
				Return Me._Tipo_banco_J
			End Get
		End Property

		Public ReadOnly Property ConciliaAut_banco() As JoinCondition 
			Get
				If Me._ConciliaAut_banco_J Is Nothing Then
					Me._ConciliaAut_banco_J = TearOff.ConciliaAut_banco
				End If
				Return Me._ConciliaAut_banco_J
			End Get
		End Property

		Public ReadOnly Property AtInat_banco() As JoinCondition 
			Get
				If Me._AtInat_banco_J Is Nothing Then
					Me._AtInat_banco_J = TearOff.AtInat_banco
				End If
				Return Me._AtInat_banco_J
			End Get
		End Property

		Public ReadOnly Property Anexos_banco() As JoinCondition 
			Get
				If Me._Anexos_banco_J Is Nothing Then
					Me._Anexos_banco_J = TearOff.Anexos_banco
				End If
				Return Me._Anexos_banco_J
			End Get
		End Property

		Public ReadOnly Property Razaoccorrente_banco() As JoinCondition 
			Get
				If Me._Razaoccorrente_banco_J Is Nothing Then
					Me._Razaoccorrente_banco_J = TearOff.Razaoccorrente_banco
				End If
				Return Me._Razaoccorrente_banco_J
			End Get
		End Property

		Public ReadOnly Property DiasExpiracaoBoleto_banco() As JoinCondition 
			Get
				If Me._DiasExpiracaoBoleto_banco_J Is Nothing Then
					Me._DiasExpiracaoBoleto_banco_J = TearOff.DiasExpiracaoBoleto_banco
				End If
				Return Me._DiasExpiracaoBoleto_banco_J
			End Get
		End Property

		Public ReadOnly Property UtilizaRiscoSacado_banco() As JoinCondition 
			Get
				If Me._UtilizaRiscoSacado_banco_J Is Nothing Then
					Me._UtilizaRiscoSacado_banco_J = TearOff.UtilizaRiscoSacado_banco
				End If
				Return Me._UtilizaRiscoSacado_banco_J
			End Get
		End Property

		Public ReadOnly Property DiasAntecedenciaRiscoSacado_banco() As JoinCondition 
			Get
				If Me._DiasAntecedenciaRiscoSacado_banco_J Is Nothing Then
					Me._DiasAntecedenciaRiscoSacado_banco_J = TearOff.DiasAntecedenciaRiscoSacado_banco
				End If
				Return Me._DiasAntecedenciaRiscoSacado_banco_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_banco() As JoinCondition 
			Get
				If Me._UsrCad_banco_J Is Nothing Then
					Me._UsrCad_banco_J = TearOff.UsrCad_banco
				End If
				Return Me._UsrCad_banco_J
			End Get
		End Property

		Public ReadOnly Property DataCad_banco() As JoinCondition 
			Get
				If Me._DataCad_banco_J Is Nothing Then
					Me._DataCad_banco_J = TearOff.DataCad_banco
				End If
				Return Me._DataCad_banco_J
			End Get
		End Property

		Public ReadOnly Property DataAbertura_banco() As JoinCondition 
			Get
				If Me._DataAbertura_banco_J Is Nothing Then
					Me._DataAbertura_banco_J = TearOff.DataAbertura_banco
				End If
				Return Me._DataAbertura_banco_J
			End Get
		End Property

		Public ReadOnly Property DataFechamento_banco() As JoinCondition 
			Get
				If Me._DataFechamento_banco_J Is Nothing Then
					Me._DataFechamento_banco_J = TearOff.DataFechamento_banco
				End If
				Return Me._DataFechamento_banco_J
			End Get
		End Property

		Public ReadOnly Property Obs_banco() As JoinCondition 
			Get
				If Me._Obs_banco_J Is Nothing Then
					Me._Obs_banco_J = TearOff.Obs_banco
				End If
				Return Me._Obs_banco_J
			End Get
		End Property

		Public ReadOnly Property DDA_Banco() As JoinCondition 
			Get
				If Me._DDA_Banco_J Is Nothing Then
					Me._DDA_Banco_J = TearOff.DDA_Banco
				End If
				Return Me._DDA_Banco_J
			End Get
		End Property

		Public ReadOnly Property AplicacaoAutomatica_Banco() As JoinCondition 
			Get
				' Last cached join property. ClearJoinConditions resets this field along with the
				' other nineteen.
				If Me._AplicacaoAutomatica_Banco_J Is Nothing Then
					Me._AplicacaoAutomatica_Banco_J = TearOff.AplicacaoAutomatica_Banco
				End If
				Return Me._AplicacaoAutomatica_Banco_J
			End Get
		End Property

		''' <summary>
		''' Per-clause cache of conditions. ClearJoinConditions sets all of them to Nothing at the
		''' same time as it clears the dictionary.
		''' </summary>
		Private _Numero_banco_J As JoinCondition = Nothing
		Private _Conta_banco_J As JoinCondition = Nothing
		Private _Empresa_banco_J As JoinCondition = Nothing
		Private _Descri_banco_J As JoinCondition = Nothing
		Private _Agencia_banco_J As JoinCondition = Nothing
		Private _Tipo_banco_J As JoinCondition = Nothing
		Private _ConciliaAut_banco_J As JoinCondition = Nothing
		Private _AtInat_banco_J As JoinCondition = Nothing
		Private _Anexos_banco_J As JoinCondition = Nothing
		Private _Razaoccorrente_banco_J As JoinCondition = Nothing
		Private _DiasExpiracaoBoleto_banco_J As JoinCondition = Nothing
		Private _UtilizaRiscoSacado_banco_J As JoinCondition = Nothing
		Private _DiasAntecedenciaRiscoSacado_banco_J As JoinCondition = Nothing
		Private _UsrCad_banco_J As JoinCondition = Nothing
		Private _DataCad_banco_J As JoinCondition = Nothing
		Private _DataAbertura_banco_J As JoinCondition = Nothing
		Private _DataFechamento_banco_J As JoinCondition = Nothing
		Private _Obs_banco_J As JoinCondition = Nothing
		Private _DDA_Banco_J As JoinCondition = Nothing
		Private _AplicacaoAutomatica_Banco_J As JoinCondition = Nothing

		''' <summary>
		''' The join this clause wraps. Every member of this class, and of its tear-off, works on
		''' it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter


		''' <summary>
		''' Holds the JoinParameter itself rather than a clause, and looks up by column name before
		''' creating. Repeated reads through any JoinClause over the same join therefore share one
		''' condition per column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

               Public Sub New(ByVal clause As JoinParameter)
                   ' The argument is the JoinParameter, even though it is named clause.
                   ' JoinConditions and AddJoinCondition are read from it directly.
                   Me._clause = clause
               End Sub


			''' <summary>
			''' Looks up the bare column name before creating anything, so repeated reads return
			''' the one condition already in the join. "CCorrente" is the same text as
			''' QuerySource.
			''' </summary>
			Public ReadOnly Property Numero_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           ' The bare name is the same key that AddJoinCondition builds when
                           ' FromJoinClause is Nothing, so a condition added that way is found
                           ' here. One added with an alias has a bracketed key and is not found.
                           If Me._clause.JoinConditions.ContainsKey("Numero_banco") Then
                               where = Me._clause.JoinConditions("Numero_banco")
                           Else
                               ' The first argument holds the same text that ContainsKey tests
                               ' above. JoinClause.AddJoinCondition likewise passes its lookup key
                               ' in this first position.
                               where = New JoinCondition(ColumnNames.Numero_banco, Parameters.Numero_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property Conta_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("Conta_banco") Then
                               where = Me._clause.JoinConditions("Conta_banco")
                           Else
                               ' Same find-or-create pattern, with the literal "Conta_banco"
                               ' tested above and ColumnNames.Conta_banco passed here. The two
                               ' hold the same text, and they must keep doing so for repeated
                               ' reads to reach one condition.
                               where = New JoinCondition(ColumnNames.Conta_banco, Parameters.Conta_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property Empresa_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("Empresa_banco") Then
                               where = Me._clause.JoinConditions("Empresa_banco")
                           Else
                               where = New JoinCondition(ColumnNames.Empresa_banco, Parameters.Empresa_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property Descri_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("Descri_banco") Then
                               where = Me._clause.JoinConditions("Descri_banco")
                           Else
                               where = New JoinCondition(ColumnNames.Descri_banco, Parameters.Descri_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property Agencia_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("Agencia_banco") Then
                               where = Me._clause.JoinConditions("Agencia_banco")
                           Else
                               where = New JoinCondition(ColumnNames.Agencia_banco, Parameters.Agencia_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property Tipo_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("Tipo_banco") Then
                               where = Me._clause.JoinConditions("Tipo_banco")
                           Else
                               where = New JoinCondition(ColumnNames.Tipo_banco, Parameters.Tipo_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property ConciliaAut_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("ConciliaAut_banco") Then
                               where = Me._clause.JoinConditions("ConciliaAut_banco")
                           Else
                               where = New JoinCondition(ColumnNames.ConciliaAut_banco, Parameters.ConciliaAut_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property AtInat_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("AtInat_banco") Then
                               where = Me._clause.JoinConditions("AtInat_banco")
                           Else
                               where = New JoinCondition(ColumnNames.AtInat_banco, Parameters.AtInat_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property Anexos_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("Anexos_banco") Then
                               where = Me._clause.JoinConditions("Anexos_banco")
                           Else
                               where = New JoinCondition(ColumnNames.Anexos_banco, Parameters.Anexos_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property Razaoccorrente_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("Razaoccorrente_banco") Then
                               where = Me._clause.JoinConditions("Razaoccorrente_banco")
                           Else
                               where = New JoinCondition(ColumnNames.Razaoccorrente_banco, Parameters.Razaoccorrente_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property DiasExpiracaoBoleto_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("DiasExpiracaoBoleto_banco") Then
                               where = Me._clause.JoinConditions("DiasExpiracaoBoleto_banco")
                           Else
                               where = New JoinCondition(ColumnNames.DiasExpiracaoBoleto_banco, Parameters.DiasExpiracaoBoleto_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property UtilizaRiscoSacado_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("UtilizaRiscoSacado_banco") Then
                               where = Me._clause.JoinConditions("UtilizaRiscoSacado_banco")
                           Else
                               where = New JoinCondition(ColumnNames.UtilizaRiscoSacado_banco, Parameters.UtilizaRiscoSacado_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property DiasAntecedenciaRiscoSacado_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("DiasAntecedenciaRiscoSacado_banco") Then
                               where = Me._clause.JoinConditions("DiasAntecedenciaRiscoSacado_banco")
                           Else
                               where = New JoinCondition(ColumnNames.DiasAntecedenciaRiscoSacado_banco, Parameters.DiasAntecedenciaRiscoSacado_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property UsrCad_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("UsrCad_banco") Then
                               where = Me._clause.JoinConditions("UsrCad_banco")
                           Else
                               where = New JoinCondition(ColumnNames.UsrCad_banco, Parameters.UsrCad_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property DataCad_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("DataCad_banco") Then
                               where = Me._clause.JoinConditions("DataCad_banco")
                           Else
                               where = New JoinCondition(ColumnNames.DataCad_banco, Parameters.DataCad_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property DataAbertura_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("DataAbertura_banco") Then
                               where = Me._clause.JoinConditions("DataAbertura_banco")
                           Else
                               where = New JoinCondition(ColumnNames.DataAbertura_banco, Parameters.DataAbertura_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property DataFechamento_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("DataFechamento_banco") Then
                               where = Me._clause.JoinConditions("DataFechamento_banco")
                           Else
                               where = New JoinCondition(ColumnNames.DataFechamento_banco, Parameters.DataFechamento_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property Obs_banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("Obs_banco") Then
                               where = Me._clause.JoinConditions("Obs_banco")
                           Else
                               where = New JoinCondition(ColumnNames.Obs_banco, Parameters.Obs_banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property DDA_Banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("DDA_Banco") Then
                               where = Me._clause.JoinConditions("DDA_Banco")
                           Else
                               where = New JoinCondition(ColumnNames.DDA_Banco, Parameters.DDA_Banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property

			Public ReadOnly Property AplicacaoAutomatica_Banco() As JoinCondition
				Get
						Dim where As JoinCondition 

                           If Me._clause.JoinConditions.ContainsKey("AplicacaoAutomatica_Banco") Then
                               where = Me._clause.JoinConditions("AplicacaoAutomatica_Banco")
                           Else
                               ' Last join tear-off property. The literal in its ContainsKey test
                               ' and the ColumnNames constant both read
                               ' "AplicacaoAutomatica_Banco".
                               where = New JoinCondition(ColumnNames.AplicacaoAutomatica_Banco, Parameters.AplicacaoAutomatica_Banco, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrente")
                               Me._clause.AddJoinCondition(where)
                           End If

                           Return where

				End Get
			End Property


			''' <summary>
			''' Set only by the constructor.
			''' </summary>
			Private _clause As JoinParameter
		End Class
	End Class

	''' <summary>
	''' Adds only a typed indexer on top of ListJoinsParameter. The list itself is the object handed
	''' to Query.SetJoins by the Joins property.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
           Inherits ListJoinsParameter

		''' <summary>
		''' Every read builds a new JoinClause over the stored join parameter. The per-column
		''' caches inside JoinClause therefore last only as long as the caller keeps that
		''' object. Duplicates are still avoided because TearOffJoinParameter finds existing
		''' conditions by column name. An unknown alias returns Nothing, so check the result
		''' before use.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
                   ' Contains and Item come from the base list and are keyed by alias. For an
                   ' unknown alias no JoinClause is built.
                   If MyBase.Contains(JoinedAlias) Then
                       Return New JoinClause(MyBase.Item(JoinedAlias))
                   Else
                       Return Nothing
                   End If
			End Get
		End Property

	End Class
	''' <summary>
	''' Nothing until Joins is first read; it is assigned only there.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins on first access. Later joins are
	''' added through this same proxy object.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If

   			Return _joins
		End Get
	End Property

	#End Region	

#Region "Parameters"

   ''' <summary>
   ''' Shared factory for the ADO parameter definitions. The insert, update and delete commands,
   ''' LoadByPrimaryKey and all three builder families take their types and sizes from here.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class Parameters

#Region "Numero_banco"
       ''' <summary>
       ''' Each read calls CriaADODBAParameter again rather than returning a stored object. Size 0
       ''' is used for fixed-length types; VarChar columns carry their length.
       ''' </summary>
       Public Shared ReadOnly Property Numero_banco() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Numero_banco", SqlDbType.SmallInt, 0)
           End Get
       End Property


#End Region

#Region "Conta_banco"
       ''' <summary>
       ''' Part of the key, declared as VarChar of 20, so longer account text does not fit the
       ''' declared size.
       ''' </summary>
       Public Shared ReadOnly Property Conta_banco() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Conta_banco", SqlDbType.VarChar, 20)
           End Get
       End Property


#End Region

#Region "Empresa_banco"
       Public Shared ReadOnly Property Empresa_banco() As UAUADODB.Parameter
           Get
               ' SmallInt maps to the Short properties, range -32768 to 32767.
               Return UAUADODBUtil.CriaADODBAParameter("@Empresa_banco", SqlDbType.SmallInt, 0)
           End Get
       End Property


#End Region

#Region "Descri_banco"
       Public Shared ReadOnly Property Descri_banco() As UAUADODB.Parameter
           Get
               ' Descri_banco is one of the three columns ValidaDadosNotNull requires, so Insert
               ' and Alter stop an info object whose value is Nothing before this definition is
               ' used.
               Return UAUADODBUtil.CriaADODBAParameter("@Descri_banco", SqlDbType.VarChar, 50)
           End Get
       End Property


#End Region

#Region "Agencia_banco"
       Public Shared ReadOnly Property Agencia_banco() As UAUADODB.Parameter
           Get
               ' Agencia_banco, VarChar of 10, is also required by ValidaDadosNotNull, but an
               ' empty string passes that check.
               Return UAUADODBUtil.CriaADODBAParameter("@Agencia_banco", SqlDbType.VarChar, 10)
           End Get
       End Property


#End Region

#Region "Tipo_banco"
       Public Shared ReadOnly Property Tipo_banco() As UAUADODB.Parameter
           Get
               ' TinyInt maps to the Byte properties, range 0 to 255. The same holds for every
               ' TinyInt parameter below.
               Return UAUADODBUtil.CriaADODBAParameter("@Tipo_banco", SqlDbType.TinyInt, 0)
           End Get
       End Property


#End Region

#Region "ConciliaAut_banco"
       Public Shared ReadOnly Property ConciliaAut_banco() As UAUADODB.Parameter
           Get
               ' TinyInt. AddNew and GetInfoData copy it without a null test, like Tipo_banco and
               ' AtInat_banco.
               Return UAUADODBUtil.CriaADODBAParameter("@ConciliaAut_banco", SqlDbType.TinyInt, 0)
           End Get
       End Property


#End Region

#Region "AtInat_banco"
       Public Shared ReadOnly Property AtInat_banco() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@AtInat_banco", SqlDbType.TinyInt, 0)
           End Get
       End Property


#End Region

#Region "Anexos_banco"
       Public Shared ReadOnly Property Anexos_banco() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Anexos_banco", SqlDbType.TinyInt, 0)
           End Get
       End Property


#End Region

#Region "Razaoccorrente_banco"
       Public Shared ReadOnly Property Razaoccorrente_banco() As UAUADODB.Parameter
           Get
               ' Razaoccorrente_banco, VarChar of 25, is optional: AddNew and GetInfoData both
               ' test it for null before copying.
               Return UAUADODBUtil.CriaADODBAParameter("@Razaoccorrente_banco", SqlDbType.VarChar, 25)
           End Get
       End Property


#End Region

#Region "DiasExpiracaoBoleto_banco"
       Public Shared ReadOnly Property DiasExpiracaoBoleto_banco() As UAUADODB.Parameter
           Get
               ' SmallInt, like the numeric key parts. AddNew and GetInfoData test this column for
               ' null before copying, unlike the key parts.
               Return UAUADODBUtil.CriaADODBAParameter("@DiasExpiracaoBoleto_banco", SqlDbType.SmallInt, 0)
           End Get
       End Property


#End Region

#Region "UtilizaRiscoSacado_banco"
       Public Shared ReadOnly Property UtilizaRiscoSacado_banco() As UAUADODB.Parameter
           Get
               ' Bit maps to the Boolean properties.
               Return UAUADODBUtil.CriaADODBAParameter("@UtilizaRiscoSacado_banco", SqlDbType.Bit, 0)
           End Get
       End Property


#End Region

#Region "DiasAntecedenciaRiscoSacado_banco"
       Public Shared ReadOnly Property DiasAntecedenciaRiscoSacado_banco() As UAUADODB.Parameter
           Get
               ' TinyInt again, so this value is limited to 0 to 255; the typed property is Byte.
               Return UAUADODBUtil.CriaADODBAParameter("@DiasAntecedenciaRiscoSacado_banco", SqlDbType.TinyInt, 0)
           End Get
       End Property


#End Region

#Region "UsrCad_banco"
       Public Shared ReadOnly Property UsrCad_banco() As UAUADODB.Parameter
           Get
               ' VarChar of 8, the shortest text column. AddNew and GetInfoData both test it for
               ' null before copying.
               Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_banco", SqlDbType.VarChar, 8)
           End Get
       End Property


#End Region

#Region "DataCad_banco"
       Public Shared ReadOnly Property DataCad_banco() As UAUADODB.Parameter
           Get
               ' SQL Server datetime starts in the year 1753, while .NET DateTime.MinValue is
               ' year 1. An unset DateTime sent through this parameter is outside that range.
               Return UAUADODBUtil.CriaADODBAParameter("@DataCad_banco", SqlDbType.DateTime, 0)
           End Get
       End Property


#End Region

#Region "DataAbertura_banco"
       Public Shared ReadOnly Property DataAbertura_banco() As UAUADODB.Parameter
           Get
               ' Same DateTime definition and the same year range as DataCad_banco. A null is kept
               ' when copying in either direction.
               Return UAUADODBUtil.CriaADODBAParameter("@DataAbertura_banco", SqlDbType.DateTime, 0)
           End Get
       End Property


#End Region

#Region "DataFechamento_banco"
       Public Shared ReadOnly Property DataFechamento_banco() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@DataFechamento_banco", SqlDbType.DateTime, 0)
           End Get
       End Property


#End Region

#Region "Obs_banco"
       Public Shared ReadOnly Property Obs_banco() As UAUADODB.Parameter
           Get
               ' Longest text column, VarChar of 500.
               Return UAUADODBUtil.CriaADODBAParameter("@Obs_banco", SqlDbType.VarChar, 500)
           End Get
       End Property


#End Region

#Region "DDA_Banco"
       Public Shared ReadOnly Property DDA_Banco() As UAUADODB.Parameter
           Get
               ' Bit, like UtilizaRiscoSacado_banco. Unlike that column, DDA_Banco is tested for
               ' null before copying in AddNew and GetInfoData.
               Return UAUADODBUtil.CriaADODBAParameter("@DDA_Banco", SqlDbType.Bit, 0)
           End Get
       End Property


#End Region

#Region "AplicacaoAutomatica_Banco"
       Public Shared ReadOnly Property AplicacaoAutomatica_Banco() As UAUADODB.Parameter
           Get
               ' TinyInt, and the last of the twenty definitions; CreateParameters appends it last
               ' as well.
               Return UAUADODBUtil.CriaADODBAParameter("@AplicacaoAutomatica_Banco", SqlDbType.TinyInt, 0)
           End Get
       End Property


#End Region

End Class

   ''' <summary>
   ''' COM-visible twin of ColumnNames. It uses properties because COM clients do not see Const
   ''' members. Keep both lists identical.
   ''' </summary>
   <ComClass()> _
   Public Class CCorrenteColumnNames
	Public ReadOnly Property Numero_banco() As String
		Get
			Return "Numero_banco"
		End Get
	End Property
	Public ReadOnly Property Conta_banco() As String
		Get
			Return "Conta_banco"
		End Get
	End Property
	Public ReadOnly Property Empresa_banco() As String
		Get
			Return "Empresa_banco"
		End Get
	End Property
	Public ReadOnly Property Descri_banco() As String
		Get
			Return "Descri_banco"
		End Get
	End Property
	Public ReadOnly Property Agencia_banco() As String
		Get
			Return "Agencia_banco"
		End Get
	End Property
	Public ReadOnly Property Tipo_banco() As String
		Get
			Return "Tipo_banco"
		End Get
	End Property
	Public ReadOnly Property ConciliaAut_banco() As String
		Get
			Return "ConciliaAut_banco"
		End Get
	End Property
	Public ReadOnly Property AtInat_banco() As String
		Get
			Return "AtInat_banco"
		End Get
	End Property
	Public ReadOnly Property Anexos_banco() As String
		Get
			Return "Anexos_banco"
		End Get
	End Property
	Public ReadOnly Property Razaoccorrente_banco() As String
		Get
			Return "Razaoccorrente_banco"
		End Get
	End Property
	Public ReadOnly Property DiasExpiracaoBoleto_banco() As String
		Get
			Return "DiasExpiracaoBoleto_banco"
		End Get
	End Property
	Public ReadOnly Property UtilizaRiscoSacado_banco() As String
		Get
			Return "UtilizaRiscoSacado_banco"
		End Get
	End Property
	Public ReadOnly Property DiasAntecedenciaRiscoSacado_banco() As String
		Get
			Return "DiasAntecedenciaRiscoSacado_banco"
		End Get
	End Property
	Public ReadOnly Property UsrCad_banco() As String
		Get
			Return "UsrCad_banco"
		End Get
	End Property
	Public ReadOnly Property DataCad_banco() As String
		Get
			Return "DataCad_banco"
		End Get
	End Property
	Public ReadOnly Property DataAbertura_banco() As String
		Get
			Return "DataAbertura_banco"
		End Get
	End Property
	Public ReadOnly Property DataFechamento_banco() As String
		Get
			Return "DataFechamento_banco"
		End Get
	End Property
	Public ReadOnly Property Obs_banco() As String
		Get
			Return "Obs_banco"
		End Get
	End Property
	Public ReadOnly Property DDA_Banco() As String
		Get
			Return "DDA_Banco"
		End Get
	End Property
	Public ReadOnly Property AplicacaoAutomatica_Banco() As String
		Get
			Return "AplicacaoAutomatica_Banco"
		End Get
	End Property
   End Class

   ''' <summary>
   ''' These values must equal the database column names and the parameter names without "@". The
   ''' typed properties, the Where, Aggregate and Join helpers, and the join lookup keys all pass
   ''' them.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(False)> _
   Public Class ColumnNames
	Public Const Numero_banco As String = "Numero_banco"
	Public Const Conta_banco As String = "Conta_banco"
	Public Const Empresa_banco As String = "Empresa_banco"
	Public Const Descri_banco As String = "Descri_banco"
	Public Const Agencia_banco As String = "Agencia_banco"
	Public Const Tipo_banco As String = "Tipo_banco"
	Public Const ConciliaAut_banco As String = "ConciliaAut_banco"
	Public Const AtInat_banco As String = "AtInat_banco"
	Public Const Anexos_banco As String = "Anexos_banco"
	Public Const Razaoccorrente_banco As String = "Razaoccorrente_banco"
	Public Const DiasExpiracaoBoleto_banco As String = "DiasExpiracaoBoleto_banco"
	Public Const UtilizaRiscoSacado_banco As String = "UtilizaRiscoSacado_banco"
	Public Const DiasAntecedenciaRiscoSacado_banco As String = "DiasAntecedenciaRiscoSacado_banco"
	Public Const UsrCad_banco As String = "UsrCad_banco"
	Public Const DataCad_banco As String = "DataCad_banco"
	Public Const DataAbertura_banco As String = "DataAbertura_banco"
	Public Const DataFechamento_banco As String = "DataFechamento_banco"
	Public Const Obs_banco As String = "Obs_banco"
	Public Const DDA_Banco As String = "DDA_Banco"
	Public Const AplicacaoAutomatica_Banco As String = "AplicacaoAutomatica_Banco"
   End Class

#End Region	

#Region "String Properties"

#Region "Numero_banco"
   ''' <summary>
   ''' The s_ properties map null to an empty string and back. The getter returns "" for a null
   ''' column, and the setter turns "" into null. In VB, = treats Nothing as equal to "", so
   ''' assigning Nothing also sets null. An empty string therefore cannot be stored through an s_
   ''' property; use the typed property instead.
   ''' </summary>
   Public Overridable Property s_Numero_banco As String
	Get
		' Checked first, so GetField and the conversion below run only on a column that holds a
		' value.
		If Not MyBase.IsColumnNull(ColumnNames.Numero_banco) Then
			' GetField receives this column's slot from fields and its name, and GetShortAsString
			' turns the value it yields into the text returned.
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Numero_banco, ColumnNames.Numero_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.Numero_banco)
           Else
               ' The text is converted first and then assigned through the typed Numero_banco
               ' property, so the s_ setter and the typed setter share one write path into the
               ' row.
               Me.Numero_banco = MyBase.SetShortAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "Conta_banco"
   ''' <summary>
   ''' Same null and empty rule as above. This is a key column, so clearing it leaves the row
   ''' without a complete key.
   ''' </summary>
   Public Overridable Property s_Conta_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.Conta_banco) Then
			' Conta_banco is already text, yet it still goes through GetStringAsString, so every
			' s_ getter has the same shape whatever the column type.
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_banco, ColumnNames.Conta_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.Conta_banco)
           Else
               ' Writes through the typed Conta_banco setter; the command parameters later bind
               ' that value with their VarChar size of 20.
               Me.Conta_banco = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "Empresa_banco"
   Public Overridable Property s_Empresa_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.Empresa_banco) Then
			' Empresa_banco is Short and is converted with GetShortAsString, just like
			' Numero_banco.
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_banco, ColumnNames.Empresa_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.Empresa_banco)
           Else
               Me.Empresa_banco = MyBase.SetShortAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "Descri_banco"
   Public Overridable Property s_Descri_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.Descri_banco) Then
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descri_banco, ColumnNames.Descri_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.Descri_banco)
           Else
               Me.Descri_banco = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "Agencia_banco"
   Public Overridable Property s_Agencia_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.Agencia_banco) Then
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Agencia_banco, ColumnNames.Agencia_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.Agencia_banco)
           Else
               Me.Agencia_banco = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "Tipo_banco"
   Public Overridable Property s_Tipo_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.Tipo_banco) Then
			' Tipo_banco is Byte, so GetByteAsString produces its text form.
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_banco, ColumnNames.Tipo_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.Tipo_banco)
           Else
               ' The converted value goes through the typed Byte setter Tipo_banco.
               Me.Tipo_banco = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "ConciliaAut_banco"
   Public Overridable Property s_ConciliaAut_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.ConciliaAut_banco) Then
			Return MyBase.GetByteAsString(MyBase.GetField(fields.ConciliaAut_banco, ColumnNames.ConciliaAut_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.ConciliaAut_banco)
           Else
               Me.ConciliaAut_banco = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "AtInat_banco"
   Public Overridable Property s_AtInat_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.AtInat_banco) Then
			Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_banco, ColumnNames.AtInat_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.AtInat_banco)
           Else
               Me.AtInat_banco = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "Anexos_banco"
   Public Overridable Property s_Anexos_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.Anexos_banco) Then
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_banco, ColumnNames.Anexos_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.Anexos_banco)
           Else
               Me.Anexos_banco = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "Razaoccorrente_banco"
   Public Overridable Property s_Razaoccorrente_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.Razaoccorrente_banco) Then
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Razaoccorrente_banco, ColumnNames.Razaoccorrente_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.Razaoccorrente_banco)
           Else
               Me.Razaoccorrente_banco = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "DiasExpiracaoBoleto_banco"
   Public Overridable Property s_DiasExpiracaoBoleto_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.DiasExpiracaoBoleto_banco) Then
			' A Short column, converted the same way as the numeric key parts.
			Return MyBase.GetShortAsString(MyBase.GetField(fields.DiasExpiracaoBoleto_banco, ColumnNames.DiasExpiracaoBoleto_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.DiasExpiracaoBoleto_banco)
           Else
               Me.DiasExpiracaoBoleto_banco = MyBase.SetShortAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "UtilizaRiscoSacado_banco"
   ''' <summary>
   ''' Boolean column: the empty string means null here too, not False.
   ''' </summary>
   Public Overridable Property s_UtilizaRiscoSacado_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.UtilizaRiscoSacado_banco) Then
			' GetBooleanAsString gives the text form of the Bit value. A null still reads as
			' String.Empty rather than as any Boolean text.
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.UtilizaRiscoSacado_banco, ColumnNames.UtilizaRiscoSacado_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.UtilizaRiscoSacado_banco)
           Else
               ' Any non-empty text is passed to SetBooleanAsString and then to the Boolean typed
               ' setter.
               Me.UtilizaRiscoSacado_banco = MyBase.SetBooleanAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "DiasAntecedenciaRiscoSacado_banco"
   Public Overridable Property s_DiasAntecedenciaRiscoSacado_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.DiasAntecedenciaRiscoSacado_banco) Then
			Return MyBase.GetByteAsString(MyBase.GetField(fields.DiasAntecedenciaRiscoSacado_banco, ColumnNames.DiasAntecedenciaRiscoSacado_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.DiasAntecedenciaRiscoSacado_banco)
           Else
               Me.DiasAntecedenciaRiscoSacado_banco = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "UsrCad_banco"
   Public Overridable Property s_UsrCad_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.UsrCad_banco) Then
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_banco, ColumnNames.UsrCad_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.UsrCad_banco)
           Else
               Me.UsrCad_banco = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "DataCad_banco"
   ''' <summary>
   ''' Date columns follow the same rule; the text form comes from GetDateTimeAsString and
   ''' SetDateTimeAsString.
   ''' </summary>
   Public Overridable Property s_DataCad_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.DataCad_banco) Then
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_banco, ColumnNames.DataCad_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.DataCad_banco)
           Else
               ' A non-empty text becomes a DateTime and is written through the typed setter, and
               ' the DateTime parameter later binds that value.
               Me.DataCad_banco = MyBase.SetDateTimeAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "DataAbertura_banco"
   Public Overridable Property s_DataAbertura_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.DataAbertura_banco) Then
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAbertura_banco, ColumnNames.DataAbertura_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.DataAbertura_banco)
           Else
               Me.DataAbertura_banco = MyBase.SetDateTimeAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "DataFechamento_banco"
   Public Overridable Property s_DataFechamento_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.DataFechamento_banco) Then
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFechamento_banco, ColumnNames.DataFechamento_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.DataFechamento_banco)
           Else
               Me.DataFechamento_banco = MyBase.SetDateTimeAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "Obs_banco"
   Public Overridable Property s_Obs_banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.Obs_banco) Then
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_banco, ColumnNames.Obs_banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.Obs_banco)
           Else
               ' Obs_banco is VarChar of 500. This setter writes the converted text through the
               ' typed property.
               Me.Obs_banco = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "DDA_Banco"
   Public Overridable Property s_DDA_Banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.DDA_Banco) Then
			' DDA_Banco is Bit and is handled like UtilizaRiscoSacado_banco.
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DDA_Banco, ColumnNames.DDA_Banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.DDA_Banco)
           Else
               Me.DDA_Banco = MyBase.SetBooleanAsString(value)
           End If
       End Set
   End Property
#End Region

#Region "AplicacaoAutomatica_Banco"
   Public Overridable Property s_AplicacaoAutomatica_Banco As String
	Get
		If Not MyBase.IsColumnNull(ColumnNames.AplicacaoAutomatica_Banco) Then
			Return MyBase.GetByteAsString(MyBase.GetField(fields.AplicacaoAutomatica_Banco, ColumnNames.AplicacaoAutomatica_Banco))
		Else
			Return String.Empty
		End If
	End Get
       Set(ByVal Value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull(ColumnNames.AplicacaoAutomatica_Banco)
           Else
               ' Last s_ property; it converts through SetByteAsString like the other TinyInt
               ' columns.
               Me.AplicacaoAutomatica_Banco = MyBase.SetByteAsString(value)
           End If
       End Set
   End Property
#End Region

#End Region	

#Region "Table Properties"
#Region "Numero_banco"
	''' <summary>
	''' The typed getters do not test for null. Check IsColumnNull or use the s_ form first when
	''' a column can be null.
	''' </summary>
	Public Overridable Property Numero_banco As Short
	Get
		' GetField is called with this column's slot and name on every read, and the result then
		' goes through GetShort.
		Return MyBase.GetShort(MyBase.GetField(fields.Numero_banco, ColumnNames.Numero_banco))
	End Get
       Set(ByVal Value As Short)
		' Writes the current row. The info-object AddNew calls this only after positioning, which
		' is why the key search there must come first.
		MyBase.SetShort(MyBase.GetField(fields.Numero_banco, ColumnNames.Numero_banco), Value)
       End Set
   End Property
#End Region

#Region "Conta_banco"
	Public Overridable Property Conta_banco As String
	Get
		' Key column read as String. ValidaDadosNotNull checks this column on the info object, not
		' on the row read here.
		Return MyBase.GetString(MyBase.GetField(fields.Conta_banco, ColumnNames.Conta_banco))
	End Get
       Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Conta_banco, ColumnNames.Conta_banco), Value)
       End Set
   End Property
#End Region

#Region "Empresa_banco"
	Public Overridable Property Empresa_banco As Short
	Get
		' Short key part; its range follows the SmallInt parameter definition.
		Return MyBase.GetShort(MyBase.GetField(fields.Empresa_banco, ColumnNames.Empresa_banco))
	End Get
       Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(fields.Empresa_banco, ColumnNames.Empresa_banco), Value)
       End Set
   End Property
#End Region

#Region "Descri_banco"
	Public Overridable Property Descri_banco As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Descri_banco, ColumnNames.Descri_banco))
	End Get
       Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Descri_banco, ColumnNames.Descri_banco), Value)
       End Set
   End Property
#End Region

#Region "Agencia_banco"
	Public Overridable Property Agencia_banco As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Agencia_banco, ColumnNames.Agencia_banco))
	End Get
       Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Agencia_banco, ColumnNames.Agencia_banco), Value)
       End Set
   End Property
#End Region

#Region "Tipo_banco"
	Public Overridable Property Tipo_banco As Byte
	Get
		' Byte property over a TinyInt column.
		Return MyBase.GetByte(MyBase.GetField(fields.Tipo_banco, ColumnNames.Tipo_banco))
	End Get
       Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.Tipo_banco, ColumnNames.Tipo_banco), Value)
       End Set
   End Property
#End Region

#Region "ConciliaAut_banco"
	Public Overridable Property ConciliaAut_banco As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.ConciliaAut_banco, ColumnNames.ConciliaAut_banco))
	End Get
       Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.ConciliaAut_banco, ColumnNames.ConciliaAut_banco), Value)
       End Set
   End Property
#End Region

#Region "AtInat_banco"
	Public Overridable Property AtInat_banco As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.AtInat_banco, ColumnNames.AtInat_banco))
	End Get
       Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.AtInat_banco, ColumnNames.AtInat_banco), Value)
       End Set
   End Property
#End Region

#Region "Anexos_banco"
	Public Overridable Property Anexos_banco As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.Anexos_banco, ColumnNames.Anexos_banco))
	End Get
       Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.Anexos_banco, ColumnNames.Anexos_banco), Value)
       End Set
   End Property
#End Region

#Region "Razaoccorrente_banco"
	Public Overridable Property Razaoccorrente_banco As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Razaoccorrente_banco, ColumnNames.Razaoccorrente_banco))
	End Get
       Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Razaoccorrente_banco, ColumnNames.Razaoccorrente_banco), Value)
       End Set
   End Property
#End Region

#Region "DiasExpiracaoBoleto_banco"
	Public Overridable Property DiasExpiracaoBoleto_banco As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.DiasExpiracaoBoleto_banco, ColumnNames.DiasExpiracaoBoleto_banco))
	End Get
       Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(fields.DiasExpiracaoBoleto_banco, ColumnNames.DiasExpiracaoBoleto_banco), Value)
       End Set
   End Property
#End Region

#Region "UtilizaRiscoSacado_banco"
	Public Overridable Property UtilizaRiscoSacado_banco As Boolean
	Get
		' Boolean over a Bit column. GetInfoData reads this getter without a null test.
		Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizaRiscoSacado_banco, ColumnNames.UtilizaRiscoSacado_banco))
	End Get
       Set(ByVal Value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.UtilizaRiscoSacado_banco, ColumnNames.UtilizaRiscoSacado_banco), Value)
       End Set
   End Property
#End Region

#Region "DiasAntecedenciaRiscoSacado_banco"
	Public Overridable Property DiasAntecedenciaRiscoSacado_banco As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.DiasAntecedenciaRiscoSacado_banco, ColumnNames.DiasAntecedenciaRiscoSacado_banco))
	End Get
       Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.DiasAntecedenciaRiscoSacado_banco, ColumnNames.DiasAntecedenciaRiscoSacado_banco), Value)
       End Set
   End Property
#End Region

#Region "UsrCad_banco"
	Public Overridable Property UsrCad_banco As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrCad_banco, ColumnNames.UsrCad_banco))
	End Get
       Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.UsrCad_banco, ColumnNames.UsrCad_banco), Value)
       End Set
   End Property
#End Region

#Region "DataCad_banco"
	Public Overridable Property DataCad_banco As DateTime
	Get
		' DateTime over a datetime column. GetInfoData tests IsColumnNull before calling this
		' getter.
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_banco, ColumnNames.DataCad_banco))
	End Get
       Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataCad_banco, ColumnNames.DataCad_banco), Value)
       End Set
   End Property
#End Region

#Region "DataAbertura_banco"
	Public Overridable Property DataAbertura_banco As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataAbertura_banco, ColumnNames.DataAbertura_banco))
	End Get
       Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataAbertura_banco, ColumnNames.DataAbertura_banco), Value)
       End Set
   End Property
#End Region

#Region "DataFechamento_banco"
	Public Overridable Property DataFechamento_banco As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataFechamento_banco, ColumnNames.DataFechamento_banco))
	End Get
       Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataFechamento_banco, ColumnNames.DataFechamento_banco), Value)
       End Set
   End Property
#End Region

#Region "Obs_banco"
	Public Overridable Property Obs_banco As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Obs_banco, ColumnNames.Obs_banco))
	End Get
       Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Obs_banco, ColumnNames.Obs_banco), Value)
       End Set
   End Property
#End Region

#Region "DDA_Banco"
	Public Overridable Property DDA_Banco As Boolean
	Get
		' Boolean like UtilizaRiscoSacado_banco, but GetInfoData reads this one only after a null
		' test.
		Return MyBase.GetBoolean(MyBase.GetField(fields.DDA_Banco, ColumnNames.DDA_Banco))
	End Get
       Set(ByVal Value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.DDA_Banco, ColumnNames.DDA_Banco), Value)
       End Set
   End Property
#End Region

#Region "AplicacaoAutomatica_Banco"
	Public Overridable Property AplicacaoAutomatica_Banco As Byte
	Get
		' Last typed property. AddNew writes it only after the null test on the info object.
		Return MyBase.GetByte(MyBase.GetField(fields.AplicacaoAutomatica_Banco, ColumnNames.AplicacaoAutomatica_Banco))
	End Get
       Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.AplicacaoAutomatica_Banco, ColumnNames.AplicacaoAutomatica_Banco), Value)
       End Set
   End Property
#End Region

#End Region	

#Region "Fields"
	''' <summary>
	''' One Field slot per column, handed to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' One slot per column, in CreateParameters order. Each typed and s_ accessor names exactly
		''' one of them.
		''' </summary>
		Private _Numero_banco As UAUADODB.Field
		Private _Conta_banco As UAUADODB.Field
		Private _Empresa_banco As UAUADODB.Field
		Private _Descri_banco As UAUADODB.Field
		Private _Agencia_banco As UAUADODB.Field
		Private _Tipo_banco As UAUADODB.Field
		Private _ConciliaAut_banco As UAUADODB.Field
		Private _AtInat_banco As UAUADODB.Field
		Private _Anexos_banco As UAUADODB.Field
		Private _Razaoccorrente_banco As UAUADODB.Field
		Private _DiasExpiracaoBoleto_banco As UAUADODB.Field
		Private _UtilizaRiscoSacado_banco As UAUADODB.Field
		Private _DiasAntecedenciaRiscoSacado_banco As UAUADODB.Field
		Private _UsrCad_banco As UAUADODB.Field
		Private _DataCad_banco As UAUADODB.Field
		Private _DataAbertura_banco As UAUADODB.Field
		Private _DataFechamento_banco As UAUADODB.Field
		Private _Obs_banco As UAUADODB.Field
		Private _DDA_Banco As UAUADODB.Field
		Private _AplicacaoAutomatica_Banco As UAUADODB.Field

		''' <summary>
		''' Plain pass-through property, with no conversion or null handling at this level.
		''' </summary>
		Public Property Numero_banco() As UAUADODB.Field
			Get
				Return _Numero_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Numero_banco = Value
			End Set
		End Property

		Public Property Conta_banco() As UAUADODB.Field
			Get
				Return _Conta_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Conta_banco = Value
			End Set
		End Property

		Public Property Empresa_banco() As UAUADODB.Field
			Get
				Return _Empresa_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_banco = Value
			End Set
		End Property

		Public Property Descri_banco() As UAUADODB.Field
			Get
				Return _Descri_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Descri_banco = Value
			End Set
		End Property

		Public Property Agencia_banco() As UAUADODB.Field
			Get
				Return _Agencia_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Agencia_banco = Value
			End Set
		End Property

		Public Property Tipo_banco() As UAUADODB.Field
			Get
				Return _Tipo_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Tipo_banco = Value
			End Set
		End Property

		Public Property ConciliaAut_banco() As UAUADODB.Field
			Get
				Return _ConciliaAut_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ConciliaAut_banco = Value
			End Set
		End Property

		Public Property AtInat_banco() As UAUADODB.Field
			Get
				Return _AtInat_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AtInat_banco = Value
			End Set
		End Property

		Public Property Anexos_banco() As UAUADODB.Field
			Get
				Return _Anexos_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_banco = Value
			End Set
		End Property

		Public Property Razaoccorrente_banco() As UAUADODB.Field
			Get
				Return _Razaoccorrente_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Razaoccorrente_banco = Value
			End Set
		End Property

		Public Property DiasExpiracaoBoleto_banco() As UAUADODB.Field
			Get
				Return _DiasExpiracaoBoleto_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DiasExpiracaoBoleto_banco = Value
			End Set
		End Property

		Public Property UtilizaRiscoSacado_banco() As UAUADODB.Field
			Get
				Return _UtilizaRiscoSacado_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UtilizaRiscoSacado_banco = Value
			End Set
		End Property

		Public Property DiasAntecedenciaRiscoSacado_banco() As UAUADODB.Field
			Get
				Return _DiasAntecedenciaRiscoSacado_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DiasAntecedenciaRiscoSacado_banco = Value
			End Set
		End Property

		Public Property UsrCad_banco() As UAUADODB.Field
			Get
				Return _UsrCad_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_banco = Value
			End Set
		End Property

		Public Property DataCad_banco() As UAUADODB.Field
			Get
				Return _DataCad_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_banco = Value
			End Set
		End Property

		Public Property DataAbertura_banco() As UAUADODB.Field
			Get
				Return _DataAbertura_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAbertura_banco = Value
			End Set
		End Property

		Public Property DataFechamento_banco() As UAUADODB.Field
			Get
				Return _DataFechamento_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataFechamento_banco = Value
			End Set
		End Property

		Public Property Obs_banco() As UAUADODB.Field
			Get
				Return _Obs_banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obs_banco = Value
			End Set
		End Property

		Public Property DDA_Banco() As UAUADODB.Field
			Get
				Return _DDA_Banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DDA_Banco = Value
			End Set
		End Property

		''' <summary>
		''' Last slot, matching the last column appended in CreateParameters.
		''' </summary>
		Public Property AplicacaoAutomatica_Banco() As UAUADODB.Field
			Get
				Return _AplicacaoAutomatica_Banco
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AplicacaoAutomatica_Banco = Value
			End Set
		End Property
	End Class
#End Region

#Region "Item - by Position"

''' <summary>
''' Zero-based positioning. For example, Index 2 rewinds and then calls MoveNext twice, landing
''' on the third row.
''' </summary>
Sub Item( Index As Integer ) 

	' An Index at or past RowCount moves RowCount - 1 times from the first row, which leaves
	' the cursor on the last row. With an empty set, 0 >= 0 takes this branch and moves
	' nothing.
	If Index >= Me.RowCount Then

		' Rewind first, so counting starts at the first row whatever the current position was.
		Me.Rewind()

		' With RowCount 5 and Index 9, i runs 0 to 3, giving four moves from the first row and
		' ending on the fifth and last.
		For i As Integer = 0 To Me.RowCount - 2
			Me.MoveNext()
		Next

		Return

	End If

	' Zero or a negative Index lands on the first row.
	If Index <= 0 Then

		' An Index of 0, or for example -3, leaves the first row current, and no move is made.
		Me.Rewind()
		Return
	End If

	' Reached only when Index is above 0 and below RowCount, so the loop below never steps past
	' the last row.
	Me.Rewind()

	' With Index 3 and RowCount 5, i runs 0 to 2, giving three moves and ending on the fourth row.
	For i As Integer = 0 To Index - 1
		Me.MoveNext()
	Next 

End Sub

#End Region

#Region "Data Access"

''' <summary>
''' The Throw with no operand rethrows the same exception with its original stack trace.
''' </summary>
Private Sub ValidaDados(ByVal objCCorrenteInfo As CCorrenteInfo )

		Try 
			' The only validation on this path. Insert, Alter and the info-object AddNew all call
			' ValidaDados before doing anything else.
			ValidaDadosNotNull(objCCorrenteInfo)

		Catch ex As Exception 
			Throw
		End Try

End Sub

Private Sub ValidaDELETE(ByVal Conta_banco As String, ByVal Empresa_banco As Short, ByVal Numero_banco As Short )

End Sub

''' <summary>
''' Collects every missing required text column before throwing, so the caller sees all of them
''' in one message. If Conta_banco and Agencia_banco are both missing, the text is
''' "Conta_banco,Agencia_banco," with the trailing comma kept. Only Nothing is rejected; an
''' empty string passes.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objCCorrenteInfo As CCorrenteInfo)
	Dim msgExc As String = ""

	Try

           ' Tested in the order Conta_banco, Descri_banco, Agencia_banco, which is also the order
           ' of names in the message. The key parts Empresa_banco and Numero_banco are not checked
           ' here. A Nothing info object raises NullReferenceException at this first test.
           If objCCorrenteInfo.Conta_banco Is Nothing Then
                   msgExc = msgExc + "Conta_banco,"
           End If
           If objCCorrenteInfo.Descri_banco Is Nothing Then
                   msgExc = msgExc + "Descri_banco,"
           End If
           If objCCorrenteInfo.Agencia_banco Is Nothing Then
                   msgExc = msgExc + "Agencia_banco,"
           End If

           ' A non-empty text means at least one name was added. ExceptionValoresInvalidos
           ' receives an empty first argument and the list of names as the second.
           If msgExc <> "" Then
                   ' Thrown only after all three checks have run.
                   Throw New ExceptionValoresInvalidos("", msgExc)
           End If

	Catch ex As Exception 
		' Rethrows unchanged, so Insert and Alter see ExceptionValoresInvalidos itself, or the
		' NullReferenceException for a Nothing argument.
		Throw
	End Try

End Sub


''' <summary>
''' Adds or overwrites a row in memory from an info object after validation. Nothing is sent to
''' the database here.
''' </summary>
Public Overloads Sub AddNew(ByVal  objCCorrenteInfo As CCorrenteInfo ) 

	Try

           ' Runs before any row is touched, so a failed check leaves the current row and RowCount
           ' as they were.
           Me.ValidaDados(objCCorrenteInfo)

           ' When rows are already loaded, the key is looked up first. Adding an account whose
           ' key is already present then overwrites that row in memory instead of adding a second
           ' copy. A new row is appended only when the search ends at EOF.
           If Me.RowCount <> 0 Then

               ' Positions the recordset on the row whose key matches, or at EOF when none does.
               ' The EOF test that follows decides between overwriting and appending.
               MyBase.FindByPrimaryKey(objCCorrenteInfo)

               ' DefaultView must be a RecordsetClass; any other type makes DirectCast throw
               ' InvalidCastException.
               If DirectCast(Me.DefaultView, RecordsetClass).EOF Then
                   ' The appended row becomes current, so the assignments below fill it rather
                   ' than the row that was current before.
                   MyBase.AddNew()
               End If
           Else
               ' With nothing loaded there is nothing to search, so a new row is always appended.
               MyBase.AddNew()

           End If

           ' Everything below writes into whichever row is current: the one found above or the
           ' one just added. The positioning must therefore run before these assignments. These
           ' eight columns, plus UtilizaRiscoSacado_banco further down, are copied without a null
           ' check.
           Me.Numero_banco = objCCorrenteInfo.Numero_banco 
           ' Conta_banco has passed the Nothing check, and so have Descri_banco and Agencia_banco
           ' just after it.
           Me.Conta_banco = objCCorrenteInfo.Conta_banco 
           Me.Empresa_banco = objCCorrenteInfo.Empresa_banco 
           Me.Descri_banco = objCCorrenteInfo.Descri_banco 
           Me.Agencia_banco = objCCorrenteInfo.Agencia_banco 
           Me.Tipo_banco = objCCorrenteInfo.Tipo_banco 
           Me.ConciliaAut_banco = objCCorrenteInfo.ConciliaAut_banco 
           Me.AtInat_banco = objCCorrenteInfo.AtInat_banco 
           ' From here on, a null on the info object stays a null on the row instead of being
           ' read through the typed property.
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().Anexos_banco ) Then
               ' The name comes from the info object's own ColumnNames(). It must equal this
               ' class's column name for the matching column on this row to be set to null.
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().Anexos_banco)
           Else
           	Me.Anexos_banco = objCCorrenteInfo.Anexos_banco 
           End If
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().Razaoccorrente_banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().Razaoccorrente_banco)
           Else
           	Me.Razaoccorrente_banco = objCCorrenteInfo.Razaoccorrente_banco 
           End If
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().DiasExpiracaoBoleto_banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().DiasExpiracaoBoleto_banco)
           Else
           	Me.DiasExpiracaoBoleto_banco = objCCorrenteInfo.DiasExpiracaoBoleto_banco 
           End If
           ' GetInfoData also copies this column without a null test, so both directions of the
           ' copy treat it alike.
           Me.UtilizaRiscoSacado_banco = objCCorrenteInfo.UtilizaRiscoSacado_banco 
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().DiasAntecedenciaRiscoSacado_banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().DiasAntecedenciaRiscoSacado_banco)
           Else
           	Me.DiasAntecedenciaRiscoSacado_banco = objCCorrenteInfo.DiasAntecedenciaRiscoSacado_banco 
           End If
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().UsrCad_banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().UsrCad_banco)
           Else
           	Me.UsrCad_banco = objCCorrenteInfo.UsrCad_banco 
           End If
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().DataCad_banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().DataCad_banco)
           Else
           	' Dates take the same null-or-copy path, so a null date on the info object never
           	' reaches the typed DateTime setter.
           	Me.DataCad_banco = objCCorrenteInfo.DataCad_banco 
           End If
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().DataAbertura_banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().DataAbertura_banco)
           Else
           	Me.DataAbertura_banco = objCCorrenteInfo.DataAbertura_banco 
           End If
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().DataFechamento_banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().DataFechamento_banco)
           Else
           	Me.DataFechamento_banco = objCCorrenteInfo.DataFechamento_banco 
           End If
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().Obs_banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().Obs_banco)
           Else
           	Me.Obs_banco = objCCorrenteInfo.Obs_banco 
           End If
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().DDA_Banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().DDA_Banco)
           Else
           	Me.DDA_Banco = objCCorrenteInfo.DDA_Banco 
           End If
           If objCCorrenteInfo.IsColumnNull(objCCorrenteInfo.ColumnNames().AplicacaoAutomatica_Banco ) Then
               MyBase.SetColumnNull (objCCorrenteInfo.ColumnNames().AplicacaoAutomatica_Banco)
           Else
           	Me.AplicacaoAutomatica_Banco = objCCorrenteInfo.AplicacaoAutomatica_Banco 
           End If
	Catch ex As Exception 
		' A failure in validation, the search or any setter is rethrown here. Assignments already
		' made to the current row are not undone.
		Throw
	End Try

End Sub

''' <summary>
''' Validation runs first, so a record missing any of the three required text columns never
''' reaches MyBase.Insert.
''' </summary>
Public Sub Insert(ByVal  objCCorrenteInfo As CCorrenteInfo ) 

	Try

           Me.ValidaDados(objCCorrenteInfo)

		' Reached only after validation has passed. The info object is handed to the base
		' unchanged.
		MyBase.Insert(objCCorrenteInfo)

	Catch ex As Exception 
		Throw
	End Try

End Sub


''' <summary>
''' Same validation as Insert, applied before the update is sent.
''' </summary>
Public Sub Alter(ByVal  objCCorrenteInfo As CCorrenteInfo) 

	Try

           Me.ValidaDados(objCCorrenteInfo)

           ' The base receives the same validated info object. This method adds only the
           ' validation in front of it.
           MyBase.Alter(objCCorrenteInfo)

	Catch ex As Exception 
		Throw
	End Try

End Sub


''' <summary>
''' The three arguments together form the composite key; the other columns of the info object
''' stay unset. That is enough because GetDeleteCommand appends only the key parameters.
''' </summary>
Public Sub Delete (ByVal Conta_banco As String, ByVal Empresa_banco As Short, ByVal Numero_banco As Short  ) 

	Try

           Me.ValidaDELETE(Conta_banco, Empresa_banco, Numero_banco )

           ' Only the three key setters run on this new object; every other column stays as the
           ' CCorrenteInfo constructor left it.
           Dim objCCorrenteInfo As CCorrenteInfo = New CCorrenteInfo ()

           objCCorrenteInfo.Conta_banco = Conta_banco
           objCCorrenteInfo.Empresa_banco = Empresa_banco
           objCCorrenteInfo.Numero_banco = Numero_banco

		' Hands off to the info-object overload, which deletes in the database and then removes
		' the row from the loaded set.
		Delete(objCCorrenteInfo)

	Catch ex As Exception 
		Throw
	End Try

End Sub


''' <summary>
''' Deletes in the database first, then removes the same key from the loaded rows if any are
''' held.
''' </summary>
Public Sub Delete (ByVal  objCCorrenteInfo As CCorrenteInfo ) 

	Dim objCCorrente As CCorrente = New CCorrente

	Try

           Me.ValidaDELETE(objCCorrenteInfo.Conta_banco, objCCorrenteInfo.Empresa_banco, objCCorrenteInfo.Numero_banco )

           ' Runs before the local removal. If it throws, the rethrow skips that block and the
           ' loaded rows stay as they were.
           MyBase.Delete( objCCorrenteInfo )

           ' MyBase.Delete acts on the database. This block also removes the row from the rows
           ' held in memory, so the loaded set matches the table. It is skipped when nothing is
           ' loaded.
           If Me.RowCount <> 0 Then

          	    ' Saved here and restored at the end of this block. FindByPrimaryKey below changes
          	    ' the current row, and AddNew relies on that when it reads EOF after the same
          	    ' call.
          	    Me.ArmazenarPosicaoEFiltro()

            ' A fresh info object holding only the three key columns, so the search matches on
            ' the key alone.
            Dim objInfoPrimaryKey As CCorrenteInfo = New CCorrenteInfo () 

			objInfoPrimaryKey.Conta_banco = objCCorrenteInfo.Conta_banco 
			objInfoPrimaryKey.Empresa_banco = objCCorrenteInfo.Empresa_banco 
			objInfoPrimaryKey.Numero_banco = objCCorrenteInfo.Numero_banco 

            ' Moves the current row to the match, or to EOF. The position saved above is what lets
            ' the caller's position come back afterwards.
            MyBase.FindByPrimaryKey(objInfoPrimaryKey ) 

               ' EOF means the deleted row was not among the loaded rows, so there is nothing to
               ' remove locally.
               If Not DirectCast(Me.DefaultView, RecordsetClass).EOF Then
                   ' Acts on the row the search left current, which is the deleted key's row in
                   ' the loaded set.
                   DirectCast(Me.DefaultView, RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                   ' Commits only the removal of the current row in the local recordset.
                   Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
               End If

            ' Must run after the find and delete, otherwise the caller is left on whatever row
            ' the search reached.
            MyBase.RestaurarPosicaoFiltro()

           End If

	Catch ex As Exception 
		Throw
	End Try

End Sub

#End Region	

#Region "Transfer Object"

   ''' <summary>
   ''' Copies the current row into a new CCorrenteInfo. A column that is null on the row is left
   ''' unset on the returned object.
   ''' </summary>
   Public Function GetInfoData() As CCorrenteInfo

       ' Returned as it is when no row is current, so at BOF or EOF the caller receives an object
       ' with every column unset.
       Dim myInfoObj As CCorrenteInfo = New CCorrenteInfo()

       ' Both flags are tested because the recordset can sit before the first row as well as after
       ' the last. The typed getters are read only on a current row.
       If Not DirectCast(Me.DefaultView, RecordsetClass).EOF AndAlso Not DirectCast(Me.DefaultView, RecordsetClass).BOF Then
           ' The eight columns down to AtInat_banco are copied without a null test. AddNew writes
           ' the same eight columns without one.
           myInfoObj.Numero_banco = Me.Numero_banco
           myInfoObj.Conta_banco = Me.Conta_banco
           myInfoObj.Empresa_banco = Me.Empresa_banco
           myInfoObj.Descri_banco = Me.Descri_banco
           myInfoObj.Agencia_banco = Me.Agencia_banco
           myInfoObj.Tipo_banco = Me.Tipo_banco
           myInfoObj.ConciliaAut_banco = Me.ConciliaAut_banco
           myInfoObj.AtInat_banco = Me.AtInat_banco
           ' The null check keeps the typed getter from being read on a null column.
           If Not Me.IsColumnNull(ColumnNames.Anexos_banco) Then
           	myInfoObj.Anexos_banco = Me.Anexos_banco
           End If
           If Not Me.IsColumnNull(ColumnNames.Razaoccorrente_banco) Then
           	myInfoObj.Razaoccorrente_banco = Me.Razaoccorrente_banco
           End If
           If Not Me.IsColumnNull(ColumnNames.DiasExpiracaoBoleto_banco) Then
           	myInfoObj.DiasExpiracaoBoleto_banco = Me.DiasExpiracaoBoleto_banco
           End If
           myInfoObj.UtilizaRiscoSacado_banco = Me.UtilizaRiscoSacado_banco
           If Not Me.IsColumnNull(ColumnNames.DiasAntecedenciaRiscoSacado_banco) Then
           	myInfoObj.DiasAntecedenciaRiscoSacado_banco = Me.DiasAntecedenciaRiscoSacado_banco
           End If
           If Not Me.IsColumnNull(ColumnNames.UsrCad_banco) Then
           	myInfoObj.UsrCad_banco = Me.UsrCad_banco
           End If
           If Not Me.IsColumnNull(ColumnNames.DataCad_banco) Then
           	myInfoObj.DataCad_banco = Me.DataCad_banco
           End If
           If Not Me.IsColumnNull(ColumnNames.DataAbertura_banco) Then
           	myInfoObj.DataAbertura_banco = Me.DataAbertura_banco
           End If
           If Not Me.IsColumnNull(ColumnNames.DataFechamento_banco) Then
           	myInfoObj.DataFechamento_banco = Me.DataFechamento_banco
           End If
           If Not Me.IsColumnNull(ColumnNames.Obs_banco) Then
           	myInfoObj.Obs_banco = Me.Obs_banco
           End If
           If Not Me.IsColumnNull(ColumnNames.DDA_Banco) Then
           	myInfoObj.DDA_Banco = Me.DDA_Banco
           End If
           If Not Me.IsColumnNull(ColumnNames.AplicacaoAutomatica_Banco) Then
           	myInfoObj.AplicacaoAutomatica_Banco = Me.AplicacaoAutomatica_Banco
           End If
       End If
	' A new object on every call, holding copies of the values, so changing it does not change the
	' row.
	Return myInfoObj
End Function

#End Region	

End Class
