' Maps the TributacaoViabilidade table onto a recordset-backed entity derived from
' SqlClientEntity. Typed and string properties read and write the current row, and nested clause
' classes register WHERE, aggregate and join conditions on the entity's Query before a load. Rows
' come in through LoadAll or LoadByPrimaryKey. Changes go out through the base Insert, Alter and
' Delete, with the command builders overridden here supplying the SQL. TributacaoViabilidadeInfo
' carries values in and out, and every Info-based write first passes ValidaDados. The ColumnNames
' constants, the Parameters factory and the QuerySource set in the constructor are shared by all
' parts, and a five-column key identifies a row.
Imports System

Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient

Imports System.Text

Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL

''' <summary>
''' <para>Representa a tabela [dbo].[TributacaoViabilidade] do banco de dados.</para>
''' </summary>
Public MustInherit Class _TributacaoViabilidade
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for this entity's Query, one property per column. Each column can be
    ''' reached two ways. The cached property in this class returns the same WhereParameter on every
    ''' read. The TearOff property makes and registers a new one on each read, which is how a column
    ''' gets two conditions, such as a lower and an upper bound.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Every getter here builds a new WhereParameter with the Equal operand, from the
		''' ColumnNames constant and the matching Parameters entry. It adds that parameter to the
		''' owning entity's Query under the entity's QuerySource before returning it. Merely reading
		''' one of these properties therefore adds a condition to the next load.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodTipoTrib_tribviab() As WhereParameter
				Get
					' Reading this property twice registers two separate conditions on
					' CodTipoTrib_tribviab, both created with the Equal operand.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipoTrib_tribviab, Parameters.CodTipoTrib_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSet_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSet_tribviab, Parameters.NumSet_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContEmpreeSet_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContEmpreeSet_tribviab, Parameters.NumContEmpreeSet_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmpreeSet_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmpreeSet_tribviab, Parameters.CodEmpreeSet_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpSet_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpSet_tribviab, Parameters.EmpSet_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AliqBaseCSLL_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AliqBaseCSLL_tribviab, Parameters.AliqBaseCSLL_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AliqBaseIR_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AliqBaseIR_tribviab, Parameters.AliqBaseIR_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LimiteExcedenteIR_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.LimiteExcedenteIR_tribviab, Parameters.LimiteExcedenteIR_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AliqExcedenteIR_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AliqExcedenteIR_tribviab, Parameters.AliqExcedenteIR_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_tribviab, Parameters.UsrAlt_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_tribviab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_tribviab, Parameters.DataAlt_tribviab, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The WhereClause whose entity receives the registered parameters. The constructor
			''' sets it and nothing replaces it afterwards.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region

#Region "Where Parameters"

		''' <summary>
		''' Lazy cache over TearOff. The first read creates and registers the condition, and later
		''' reads return that same object without registering again. Using this property several
		''' times therefore refers to one condition, while TearOff.CodTipoTrib_tribviab adds another
		''' one each time.
		''' </summary>
		Public ReadOnly Property CodTipoTrib_tribviab() As WhereParameter 
			Get
				If _CodTipoTrib_tribviab_W Is Nothing Then
					_CodTipoTrib_tribviab_W = TearOff.CodTipoTrib_tribviab
				End If
				Return _CodTipoTrib_tribviab_W
			End Get
		End Property

		Public ReadOnly Property NumSet_tribviab() As WhereParameter 
			Get
				If _NumSet_tribviab_W Is Nothing Then
					_NumSet_tribviab_W = TearOff.NumSet_tribviab
				End If
				Return _NumSet_tribviab_W
			End Get
		End Property

		Public ReadOnly Property NumContEmpreeSet_tribviab() As WhereParameter 
			Get
				If _NumContEmpreeSet_tribviab_W Is Nothing Then
					_NumContEmpreeSet_tribviab_W = TearOff.NumContEmpreeSet_tribviab
				End If
				Return _NumContEmpreeSet_tribviab_W
			End Get
		End Property

		Public ReadOnly Property CodEmpreeSet_tribviab() As WhereParameter 
			Get
				If _CodEmpreeSet_tribviab_W Is Nothing Then
					_CodEmpreeSet_tribviab_W = TearOff.CodEmpreeSet_tribviab
				End If
				Return _CodEmpreeSet_tribviab_W
			End Get
		End Property

		Public ReadOnly Property EmpSet_tribviab() As WhereParameter 
			Get
				If _EmpSet_tribviab_W Is Nothing Then
					_EmpSet_tribviab_W = TearOff.EmpSet_tribviab
				End If
				Return _EmpSet_tribviab_W
			End Get
		End Property

		Public ReadOnly Property AliqBaseCSLL_tribviab() As WhereParameter 
			Get
				If _AliqBaseCSLL_tribviab_W Is Nothing Then
					_AliqBaseCSLL_tribviab_W = TearOff.AliqBaseCSLL_tribviab
				End If
				Return _AliqBaseCSLL_tribviab_W
			End Get
		End Property

		Public ReadOnly Property AliqBaseIR_tribviab() As WhereParameter 
			Get
				If _AliqBaseIR_tribviab_W Is Nothing Then
					_AliqBaseIR_tribviab_W = TearOff.AliqBaseIR_tribviab
				End If
				Return _AliqBaseIR_tribviab_W
			End Get
		End Property

		Public ReadOnly Property LimiteExcedenteIR_tribviab() As WhereParameter 
			Get
				If _LimiteExcedenteIR_tribviab_W Is Nothing Then
					_LimiteExcedenteIR_tribviab_W = TearOff.LimiteExcedenteIR_tribviab
				End If
				Return _LimiteExcedenteIR_tribviab_W
			End Get
		End Property

		Public ReadOnly Property AliqExcedenteIR_tribviab() As WhereParameter 
			Get
				If _AliqExcedenteIR_tribviab_W Is Nothing Then
					_AliqExcedenteIR_tribviab_W = TearOff.AliqExcedenteIR_tribviab
				End If
				Return _AliqExcedenteIR_tribviab_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_tribviab() As WhereParameter 
			Get
				If _UsrAlt_tribviab_W Is Nothing Then
					_UsrAlt_tribviab_W = TearOff.UsrAlt_tribviab
				End If
				Return _UsrAlt_tribviab_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_tribviab() As WhereParameter 
			Get
				If _DataAlt_tribviab_W Is Nothing Then
					_DataAlt_tribviab_W = TearOff.DataAlt_tribviab
				End If
				Return _DataAlt_tribviab_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column for the cached properties above. Nothing means no condition
		''' has been taken through the cached property since construction or the last
		''' WhereClauseReset.
		''' </summary>
		Private _CodTipoTrib_tribviab_W As WhereParameter = Nothing
		Private _NumSet_tribviab_W As WhereParameter = Nothing
		Private _NumContEmpreeSet_tribviab_W As WhereParameter = Nothing
		Private _CodEmpreeSet_tribviab_W As WhereParameter = Nothing
		Private _EmpSet_tribviab_W As WhereParameter = Nothing
		Private _AliqBaseCSLL_tribviab_W As WhereParameter = Nothing
		Private _AliqBaseIR_tribviab_W As WhereParameter = Nothing
		Private _LimiteExcedenteIR_tribviab_W As WhereParameter = Nothing
		Private _AliqExcedenteIR_tribviab_W As WhereParameter = Nothing
		Private _UsrAlt_tribviab_W As WhereParameter = Nothing
		Private _DataAlt_tribviab_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cache slot and then flushes the Query's where parameters, and both halves
		''' are needed. Flushing alone would leave the cached properties returning objects the query
		''' no longer holds. Clearing the slots alone would leave the old conditions active in the
		''' next load.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodTipoTrib_tribviab_W = Nothing
		_NumSet_tribviab_W = Nothing
		_NumContEmpreeSet_tribviab_W = Nothing
		_CodEmpreeSet_tribviab_W = Nothing
		_EmpSet_tribviab_W = Nothing
		_AliqBaseCSLL_tribviab_W = Nothing
		_AliqBaseIR_tribviab_W = Nothing
		_LimiteExcedenteIR_tribviab_W = Nothing
		_AliqExcedenteIR_tribviab_W = Nothing
		_UsrAlt_tribviab_W = Nothing
		_DataAlt_tribviab_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions. The constructor sets it, and Where on
		''' the entity passes Me.
		''' </summary>
		Private _entity As BusinessEntity
#End Region	

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on the first TearOff read and reused, so every tear-off access from this clause
		''' goes through one TearOffWhereParameter bound to Me.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property

	End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate counterpart of WhereClause, with the same split between cached properties and
    ''' tear-off properties. Parameters are registered through AddAggregateParameter, which unlike
    ''' the where registration is not given the QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	<ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property CodTipoTrib_tribviab() As AggregateParameter
			Get
				' Each read builds a new AggregateParameter from the column name and its typed
				' parameter and adds it to the Query. Repeated reads therefore register repeated
				' aggregates on CodTipoTrib_tribviab.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTipoTrib_tribviab, Parameters.CodTipoTrib_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSet_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSet_tribviab, Parameters.NumSet_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumContEmpreeSet_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContEmpreeSet_tribviab, Parameters.NumContEmpreeSet_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmpreeSet_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmpreeSet_tribviab, Parameters.CodEmpreeSet_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpSet_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpSet_tribviab, Parameters.EmpSet_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AliqBaseCSLL_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliqBaseCSLL_tribviab, Parameters.AliqBaseCSLL_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AliqBaseIR_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliqBaseIR_tribviab, Parameters.AliqBaseIR_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property LimiteExcedenteIR_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LimiteExcedenteIR_tribviab, Parameters.LimiteExcedenteIR_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AliqExcedenteIR_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AliqExcedenteIR_tribviab, Parameters.AliqExcedenteIR_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_tribviab, Parameters.UsrAlt_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_tribviab() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_tribviab, Parameters.DataAlt_tribviab)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Private _clause as AggregateClause
	End Class
#End Region

		''' <summary>
		''' The first read creates and registers the aggregate through TearOff. Later reads return
		''' that same object until AggregateClauseReset clears the slot.
		''' </summary>
		Public ReadOnly Property CodTipoTrib_tribviab() As AggregateParameter 
			Get
				If _CodTipoTrib_tribviab_W Is Nothing Then
					_CodTipoTrib_tribviab_W = TearOff.CodTipoTrib_tribviab
				End If
				Return _CodTipoTrib_tribviab_W
			End Get
		End Property

		Public ReadOnly Property NumSet_tribviab() As AggregateParameter 
			Get
				If _NumSet_tribviab_W Is Nothing Then
					_NumSet_tribviab_W = TearOff.NumSet_tribviab
				End If
				Return _NumSet_tribviab_W
			End Get
		End Property

		Public ReadOnly Property NumContEmpreeSet_tribviab() As AggregateParameter 
			Get
				If _NumContEmpreeSet_tribviab_W Is Nothing Then
					_NumContEmpreeSet_tribviab_W = TearOff.NumContEmpreeSet_tribviab
				End If
				Return _NumContEmpreeSet_tribviab_W
			End Get
		End Property

		Public ReadOnly Property CodEmpreeSet_tribviab() As AggregateParameter 
			Get
				If _CodEmpreeSet_tribviab_W Is Nothing Then
					_CodEmpreeSet_tribviab_W = TearOff.CodEmpreeSet_tribviab
				End If
				Return _CodEmpreeSet_tribviab_W
			End Get
		End Property

		Public ReadOnly Property EmpSet_tribviab() As AggregateParameter 
			Get
				If _EmpSet_tribviab_W Is Nothing Then
					_EmpSet_tribviab_W = TearOff.EmpSet_tribviab
				End If
				Return _EmpSet_tribviab_W
			End Get
		End Property

		Public ReadOnly Property AliqBaseCSLL_tribviab() As AggregateParameter 
			Get
				If _AliqBaseCSLL_tribviab_W Is Nothing Then
					_AliqBaseCSLL_tribviab_W = TearOff.AliqBaseCSLL_tribviab
				End If
				Return _AliqBaseCSLL_tribviab_W
			End Get
		End Property

		Public ReadOnly Property AliqBaseIR_tribviab() As AggregateParameter 
			Get
				If _AliqBaseIR_tribviab_W Is Nothing Then
					_AliqBaseIR_tribviab_W = TearOff.AliqBaseIR_tribviab
				End If
				Return _AliqBaseIR_tribviab_W
			End Get
		End Property

		Public ReadOnly Property LimiteExcedenteIR_tribviab() As AggregateParameter 
			Get
				If _LimiteExcedenteIR_tribviab_W Is Nothing Then
					_LimiteExcedenteIR_tribviab_W = TearOff.LimiteExcedenteIR_tribviab
				End If
				Return _LimiteExcedenteIR_tribviab_W
			End Get
		End Property

		Public ReadOnly Property AliqExcedenteIR_tribviab() As AggregateParameter 
			Get
				If _AliqExcedenteIR_tribviab_W Is Nothing Then
					_AliqExcedenteIR_tribviab_W = TearOff.AliqExcedenteIR_tribviab
				End If
				Return _AliqExcedenteIR_tribviab_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_tribviab() As AggregateParameter 
			Get
				If _UsrAlt_tribviab_W Is Nothing Then
					_UsrAlt_tribviab_W = TearOff.UsrAlt_tribviab
				End If
				Return _UsrAlt_tribviab_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_tribviab() As AggregateParameter 
			Get
				If _DataAlt_tribviab_W Is Nothing Then
					_DataAlt_tribviab_W = TearOff.DataAlt_tribviab
				End If
				Return _DataAlt_tribviab_W
			End Get
		End Property

		Private _CodTipoTrib_tribviab_W As AggregateParameter = Nothing
		Private _NumSet_tribviab_W As AggregateParameter = Nothing
		Private _NumContEmpreeSet_tribviab_W As AggregateParameter = Nothing
		Private _CodEmpreeSet_tribviab_W As AggregateParameter = Nothing
		Private _EmpSet_tribviab_W As AggregateParameter = Nothing
		Private _AliqBaseCSLL_tribviab_W As AggregateParameter = Nothing
		Private _AliqBaseIR_tribviab_W As AggregateParameter = Nothing
		Private _LimiteExcedenteIR_tribviab_W As AggregateParameter = Nothing
		Private _AliqExcedenteIR_tribviab_W As AggregateParameter = Nothing
		Private _UsrAlt_tribviab_W As AggregateParameter = Nothing
		Private _DataAlt_tribviab_W As AggregateParameter = Nothing

	
		''' <summary>
		''' Mirrors WhereClauseReset: it empties the cache slots, then FlushAggregateParameters
		''' removes the registered aggregates, so the next read of a cached property registers a
		''' fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodTipoTrib_tribviab_W = Nothing
		_NumSet_tribviab_W = Nothing
		_NumContEmpreeSet_tribviab_W = Nothing
		_CodEmpreeSet_tribviab_W = Nothing
		_EmpSet_tribviab_W = Nothing
		_AliqBaseCSLL_tribviab_W = Nothing
		_AliqBaseIR_tribviab_W = Nothing
		_LimiteExcedenteIR_tribviab_W = Nothing
		_AliqExcedenteIR_tribviab_W = Nothing
		_UsrAlt_tribviab_W = Nothing
		_DataAlt_tribviab_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property

	End Class

#End Region	

#Region "Constructor"
	
    ''' <summary>
    ''' QuerySource names the table. LoadAll, LoadByPrimaryKey, the insert and delete commands and
    ''' every WhereParameter registration read it, so it is set here before any of them can run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "TributacaoViabilidade"
    End Sub

#End Region

#Region "Variaveis Privadas"
    ''' <summary>
    ''' Every typed accessor passes the matching slot of fields to GetField together with its column
    ''' name. _whereClause and _aggregateClause stay Nothing until Where or Aggregate is first read.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region 

#Region "Add New"
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "LoadAll"
	''' <summary>
	''' Selects every row of the table with no parameters; here the table name is not wrapped in
	''' brackets, unlike in LoadByPrimaryKey. The Boolean comes straight from LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
	    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function


#End Region

#Region "LoadByPrimaryKey"
	''' <summary>
	''' The arguments come in the alphabetical order of GetPrimaryKeyFields. The dictionary below is
	''' filled in table column order and keyed by the Parameter objects from Parameters, so the
	''' values are matched by parameter, not by argument position.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodEmpreeSet_tribviab As String, CodTipoTrib_tribviab As Byte, EmpSet_tribviab As Int16, NumContEmpreeSet_tribviab As String, NumSet_tribviab As Int16) As Boolean

    	' Holds each key Parameter with its value. The same dictionary feeds both the declaration
    	' text and LoadFromSql, so the two stay consistent.
    	Dim parametros As ListDictionary = New ListDictionary()
    	Dim strWhere As String = ""
    	parametros.Add(_TributacaoViabilidade.Parameters.CodTipoTrib_tribviab, CodTipoTrib_tribviab)
    	parametros.Add(_TributacaoViabilidade.Parameters.NumSet_tribviab, NumSet_tribviab)
    	parametros.Add(_TributacaoViabilidade.Parameters.NumContEmpreeSet_tribviab, NumContEmpreeSet_tribviab)
    	parametros.Add(_TributacaoViabilidade.Parameters.CodEmpreeSet_tribviab, CodEmpreeSet_tribviab)
    	parametros.Add(_TributacaoViabilidade.Parameters.EmpSet_tribviab, EmpSet_tribviab)

    	' The SQL text begins with the parameter declarations produced from the dictionary, and
    	' the SELECT follows them.
    	Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' strWhere is still empty at this point, so the text ends with "WHERE " and the key
		' predicate is attached only in the LoadFromSql call below.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

    	' The base builds the predicate over the key columns that GetPrimaryKeyFields lists.
    	strWhere = MyBase.GetWherePrimaryKey()

	    ' The text sent is the declarations, then "SELECT * FROM [TributacaoViabilidade] WHERE ",
	    ' then the key predicate, together with the same five values. The Boolean result comes
	    ' from LoadFromSql.
	    Return MyBase.LoadFromSql(sql + strWhere, parametros)
	End Function


#End Region

#Region "Column Names"
    ''' <summary>
    ''' Each constant equals its property name. TearOffJoinParameter uses these same strings as keys
    ''' when it looks up join conditions, so renaming one here changes that lookup too.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
		Public Const CodTipoTrib_tribviab As String = "CodTipoTrib_tribviab"
		Public Const NumSet_tribviab As String = "NumSet_tribviab"
		Public Const NumContEmpreeSet_tribviab As String = "NumContEmpreeSet_tribviab"
		Public Const CodEmpreeSet_tribviab As String = "CodEmpreeSet_tribviab"
		Public Const EmpSet_tribviab As String = "EmpSet_tribviab"
		Public Const AliqBaseCSLL_tribviab As String = "AliqBaseCSLL_tribviab"
		Public Const AliqBaseIR_tribviab As String = "AliqBaseIR_tribviab"
		Public Const LimiteExcedenteIR_tribviab As String = "LimiteExcedenteIR_tribviab"
		Public Const AliqExcedenteIR_tribviab As String = "AliqExcedenteIR_tribviab"
		Public Const UsrAlt_tribviab As String = "UsrAlt_tribviab"
		Public Const DataAlt_tribviab As String = "DataAlt_tribviab"
	End Class
#End Region	

#Region "Column Names Com"
    ''' <summary>
    ''' Holds the COM-facing names object once ColumnNamesCOM has created it; Nothing until then.
    ''' </summary>
    Private atm As TributacaoViabilidadeColumnNames

    ''' <summary>
    ''' ColumnNames is marked ComVisible(False), so COM callers reach the same strings through this
    ''' object. One instance is created per entity on the first call and returned on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As TributacaoViabilidadeColumnNames
        If (atm Is Nothing) Then
            atm = New TributacaoViabilidadeColumnNames
        End If
        Return atm
    End Function


    ''' <summary>
    ''' Every read-only property returns the ColumnNames constant of the same name, so COM and .NET
    ''' callers see identical column names.
    ''' </summary>
    <ComClass()> _
    Public Class TributacaoViabilidadeColumnNames


        Public ReadOnly Property CodTipoTrib_tribviab() As String
            Get
                Return ColumnNames.CodTipoTrib_tribviab
            End Get
        End Property

        Public ReadOnly Property NumSet_tribviab() As String
            Get
                Return ColumnNames.NumSet_tribviab
            End Get
        End Property

        Public ReadOnly Property NumContEmpreeSet_tribviab() As String
            Get
                Return ColumnNames.NumContEmpreeSet_tribviab
            End Get
        End Property

        Public ReadOnly Property CodEmpreeSet_tribviab() As String
            Get
                Return ColumnNames.CodEmpreeSet_tribviab
            End Get
        End Property

        Public ReadOnly Property EmpSet_tribviab() As String
            Get
                Return ColumnNames.EmpSet_tribviab
            End Get
        End Property

        Public ReadOnly Property AliqBaseCSLL_tribviab() As String
            Get
                Return ColumnNames.AliqBaseCSLL_tribviab
            End Get
        End Property

        Public ReadOnly Property AliqBaseIR_tribviab() As String
            Get
                Return ColumnNames.AliqBaseIR_tribviab
            End Get
        End Property

        Public ReadOnly Property LimiteExcedenteIR_tribviab() As String
            Get
                Return ColumnNames.LimiteExcedenteIR_tribviab
            End Get
        End Property

        Public ReadOnly Property AliqExcedenteIR_tribviab() As String
            Get
                Return ColumnNames.AliqExcedenteIR_tribviab
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tribviab() As String
            Get
                Return ColumnNames.UsrAlt_tribviab
            End Get
        End Property

        Public ReadOnly Property DataAlt_tribviab() As String
            Get
                Return ColumnNames.DataAlt_tribviab
            End Get
        End Property

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' One Field slot per column. A slot starts as Nothing and is only ever handed to GetField
    ''' alongside its column name.
    ''' </summary>
    Private Class MyFields
        Public Property CodTipoTrib_tribviab As Field
        Public Property NumSet_tribviab As Field
        Public Property NumContEmpreeSet_tribviab As Field
        Public Property CodEmpreeSet_tribviab As Field
        Public Property EmpSet_tribviab As Field
        Public Property AliqBaseCSLL_tribviab As Field
        Public Property AliqBaseIR_tribviab As Field
        Public Property LimiteExcedenteIR_tribviab As Field
        Public Property AliqExcedenteIR_tribviab As Field
        Public Property UsrAlt_tribviab As Field
        Public Property DataAlt_tribviab As Field
    End Class
#End Region

#Region "Propriedades"
	
    ''' <summary>
    ''' The typed properties read and write the current row through base helpers chosen by column
    ''' type. CodTipoTrib uses Byte; NumSet and EmpSet use Short; the three varchar columns use
    ''' String; the four Aliq and Limite columns use Double; DataAlt uses DateTime. Each type
    ''' matches its declaration in Parameters.
    ''' </summary>
    Public Overridable Property CodTipoTrib_tribviab() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CodTipoTrib_tribviab, ColumnNames.CodTipoTrib_tribviab))
        End Get
        Set
            Me.SetByte(MyBase.GetField(fields.CodTipoTrib_tribviab, ColumnNames.CodTipoTrib_tribviab), Value)
        End Set
    End Property
	
    Public Overridable Property NumSet_tribviab() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumSet_tribviab, ColumnNames.NumSet_tribviab))
        End Get
        Set
            Me.SetShort(MyBase.GetField(fields.NumSet_tribviab, ColumnNames.NumSet_tribviab), Value)
        End Set
    End Property
	
    Public Overridable Property NumContEmpreeSet_tribviab() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumContEmpreeSet_tribviab, ColumnNames.NumContEmpreeSet_tribviab))
        End Get
        Set
            Me.SetString(MyBase.GetField(fields.NumContEmpreeSet_tribviab, ColumnNames.NumContEmpreeSet_tribviab), Value)
        End Set
    End Property
	
    Public Overridable Property CodEmpreeSet_tribviab() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEmpreeSet_tribviab, ColumnNames.CodEmpreeSet_tribviab))
        End Get
        Set
            Me.SetString(MyBase.GetField(fields.CodEmpreeSet_tribviab, ColumnNames.CodEmpreeSet_tribviab), Value)
        End Set
    End Property
	
    Public Overridable Property EmpSet_tribviab() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpSet_tribviab, ColumnNames.EmpSet_tribviab))
        End Get
        Set
            Me.SetShort(MyBase.GetField(fields.EmpSet_tribviab, ColumnNames.EmpSet_tribviab), Value)
        End Set
    End Property
	
    ''' <summary>
    ''' The four Double columns are the only ones that AddNew(info) and GetInfoData treat as
    ''' nullable: those methods copy a null rather than a value for them.
    ''' </summary>
    Public Overridable Property AliqBaseCSLL_tribviab() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.AliqBaseCSLL_tribviab, ColumnNames.AliqBaseCSLL_tribviab))
        End Get
        Set
            Me.SetDouble(MyBase.GetField(fields.AliqBaseCSLL_tribviab, ColumnNames.AliqBaseCSLL_tribviab), Value)
        End Set
    End Property
	
    Public Overridable Property AliqBaseIR_tribviab() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.AliqBaseIR_tribviab, ColumnNames.AliqBaseIR_tribviab))
        End Get
        Set
            Me.SetDouble(MyBase.GetField(fields.AliqBaseIR_tribviab, ColumnNames.AliqBaseIR_tribviab), Value)
        End Set
    End Property
	
    Public Overridable Property LimiteExcedenteIR_tribviab() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.LimiteExcedenteIR_tribviab, ColumnNames.LimiteExcedenteIR_tribviab))
        End Get
        Set
            Me.SetDouble(MyBase.GetField(fields.LimiteExcedenteIR_tribviab, ColumnNames.LimiteExcedenteIR_tribviab), Value)
        End Set
    End Property
	
    Public Overridable Property AliqExcedenteIR_tribviab() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.AliqExcedenteIR_tribviab, ColumnNames.AliqExcedenteIR_tribviab))
        End Get
        Set
            Me.SetDouble(MyBase.GetField(fields.AliqExcedenteIR_tribviab, ColumnNames.AliqExcedenteIR_tribviab), Value)
        End Set
    End Property
	
    Public Overridable Property UsrAlt_tribviab() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_tribviab, ColumnNames.UsrAlt_tribviab))
        End Get
        Set
            Me.SetString(MyBase.GetField(fields.UsrAlt_tribviab, ColumnNames.UsrAlt_tribviab), Value)
        End Set
    End Property
	
    ''' <summary>
    ''' ValidaDadosNotNull rejects an Info whose DataAlt equals the midnight value it builds with
    ''' CDate, so that value cannot reach this setter through AddNew, Insert or Alter.
    ''' </summary>
    Public Overridable Property DataAlt_tribviab() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_tribviab, ColumnNames.DataAlt_tribviab))
        End Get
        Set
            Me.SetDateTime(MyBase.GetField(fields.DataAlt_tribviab, ColumnNames.DataAlt_tribviab), Value)
        End Set
    End Property
	


#Region "String Property Convert"
	''' <summary>
	''' String view of each column. A null column reads as String.Empty, and assigning String.Empty
	''' stores null, so through these properties an empty value and a null cannot be told apart. Any
	''' other text goes through the SetXAsString conversion and then the typed setter.
	''' </summary>
	Public Overridable Property s_CodTipoTrib_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.CodTipoTrib_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(fields.CodTipoTrib_tribviab, ColumnNames.CodTipoTrib_tribviab))
			End If
		End Get
		Set
			' The VB string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
			' stores null. Text that is not empty is handed to SetByteAsString unchecked.
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodTipoTrib_tribviab)
			Else
				Me.CodTipoTrib_tribviab = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSet_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.NumSet_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(fields.NumSet_tribviab, ColumnNames.NumSet_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumSet_tribviab)
			Else
				Me.NumSet_tribviab = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because of the empty-to-null rule, assigning "" here stores null, never an empty string. The
	''' typed property NumContEmpreeSet_tribviab has to be used to write an actual empty string.
	''' </summary>
	Public Overridable Property s_NumContEmpreeSet_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.NumContEmpreeSet_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.NumContEmpreeSet_tribviab, ColumnNames.NumContEmpreeSet_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumContEmpreeSet_tribviab)
			Else
				Me.NumContEmpreeSet_tribviab = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEmpreeSet_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.CodEmpreeSet_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.CodEmpreeSet_tribviab, ColumnNames.CodEmpreeSet_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodEmpreeSet_tribviab)
			Else
				Me.CodEmpreeSet_tribviab = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpSet_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpSet_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(fields.EmpSet_tribviab, ColumnNames.EmpSet_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.EmpSet_tribviab)
			Else
				Me.EmpSet_tribviab = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AliqBaseCSLL_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.AliqBaseCSLL_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(MyBase.GetField(fields.AliqBaseCSLL_tribviab, ColumnNames.AliqBaseCSLL_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AliqBaseCSLL_tribviab)
			Else
				Me.AliqBaseCSLL_tribviab = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AliqBaseIR_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.AliqBaseIR_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(MyBase.GetField(fields.AliqBaseIR_tribviab, ColumnNames.AliqBaseIR_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AliqBaseIR_tribviab)
			Else
				Me.AliqBaseIR_tribviab = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_LimiteExcedenteIR_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.LimiteExcedenteIR_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(MyBase.GetField(fields.LimiteExcedenteIR_tribviab, ColumnNames.LimiteExcedenteIR_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.LimiteExcedenteIR_tribviab)
			Else
				Me.LimiteExcedenteIR_tribviab = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AliqExcedenteIR_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.AliqExcedenteIR_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(MyBase.GetField(fields.AliqExcedenteIR_tribviab, ColumnNames.AliqExcedenteIR_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AliqExcedenteIR_tribviab)
			Else
				Me.AliqExcedenteIR_tribviab = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.UsrAlt_tribviab, ColumnNames.UsrAlt_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_tribviab)
			Else
				Me.UsrAlt_tribviab = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' DataAlt text is written to the column in whatever form SetDateTimeAsString returns; an empty
	''' value clears the column to null as for the other columns.
	''' </summary>
	Public Overridable Property s_DataAlt_tribviab As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_tribviab) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_tribviab, ColumnNames.DataAlt_tribviab))
			End If
		End Get
		Set
			If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_tribviab)
			Else
				Me.DataAlt_tribviab = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


#End Region  

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime. Conditions cached in it therefore
    ''' stay registered across loads until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lifetime rule as Where: one AggregateClause per entity, kept until the entity goes
    ''' away, with its cached aggregates cleared only by AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region	

#Region "SQL Overrides"

    ''' <summary>
    ''' Builds a text INSERT whose column list and positional "?" markers both come from the
    ''' parameters that CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass
        Dim Names As StringBuilder = New StringBuilder
        Dim Args As StringBuilder = New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' All eleven parameters are appended in table order. That order fixes both the column list
        ' and the position each value takes among the "?" markers.
        CreateParameters(cmd)

        ' Each parameter name loses its "@" and is bracketed, so @NumSet_tribviab becomes
        ' [NumSet_tribviab], and one "?" is added per parameter.
        For Each p As Parameter In cmd.Parameters
            Names.Append("[")
            Names.Append(p.Name.Replace("@", ""))
            Names.Append("],")
            Args.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma of each list. With the eleven
        ' parameters the text is INSERT INTO [TributacaoViabilidade]
        ' ([CodTipoTrib_tribviab],…,[DataAlt_tribviab]) VALUES (?,?,?,?,?,?,?,?,?,?,?). The lists
        ' are never empty here, because CreateParameters always appends eleven parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Names.ToString(0, Names.Length - 1), Args.ToString(0, Args.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' Supplies all eleven parameters, and the base GetSQLUpdate builds the UPDATE text from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the five key parameters are appended, in the same order as the first five in
    ''' CreateParameters.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sb As StringBuilder = New StringBuilder

        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodTipoTrib_tribviab)
        cmd.Parameters.Append(Parameters.NumSet_tribviab)
        cmd.Parameters.Append(Parameters.NumContEmpreeSet_tribviab)
        cmd.Parameters.Append(Parameters.CodEmpreeSet_tribviab)
        cmd.Parameters.Append(Parameters.EmpSet_tribviab)

        ' The command text is the declaration prefix for those five parameters, followed by the
        ' DELETE with the base's primary-key predicate.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column in table order, key columns first. GetInsertCommand relies
    ''' on this order for its column list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.CodTipoTrib_tribviab)
		cmd.Parameters.Append(Parameters.NumSet_tribviab)
		cmd.Parameters.Append(Parameters.NumContEmpreeSet_tribviab)
		cmd.Parameters.Append(Parameters.CodEmpreeSet_tribviab)
		cmd.Parameters.Append(Parameters.EmpSet_tribviab)
		cmd.Parameters.Append(Parameters.AliqBaseCSLL_tribviab)
		cmd.Parameters.Append(Parameters.AliqBaseIR_tribviab)
		cmd.Parameters.Append(Parameters.LimiteExcedenteIR_tribviab)
		cmd.Parameters.Append(Parameters.AliqExcedenteIR_tribviab)
		cmd.Parameters.Append(Parameters.UsrAlt_tribviab)
		cmd.Parameters.Append(Parameters.DataAlt_tribviab)

    End Sub


#End Region

#Region "Parameters"
    ''' <summary>
    ''' Parameter factory. Every property calls CriaADODBAParameter again on each read and nothing
    ''' is cached here. Each name carries an "@", which GetInsertCommand and AddJoinCondition strip
    ''' to get the bare column name.
    ''' </summary>
    <ComVisible(False)> _
    Public class Parameters

        Public Shared ReadOnly Property CodTipoTrib_tribviab() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTipoTrib_tribviab", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSet_tribviab() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSet_tribviab", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumContEmpreeSet_tribviab() As Parameter
            Get
                ' VarChar parameters pass 40, 50 and 8 as their third argument, while the TinyInt,
                ' SmallInt and DateTime ones pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumContEmpreeSet_tribviab", SqlDbType.VarChar, 40)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmpreeSet_tribviab() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmpreeSet_tribviab", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property EmpSet_tribviab() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpSet_tribviab", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AliqBaseCSLL_tribviab() As Parameter
            Get
                ' The four Double columns use the DataTypeEnum.adDouble overload with two trailing
                ' numbers: 9 and 6, or 18 and 6 for LimiteExcedenteIR. All other columns use
                ' SqlDbType.
                Return UAUADODBUtil.CriaADODBAParameter("@AliqBaseCSLL_tribviab", DataTypeEnum.adDouble, 9, 6)
            End Get
        End Property

        Public Shared ReadOnly Property AliqBaseIR_tribviab() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AliqBaseIR_tribviab", DataTypeEnum.adDouble, 9, 6)
            End Get
        End Property

        Public Shared ReadOnly Property LimiteExcedenteIR_tribviab() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@LimiteExcedenteIR_tribviab", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property AliqExcedenteIR_tribviab() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AliqExcedenteIR_tribviab", DataTypeEnum.adDouble, 9, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_tribviab() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_tribviab", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_tribviab() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_tribviab", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region	

#Region "_DynamicQuery Methods"

    ''' <summary>
    ''' Lists the five key columns in alphabetical order, which is also the argument order of
    ''' LoadByPrimaryKey and Delete. The base GetWherePrimaryKey predicate used by loads and deletes
    ''' is built from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_TributacaoViabilidade.ColumnNames.CodEmpreeSet_tribviab, _TributacaoViabilidade.ColumnNames.CodTipoTrib_tribviab, _TributacaoViabilidade.ColumnNames.EmpSet_tribviab, _TributacaoViabilidade.ColumnNames.NumContEmpreeSet_tribviab, _TributacaoViabilidade.ColumnNames.NumSet_tribviab}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so the
    ''' cost grows with Index. For example, Index 3 rewinds and calls MoveNext three times, which
    ''' lands on the fourth row. An Index of zero or less lands on the first row. An Index at or
    ''' beyond RowCount steps RowCount - 1 times from the first row, which ends on the last row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)

        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With an empty recordset, any Index of zero or more lands in this branch. The loop
            ' runs from 0 To -2, so no step is taken and only the Rewind happens.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return

        End If

        If Index <= 0 Then
            Me.Rewind()
            Return

        End If

        Me.Rewind()
        ' Only Index values from 1 to RowCount - 1 reach this loop. Index 2, for example, makes
        ' two MoveNext calls from the first row and ends on the third row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

#End Region

#Region "[_Joins] Helper" 

#Region "JoinsProxy Class"

    ''' <summary>
    ''' Typed view over the Query's join list. Its indexer wraps an existing join entry in a
    ''' JoinClause so that conditions can be added by column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias yields Nothing rather than an error. Every read wraps the entry
                ' in a new JoinClause, so its cached _J fields do not carry over between reads.
                ' Conditions stored in the underlying JoinParameter do carry over.
                If Me.Contains(JoinedAlias) Then
                    Dim join As New JoinClause(MyBase.Item(JoinedAlias))
                    Return join
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The first read creates the proxy and hands it to Query.SetJoins. Joins only reach the query
    ''' once this property has been read.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter and adds join conditions to it, either by explicit key through
    ''' AddJoinCondition or by column through the cached properties.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Passes the column name to the JoinParameter, which adds it to the result columns taken
        ''' from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and every cache slot together, so a cached
        ''' property cannot hand back a condition that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _CodTipoTrib_tribviab_J = Nothing
            _NumSet_tribviab_J = Nothing
            _NumContEmpreeSet_tribviab_J = Nothing
            _CodEmpreeSet_tribviab_J = Nothing
            _EmpSet_tribviab_J = Nothing
            _AliqBaseCSLL_tribviab_J = Nothing
            _AliqBaseIR_tribviab_J = Nothing
            _LimiteExcedenteIR_tribviab_J = Nothing
            _AliqExcedenteIR_tribviab_J = Nothing
            _UsrAlt_tribviab_J = Nothing
            _DataAlt_tribviab_J = Nothing

        End Sub

        ''' <summary>
        ''' Adds a condition keyed by the column, and by the source alias when FromJoinClause is
        ''' given, or returns the condition already stored under that key.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim join As JoinCondition
            Dim key As String


            ' With no FromJoinClause the key is the bare column, so @EmpSet_tribviab gives
            ' EmpSet_tribviab. With a FromJoinClause aliased T2 the key is [T2].[EmpSet_tribviab].
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
               
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If


            ' On a duplicate key the stored condition comes back unchanged, and the Operand passed
            ' in this call is ignored.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                join = _joinparameter.JoinConditions(key)
                Return join
            End If

            ' The new condition takes the computed key as its first argument, then goes into the
            ' JoinParameter, so a later call with the same key finds it.
            join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(join)

            Return join
        End Function

		Private _CodTipoTrib_tribviab_J As JoinCondition = Nothing
        ''' <summary>
        ''' The first read gets the condition from TearOff; later reads on this JoinClause return
        ''' the cached object until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property CodTipoTrib_tribviab() As JoinCondition
			Get
				If _CodTipoTrib_tribviab_J Is Nothing Then
					_CodTipoTrib_tribviab_J = TearOff.CodTipoTrib_tribviab
				End If
				Return _CodTipoTrib_tribviab_J
			End Get
		End Property

		Private _NumSet_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property NumSet_tribviab() As JoinCondition
			Get
				If _NumSet_tribviab_J Is Nothing Then
					_NumSet_tribviab_J = TearOff.NumSet_tribviab
				End If
				Return _NumSet_tribviab_J
			End Get
		End Property

		Private _NumContEmpreeSet_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property NumContEmpreeSet_tribviab() As JoinCondition
			Get
				If _NumContEmpreeSet_tribviab_J Is Nothing Then
					_NumContEmpreeSet_tribviab_J = TearOff.NumContEmpreeSet_tribviab
				End If
				Return _NumContEmpreeSet_tribviab_J
			End Get
		End Property

		Private _CodEmpreeSet_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property CodEmpreeSet_tribviab() As JoinCondition
			Get
				If _CodEmpreeSet_tribviab_J Is Nothing Then
					_CodEmpreeSet_tribviab_J = TearOff.CodEmpreeSet_tribviab
				End If
				Return _CodEmpreeSet_tribviab_J
			End Get
		End Property

		Private _EmpSet_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property EmpSet_tribviab() As JoinCondition
			Get
				If _EmpSet_tribviab_J Is Nothing Then
					_EmpSet_tribviab_J = TearOff.EmpSet_tribviab
				End If
				Return _EmpSet_tribviab_J
			End Get
		End Property

		Private _AliqBaseCSLL_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property AliqBaseCSLL_tribviab() As JoinCondition
			Get
				If _AliqBaseCSLL_tribviab_J Is Nothing Then
					_AliqBaseCSLL_tribviab_J = TearOff.AliqBaseCSLL_tribviab
				End If
				Return _AliqBaseCSLL_tribviab_J
			End Get
		End Property

		Private _AliqBaseIR_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property AliqBaseIR_tribviab() As JoinCondition
			Get
				If _AliqBaseIR_tribviab_J Is Nothing Then
					_AliqBaseIR_tribviab_J = TearOff.AliqBaseIR_tribviab
				End If
				Return _AliqBaseIR_tribviab_J
			End Get
		End Property

		Private _LimiteExcedenteIR_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property LimiteExcedenteIR_tribviab() As JoinCondition
			Get
				If _LimiteExcedenteIR_tribviab_J Is Nothing Then
					_LimiteExcedenteIR_tribviab_J = TearOff.LimiteExcedenteIR_tribviab
				End If
				Return _LimiteExcedenteIR_tribviab_J
			End Get
		End Property

		Private _AliqExcedenteIR_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property AliqExcedenteIR_tribviab() As JoinCondition
			Get
				If _AliqExcedenteIR_tribviab_J Is Nothing Then
					_AliqExcedenteIR_tribviab_J = TearOff.AliqExcedenteIR_tribviab
				End If
				Return _AliqExcedenteIR_tribviab_J
			End Get
		End Property

		Private _UsrAlt_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property UsrAlt_tribviab() As JoinCondition
			Get
				If _UsrAlt_tribviab_J Is Nothing Then
					_UsrAlt_tribviab_J = TearOff.UsrAlt_tribviab
				End If
				Return _UsrAlt_tribviab_J
			End Get
		End Property

		Private _DataAlt_tribviab_J As JoinCondition = Nothing
        Public ReadOnly Property DataAlt_tribviab() As JoinCondition
			Get
				If _DataAlt_tribviab_J Is Nothing Then
					_DataAlt_tribviab_J = TearOff.DataAlt_tribviab
				End If
				Return _DataAlt_tribviab_J
			End Get
		End Property


		Private _joinparameter As JoinParameter
		''' <summary>
		''' Binds the clause to the JoinParameter taken from the Joins list, so every condition
		''' added through this clause lands there.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Created on first read over the same JoinParameter, so cached properties and tear-offs
		''' add to one set of conditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each column property returns the condition stored under the bare column name, creating
		''' and adding it only when it is missing. Repeated reads therefore never duplicate a
		''' condition.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		Public ReadOnly Property CodTipoTrib_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				' The lookup key is the plain column name, the same key AddJoinCondition makes
				' when FromJoinClause is Nothing, so a condition created either way is reused by
				' the other.
				If Me._clause.JoinConditions.ContainsKey("CodTipoTrib_tribviab") Then
					where = Me._clause.JoinConditions("CodTipoTrib_tribviab")
				Else
					' A condition created here is keyed by the ColumnNames constant, uses the
					' Equal operand and is given the table name as its last argument.
					where = new JoinCondition(ColumnNames.CodTipoTrib_tribviab, Parameters.CodTipoTrib_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSet_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumSet_tribviab") Then
					where = Me._clause.JoinConditions("NumSet_tribviab")
				Else
					where = new JoinCondition(ColumnNames.NumSet_tribviab, Parameters.NumSet_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumContEmpreeSet_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumContEmpreeSet_tribviab") Then
					where = Me._clause.JoinConditions("NumContEmpreeSet_tribviab")
				Else
					where = new JoinCondition(ColumnNames.NumContEmpreeSet_tribviab, Parameters.NumContEmpreeSet_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEmpreeSet_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodEmpreeSet_tribviab") Then
					where = Me._clause.JoinConditions("CodEmpreeSet_tribviab")
				Else
					where = new JoinCondition(ColumnNames.CodEmpreeSet_tribviab, Parameters.CodEmpreeSet_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpSet_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("EmpSet_tribviab") Then
					where = Me._clause.JoinConditions("EmpSet_tribviab")
				Else
					where = new JoinCondition(ColumnNames.EmpSet_tribviab, Parameters.EmpSet_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property AliqBaseCSLL_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("AliqBaseCSLL_tribviab") Then
					where = Me._clause.JoinConditions("AliqBaseCSLL_tribviab")
				Else
					where = new JoinCondition(ColumnNames.AliqBaseCSLL_tribviab, Parameters.AliqBaseCSLL_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property AliqBaseIR_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("AliqBaseIR_tribviab") Then
					where = Me._clause.JoinConditions("AliqBaseIR_tribviab")
				Else
					where = new JoinCondition(ColumnNames.AliqBaseIR_tribviab, Parameters.AliqBaseIR_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property LimiteExcedenteIR_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("LimiteExcedenteIR_tribviab") Then
					where = Me._clause.JoinConditions("LimiteExcedenteIR_tribviab")
				Else
					where = new JoinCondition(ColumnNames.LimiteExcedenteIR_tribviab, Parameters.LimiteExcedenteIR_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property AliqExcedenteIR_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("AliqExcedenteIR_tribviab") Then
					where = Me._clause.JoinConditions("AliqExcedenteIR_tribviab")
				Else
					where = new JoinCondition(ColumnNames.AliqExcedenteIR_tribviab, Parameters.AliqExcedenteIR_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UsrAlt_tribviab") Then
					where = Me._clause.JoinConditions("UsrAlt_tribviab")
				Else
					where = new JoinCondition(ColumnNames.UsrAlt_tribviab, Parameters.UsrAlt_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_tribviab() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataAlt_tribviab") Then
					where = Me._clause.JoinConditions("DataAlt_tribviab")
				Else
					where = new JoinCondition(ColumnNames.DataAlt_tribviab, Parameters.DataAlt_tribviab, "", WhereParameter.Operand.Equal, False, Nothing, "TributacaoViabilidade")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		End Class
	End Class

#End Region


#Region "Utility Functions"

    ''' <summary>
    ''' The only check is the not-null test. Throw inside Catch rethrows the same exception with its
    ''' stack trace kept.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTributacaoViabilidadeInfo As TributacaoViabilidadeInfo)
        Try
            ValidaDadosNotNull(objTributacaoViabilidadeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodEmpreeSet_tribviab As String, CodTipoTrib_tribviab As Byte, EmpSet_tribviab As Int16, NumContEmpreeSet_tribviab As String, NumSet_tribviab As Int16)

    End Sub

    ''' <summary>
    ''' Gathers the name of every required column that is missing, then reports all of them in one
    ''' exception instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTributacaoViabilidadeInfo As TributacaoViabilidadeInfo)

        Dim scolunas As String = ""
        Try
			If objTributacaoViabilidadeInfo.NumContEmpreeSet_tribviab Is Nothing Then
				scolunas = scolunas + "NumContEmpreeSet_tribviab,"
			End If
			If objTributacaoViabilidadeInfo.CodEmpreeSet_tribviab Is Nothing Then
				scolunas = scolunas + "CodEmpreeSet_tribviab,"
			End If
			If objTributacaoViabilidadeInfo.UsrAlt_tribviab Is Nothing Then
				scolunas = scolunas + "UsrAlt_tribviab,"
			End If
			' DataAlt counts as missing when it equals the midnight value that CDate builds from
			' this literal text.
			If objTributacaoViabilidadeInfo.DataAlt_tribviab = CDate("#12:00:00 AM#") Then
				scolunas = scolunas + "DataAlt_tribviab,"
			End If
								
			' The list keeps its trailing comma. With NumContEmpreeSet_tribviab and
			' UsrAlt_tribviab both Nothing, the message argument is
			' "NumContEmpreeSet_tribviab,UsrAlt_tribviab,".
			If scolunas <> "" Then
				Throw New ExceptionValoresInvalidos("", scolunas)
			End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Add Com Insert Update ou Delete"
#Region "Add New"
    ''' <summary>
    ''' Writes an Info into the loaded rows. A row with the same key is overwritten in place;
    ''' otherwise a new row is added. Validation runs first, so an invalid Info changes nothing.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTributacaoViabilidadeInfo As TributacaoViabilidadeInfo)

        Try
            ValidaDados(objTributacaoViabilidadeInfo)
            ' A lookup is only possible when rows are loaded; with an empty recordset a new row is
            ' always added.
            If Me.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objTributacaoViabilidadeInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key. When a row is
                ' found, the assignments below overwrite that row instead.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

    		' The key and required columns are copied as they are, because ValidaDados has already
    		' rejected null strings and the midnight date.
    		Me.CodTipoTrib_tribviab = objTributacaoViabilidadeInfo.CodTipoTrib_tribviab 
    		Me.NumSet_tribviab = objTributacaoViabilidadeInfo.NumSet_tribviab 
    		Me.NumContEmpreeSet_tribviab = objTributacaoViabilidadeInfo.NumContEmpreeSet_tribviab 
    		Me.CodEmpreeSet_tribviab = objTributacaoViabilidadeInfo.CodEmpreeSet_tribviab 
    		Me.EmpSet_tribviab = objTributacaoViabilidadeInfo.EmpSet_tribviab 
    		' A null in the Info becomes a null column instead of a default Double, and the other
    		' three Double columns below follow the same rule.
    		If objTributacaoViabilidadeInfo.IsColumnNull(objTributacaoViabilidadeInfo.ColumnNames().AliqBaseCSLL_tribviab) Then
    			 Me.SetColumnNull(objTributacaoViabilidadeInfo.ColumnNames().AliqBaseCSLL_tribviab) 
    		Else
    		Me.AliqBaseCSLL_tribviab = objTributacaoViabilidadeInfo.AliqBaseCSLL_tribviab 
    		End If
    		If objTributacaoViabilidadeInfo.IsColumnNull(objTributacaoViabilidadeInfo.ColumnNames().AliqBaseIR_tribviab) Then
    			 Me.SetColumnNull(objTributacaoViabilidadeInfo.ColumnNames().AliqBaseIR_tribviab) 
    		Else
    		Me.AliqBaseIR_tribviab = objTributacaoViabilidadeInfo.AliqBaseIR_tribviab 
    		End If
    		If objTributacaoViabilidadeInfo.IsColumnNull(objTributacaoViabilidadeInfo.ColumnNames().LimiteExcedenteIR_tribviab) Then
    			 Me.SetColumnNull(objTributacaoViabilidadeInfo.ColumnNames().LimiteExcedenteIR_tribviab) 
    		Else
    		Me.LimiteExcedenteIR_tribviab = objTributacaoViabilidadeInfo.LimiteExcedenteIR_tribviab 
    		End If
    		If objTributacaoViabilidadeInfo.IsColumnNull(objTributacaoViabilidadeInfo.ColumnNames().AliqExcedenteIR_tribviab) Then
    			 Me.SetColumnNull(objTributacaoViabilidadeInfo.ColumnNames().AliqExcedenteIR_tribviab) 
    		Else
    		Me.AliqExcedenteIR_tribviab = objTributacaoViabilidadeInfo.AliqExcedenteIR_tribviab 
    		End If
    		Me.UsrAlt_tribviab = objTributacaoViabilidadeInfo.UsrAlt_tribviab 
    		Me.DataAlt_tribviab = objTributacaoViabilidadeInfo.DataAlt_tribviab 

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' ValidaDados runs before the base Insert, so an Info that fails the check raises
    ''' ExceptionValoresInvalidos before anything is sent.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objTributacaoViabilidadeInfo As TributacaoViabilidadeInfo)

        Try
            ValidaDados(objTributacaoViabilidadeInfo)

            MyBase.Insert(objTributacaoViabilidadeInfo)

        Catch ex As Exception
            Throw
        End Try


    End Sub
#End Region

#Region "Alter"
    ''' <summary>
    ''' Same guard as Insert: the base Alter runs only for an Info that passes ValidaDados.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objTributacaoViabilidadeInfo As TributacaoViabilidadeInfo)


        Try
            ValidaDados(objTributacaoViabilidadeInfo)

            MyBase.Alter(objTributacaoViabilidadeInfo)

        Catch ex As Exception
            Throw
        End Try


    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds a key-only Info from the five arguments and hands it to the Info overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodEmpreeSet_tribviab As String, CodTipoTrib_tribviab As Byte, EmpSet_tribviab As Int16, NumContEmpreeSet_tribviab As String, NumSet_tribviab As Int16)
        Try
            Me.ValidaDELETE(CodEmpreeSet_tribviab, CodTipoTrib_tribviab, EmpSet_tribviab, NumContEmpreeSet_tribviab, NumSet_tribviab)

            Dim objTributacaoViabilidade As TributacaoViabilidadeInfo = New TributacaoViabilidadeInfo
            objTributacaoViabilidade.CodTipoTrib_tribviab = CodTipoTrib_tribviab
			objTributacaoViabilidade.NumSet_tribviab = NumSet_tribviab
			objTributacaoViabilidade.NumContEmpreeSet_tribviab = NumContEmpreeSet_tribviab
			objTributacaoViabilidade.CodEmpreeSet_tribviab = CodEmpreeSet_tribviab
			objTributacaoViabilidade.EmpSet_tribviab = EmpSet_tribviab
            ' The Info carries only the key, and the other fields keep their defaults. The Info
            ' overload never validates non-key fields, so that is enough for it.
            Me.Delete(objTributacaoViabilidade)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The base Delete runs first. The block after it keeps the rows loaded in this entity in step
    ''' by removing the matching row from them.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTributacaoViabilidadeInfo As TributacaoViabilidadeInfo)

        Dim objTributacaoViabilidade As TributacaoViabilidade = New TributacaoViabilidade()
        Try

            Me.ValidaDELETE(objTributacaoViabilidadeInfo.CodEmpreeSet_tribviab, objTributacaoViabilidadeInfo.CodTipoTrib_tribviab, objTributacaoViabilidadeInfo.EmpSet_tribviab, objTributacaoViabilidadeInfo.NumContEmpreeSet_tribviab, objTributacaoViabilidadeInfo.NumSet_tribviab)

            MyBase.Delete(objTributacaoViabilidadeInfo)

            ' With no loaded rows there is nothing in memory to remove, so the lookup is skipped.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved first
                ' and restored at the end.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The search uses a fresh Info holding only the five key values.
                Dim objTributacaoViabilidadeDelete As TributacaoViabilidadeInfo = New TributacaoViabilidadeInfo
                objTributacaoViabilidadeDelete.CodTipoTrib_tribviab = objTributacaoViabilidadeInfo.CodTipoTrib_tribviab 
				objTributacaoViabilidadeDelete.NumSet_tribviab = objTributacaoViabilidadeInfo.NumSet_tribviab 
				objTributacaoViabilidadeDelete.NumContEmpreeSet_tribviab = objTributacaoViabilidadeInfo.NumContEmpreeSet_tribviab 
				objTributacaoViabilidadeDelete.CodEmpreeSet_tribviab = objTributacaoViabilidadeInfo.CodEmpreeSet_tribviab 
				objTributacaoViabilidadeDelete.EmpSet_tribviab = objTributacaoViabilidadeInfo.EmpSet_tribviab 
				MyBase.FindByPrimaryKey(objTributacaoViabilidadeDelete)
                ' The row may not be among those loaded, in which case nothing is removed.
                If Not Me.DefaultView.EOF Then
                    ' Removes the current row from the view and then accepts the change for that
                    ' row only.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If

                ' Returns the cursor and filter to where they were before the lookup.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub

#End Region
#End Region

    ''' <summary>
    ''' Copies the current row into a new Info. The fields are filled only when there is a current
    ''' row, that is, when the view is at neither BOF nor EOF. Otherwise the Info keeps its
    ''' defaults. A null rate or limit is left unset in the Info.
    ''' </summary>
    Public Function GetInfoData() As TributacaoViabilidadeInfo

        Dim objTributacaoViabilidadeInfo As TributacaoViabilidadeInfo = New TributacaoViabilidadeInfo
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
    		objTributacaoViabilidadeInfo.CodTipoTrib_tribviab = Me.CodTipoTrib_tribviab 
    		objTributacaoViabilidadeInfo.NumSet_tribviab = Me.NumSet_tribviab 
    		objTributacaoViabilidadeInfo.NumContEmpreeSet_tribviab = Me.NumContEmpreeSet_tribviab 
    		objTributacaoViabilidadeInfo.CodEmpreeSet_tribviab = Me.CodEmpreeSet_tribviab 
    		objTributacaoViabilidadeInfo.EmpSet_tribviab = Me.EmpSet_tribviab 
    		If Not Me.IsColumnNull(ColumnNames.AliqBaseCSLL_tribviab) Then
    			objTributacaoViabilidadeInfo.AliqBaseCSLL_tribviab = Me.AliqBaseCSLL_tribviab 
    		End If
    		If Not Me.IsColumnNull(ColumnNames.AliqBaseIR_tribviab) Then
    			objTributacaoViabilidadeInfo.AliqBaseIR_tribviab = Me.AliqBaseIR_tribviab 
    		End If
    		If Not Me.IsColumnNull(ColumnNames.LimiteExcedenteIR_tribviab) Then
    			objTributacaoViabilidadeInfo.LimiteExcedenteIR_tribviab = Me.LimiteExcedenteIR_tribviab 
    		End If
    		If Not Me.IsColumnNull(ColumnNames.AliqExcedenteIR_tribviab) Then
    			objTributacaoViabilidadeInfo.AliqExcedenteIR_tribviab = Me.AliqExcedenteIR_tribviab 
    		End If
    		' UsrAlt and DataAlt are copied without a null check, while the four Double columns
    		' above are copied only when not null.
    		objTributacaoViabilidadeInfo.UsrAlt_tribviab = Me.UsrAlt_tribviab 
    		objTributacaoViabilidadeInfo.DataAlt_tribviab = Me.DataAlt_tribviab 

        End If

        Return objTributacaoViabilidadeInfo

    End Function
End Class
