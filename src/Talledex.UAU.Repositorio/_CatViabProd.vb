' Maps the CatViabProd table onto the SqlClientEntity base class. Typed properties read and write
' the current row's three columns through the base getters and setters, while nested clause
' classes let callers build filters, aggregates and joins that register themselves on the base
' Query object. Where, Aggregate and Joins create their helper objects lazily and keep them for
' the entity's lifetime, so conditions persist across loads until a reset method clears them.
' Insert, update and delete commands are assembled from the Parameters factory, with CatProd_cvp
' and CodCatViab_cvp as the primary key. AddNew, Insert and Alter overloads taking a
' CatViabProdInfo first reject objects whose key fields are Nothing, then delegate to the base
' class.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract entity for the CatViabProd table; a concrete subclass is what gets instantiated, while
''' the column layout, query helpers and command text live here.
''' </summary>
Public MustInherit Class _CatViabProd
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' text, and as the owner key when where parameters are registered.
		Me.QuerySource = "CatViabProd"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder bound to one entity; each column property hands back a WhereParameter already
    ''' attached to the entity's Query.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read of a property here creates and
		''' registers another WhereParameter.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property CodCatViab_cvp() As WhereParameter
				Get
					' The parameter starts with the Equal operand and the column's typed
					' Parameter; the caller then sets its value or operand on the returned object.
					' Reading this property twice adds two conditions to the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCatViab_cvp, Parameters.CodCatViab_cvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CatProd_cvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CatProd_cvp, Parameters.CatProd_cvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_cvp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Porc_cvp, Parameters.Porc_cvp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read takes a parameter from the tear-off and caches it, so later reads reuse
		''' the same registered condition instead of adding another one.
		''' </summary>
		Public ReadOnly Property CodCatViab_cvp() As WhereParameter 
			Get
				If _CodCatViab_cvp_W Is Nothing Then
					_CodCatViab_cvp_W = TearOff.CodCatViab_cvp
				End If
				Return _CodCatViab_cvp_W
			End Get
		End Property

		Public ReadOnly Property CatProd_cvp() As WhereParameter 
			Get
				If _CatProd_cvp_W Is Nothing Then
					_CatProd_cvp_W = TearOff.CatProd_cvp
				End If
				Return _CatProd_cvp_W
			End Get
		End Property

		Public ReadOnly Property Porc_cvp() As WhereParameter 
			Get
				If _Porc_cvp_W Is Nothing Then
					_Porc_cvp_W = TearOff.Porc_cvp
				End If
				Return _Porc_cvp_W
			End Get
		End Property

        ''' <summary>
        ''' Removes all references to WhereParamter
        ''' </summary>
        Public Sub WhereClauseReset()
			' Clearing only the cached fields would leave the old conditions inside the query;
			' FlushWhereParameters below removes those too, so the next read registers a fresh
			' parameter.
			Me._CodCatViab_cvp_W = nothing
			Me._CatProd_cvp_W = nothing
			Me._Porc_cvp_W = nothing
			Me._entity.Query.FlushWhereParameters
        End Sub
        
		Private _CodCatViab_cvp_W As WhereParameter = nothing
		Private _CatProd_cvp_W As WhereParameter = nothing
		Private _Porc_cvp_W As WhereParameter = nothing

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
        ''' <summary>
        ''' Created on first use and kept for this clause's lifetime; it reaches the entity through
        ''' the clause's private _entity field.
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

		Private _entity As BusinessEntity
#End Region	

	End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate builder with the same shape as WhereClause: cached per-column properties backed by
    ''' a tear-off that registers a new AggregateParameter on every read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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

		''' <summary>
		''' Caches the first parameter so repeated reads do not add duplicate aggregates;
		''' AggregateClauseReset clears this cache.
		''' </summary>
		Public ReadOnly Property CodCatViab_cvp() As AggregateParameter 
			Get
				If _CodCatViab_cvp_W is Nothing Then
					_CodCatViab_cvp_W = TearOff.CodCatViab_cvp
				End If
				Return _CodCatViab_cvp_W
			End Get
		End Property

		Public ReadOnly Property CatProd_cvp() As AggregateParameter 
			Get
				If _CatProd_cvp_W is Nothing Then
					_CatProd_cvp_W = TearOff.CatProd_cvp
				End If
				Return _CatProd_cvp_W
			End Get
		End Property

		Public ReadOnly Property Porc_cvp() As AggregateParameter 
			Get
				If _Porc_cvp_W is Nothing Then
					_Porc_cvp_W = TearOff.Porc_cvp
				End If
				Return _Porc_cvp_W
			End Get
		End Property

		Private _CodCatViab_cvp_W As AggregateParameter = Nothing
		Private _CatProd_cvp_W As AggregateParameter = Nothing
		Private _Porc_cvp_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

		_CodCatViab_cvp_W = Nothing
		_CatProd_cvp_W = Nothing
		_Porc_cvp_W = Nothing
		' Removes the registered aggregates from the query as well, so the cleared fields and the
		' query stay consistent.
		Me._entity.Query.FlushAggregateParameters()

        End Sub
    
#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property CodCatViab_cvp() As AggregateParameter
			Get
				' Aggregate parameters are added without the QuerySource owner that where
				' parameters receive.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCatViab_cvp, Parameters.CodCatViab_cvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property CatProd_cvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CatProd_cvp, Parameters.CatProd_cvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property Porc_cvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_cvp, Parameters.Porc_cvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		Private _entity As BusinessEntity
        
    End Class

#End Region	

#Region "Fields Collection"
    
    ''' <summary>
    ''' Holds one Field slot per column; each typed property passes its slot together with the
    ''' column name to the base GetField when it reads or writes.
    ''' </summary>
    Private Class MyFields
        Public Property CodCatViab_cvp As UAUADODB.Field
        Public Property CatProd_cvp As UAUADODB.Field
        Public Property Porc_cvp As UAUADODB.Field
    End Class
    
#End Region	

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list and exposes join conditions on this
    ''' table's columns.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
		<ComVisible(False)> Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' The condition is looked up by column name first, so repeated reads from the tear-off
			''' return the same stored condition instead of adding a duplicate.
			''' </summary>
			Public ReadOnly Property CodCatViab_cvp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCatViab_cvp) Then
						where = New JoinCondition(ColumnNames.CodCatViab_cvp, Parameters.CodCatViab_cvp, "", WhereParameter.Operand.Equal, False, Nothing, "CatViabProd")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.CodCatViab_cvp)
					End If
					Return where				
				End Get
			End Property
	
			Public ReadOnly Property CatProd_cvp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CatProd_cvp) Then
						where = New JoinCondition(ColumnNames.CatProd_cvp, Parameters.CatProd_cvp, "", WhereParameter.Operand.Equal, False, Nothing, "CatViabProd")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.CatProd_cvp)
					End If
					Return where				
				End Get
			End Property
	
			Public ReadOnly Property Porc_cvp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Porc_cvp) Then
						where = New JoinCondition(ColumnNames.Porc_cvp, Parameters.Porc_cvp, "", WhereParameter.Operand.Equal, False, Nothing, "CatViabProd")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions(ColumnNames.Porc_cvp)
					End If
					Return where				
				End Get
			End Property
	
			Private _clause as JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Every lookup through JoinsProxy builds a new JoinClause, so its cached condition fields
		''' last only for that wrapper; the JoinParameter it wraps is what persists.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

        ''' <summary> Permite customizar a tabela que esta no relacionamento, authomaticamente
        ''' da um alias. </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
		    _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary> Permite customizar a tabela que esta no relacionamento </summary>
        Public Sub ClearResultColumn()
		    _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
    
		''' <summary>Remove todas as condições de junção</summary>
		Protected Sub ClearJoinConditions()
			' The cached condition fields must be cleared together with the dictionary, or the
			' column properties would keep returning conditions that are no longer part of the
			' join.
			_joinparameter.JoinConditions.Clear()
			_CodCatViab_cvp_J = Nothing
			_CatProd_cvp_J = Nothing
			_Porc_cvp_J = Nothing
		End Sub

		''' <summary>Permite adicionar uma condição de junção</summary>
		''' <param name="FromJoinClause">A partir de qual Join </param> 
		''' <returns>Retorna um JoinCondition, porém cuidado ao usar pois o objeto é o mesmo que é guardado internamente ou seja é uma referência</returns>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
			Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			' The dictionary key is the column text. Without a source clause, a parameter named
			' "@Porc_cvp" gives "Porc_cvp"; with a source clause aliased "P" it gives
			' "[P].[Porc_cvp]". The same column from two different joins therefore yields two
			' distinct conditions.
			Dim _join As JoinCondition
			Dim _column As String
			'Define Coluna
			If FromJoinClause Is Nothing Then		
				_column = ColumnParameter.Name.Replace("@", "")
			Else
				_column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			'Verifica se já adicionou
			If _joinparameter.JoinConditions.ContainsKey(_column) Then
				_join = _joinparameter.JoinConditions(_column)
			Else
				_join = New JoinCondition(_column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(_join)
			End If
			Return _join
		End Function

		''' <summary>
		''' Cached after the first read; ClearJoinConditions resets this field.
		''' </summary>
		Public ReadOnly Property CodCatViab_cvp() As JoinCondition 
			Get
				If _CodCatViab_cvp_J Is Nothing Then
					_CodCatViab_cvp_J = TearOff.CodCatViab_cvp
				End If
				Return _CodCatViab_cvp_J
			End Get
		End Property

		Public ReadOnly Property CatProd_cvp() As JoinCondition 
			Get
				If _CatProd_cvp_J Is Nothing Then
					_CatProd_cvp_J = TearOff.CatProd_cvp
				End If
				Return _CatProd_cvp_J
			End Get
		End Property

		Public ReadOnly Property Porc_cvp() As JoinCondition 
			Get
				If _Porc_cvp_J Is Nothing Then
					_Porc_cvp_J = TearOff.Porc_cvp
				End If
				Return _Porc_cvp_J
			End Get
		End Property

		Private _CodCatViab_cvp_J As JoinCondition = Nothing
		Private _CatProd_cvp_J As JoinCondition = Nothing
		Private _Porc_cvp_J As JoinCondition = Nothing
        
		Private _joinparameter As JoinParameter
        
        Private _tearOff As TearOffJoinParameter
        
        Public ReadOnly Property TearOff As TearOffJoinParameter
	    Get
		    If _tearOff Is Nothing Then
			    ' The tear-off receives the JoinParameter rather than this clause, so it works
			    ' directly on the shared condition dictionary.
			    _tearOff = new TearOffJoinParameter(_joinparameter)
		    End If
		    Return _tearOff
	    End Get
        End Property
    End Class
    
#End Region

#Region "JoinsProxy"
	''' <summary>
	''' Typed view over the query's join list, registered with the query by the Joins property of
	''' the entity.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an unknown alias rather than throwing, so callers must check the
		''' result before adding conditions or result columns.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If Me.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get	
		End Property
	End Class
#End Region

#Region "Parameters"
	''' <summary>
	''' Factory for the ADO parameters of each column; names carry the "@" prefix that the insert
	''' and join code strip to recover the column name.
	''' </summary>
	<ComVisible(false)> Public Class Parameters
		
		''' <summary>
		''' CriaADODBAParameter runs on every access, so each read yields a new Parameter object
		''' that can be appended to a command independently.
		''' </summary>
		Public Shared ReadOnly Property CodCatViab_cvp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCatViab_cvp", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property CatProd_cvp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CatProd_cvp", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Porc_cvp As UAUADODB.Parameter
			Get
				' The type and size arguments are passed to CriaADODBAParameter unchanged.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Porc_cvp", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

	End Class
#End Region	

#Region "Column Names" 
    ''' <summary>
    ''' Column names match the parameter names without "@", which the insert builder relies on when
    ''' it turns parameter names into column names.
    ''' </summary>
    <ComVisible(false)> Public Class ColumnNames
        Public Const CodCatViab_cvp As String = "CodCatViab_cvp"
        Public Const CatProd_cvp As String = "CatProd_cvp"
        Public Const Porc_cvp As String = "Porc_cvp"

        
    End Class
#End Region	

#Region "Properties" 

			''' <summary>
			''' Reads and writes go through the base class against the current row of the loaded
			''' data.
			''' </summary>
			Public Overridable Property CodCatViab_cvp As String
			Get
				Return Me.GetString(Me.GetField(fields.CodCatViab_cvp, ColumnNames.CodCatViab_cvp))
			End Get			
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(fields.CodCatViab_cvp, ColumnNames.CodCatViab_cvp), Value)
			End Set
			End Property

			Public Overridable Property CatProd_cvp As String
			Get
				Return Me.GetString(Me.GetField(fields.CatProd_cvp, ColumnNames.CatProd_cvp))
			End Get			
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(fields.CatProd_cvp, ColumnNames.CatProd_cvp), Value)
			End Set
			End Property

			Public Overridable Property Porc_cvp As Double
			Get
				Return Me.GetDouble(Me.GetField(fields.Porc_cvp, ColumnNames.Porc_cvp))
			End Get			
			Set(ByVal Value As Double)
				Me.SetDouble(Me.GetField(fields.Porc_cvp, ColumnNames.Porc_cvp), Value)
			End Set
			End Property


#End Region  

#Region "String Properties" 

		''' <summary>
		''' String form used for binding: a null column reads as the empty string, and assigning the
		''' empty string stores null, so null and empty cannot be told apart through this property.
		''' </summary>
		Public Overridable Property s_CodCatViab_cvp As String
			Get
				If Me.IsColumnNull(ColumnNames.CodCatViab_cvp) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.CodCatViab_cvp, ColumnNames.CodCatViab_cvp))
				End If				
			End Get			
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.CodCatViab_cvp)
				Else
					' Non-empty text is converted by SetStringAsString and then stored through the
					' typed property, so the typed setter path is shared.
					Me.CodCatViab_cvp = Me.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CatProd_cvp As String
			Get
				If Me.IsColumnNull(ColumnNames.CatProd_cvp) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.CatProd_cvp, ColumnNames.CatProd_cvp))
				End If				
			End Get			
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.CatProd_cvp)
				Else
					Me.CatProd_cvp = Me.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Porc_cvp As String
			Get
				If Me.IsColumnNull(ColumnNames.Porc_cvp) Then
					Return String.Empty
				Else
					' The double is converted to text by the base GetDoubleAsString; a null column
					' never reaches this call.
					Return Me.GetDoubleAsString(Me.GetField(fields.Porc_cvp, ColumnNames.Porc_cvp))
				End If				
			End Get			
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Porc_cvp)
				Else
					' The text is converted back to a Double by SetDoubleAsString before it goes
					' through the typed Porc_cvp setter.
					Me.Porc_cvp = Me.SetDoubleAsString(Value)
				End If
			End Set
		End Property
   
#End Region  

#Region "Where Clause"
		''' <summary>
		''' One WhereClause per entity, created on first use; its cached parameters stay registered
		''' across loads until WhereClauseReset is called.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = new WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property
	
		Private _whereClause As WhereClause = Nothing	
#End Region	

#Region "Aggregate Clause"
		''' <summary>
		''' Lazily created like Where, and likewise kept until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = new AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property
	
		Private _aggregateClause As AggregateClause = Nothing			
#End Region	

#Region "Fields Collection"
		Private fields As MyFields = New MyFields
#End Region	

#Region "Query Properties"
    Public Function LoadAll() As Boolean
		Dim parms As ListDictionary = Nothing
		' No parameters are needed for an unfiltered select, so Nothing is passed as the parameter
		' list.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function
    
	''' <summary>Carrega as informações no objeto de acordo com a PrimaryKey</summary>
	''' <param name="CatProd_cvp">CatProd_cvp para a carga do objeto</param>
	''' <param name="CodCatViab_cvp">CodCatViab_cvp para a carga do objeto</param>
    Public Overridable Function LoadByPrimaryKey(ByVal CatProd_cvp As String, ByVal CodCatViab_cvp As String) As Boolean
		dim parms As ListDictionary = New ListDictionary			

		Dim _Where as String = ""

		' Parameters are added with CodCatViab_cvp first, while the method takes CatProd_cvp
		' first; callers must pass the values in the signature's order.
		parms.Add(_CatViabProd.Parameters.CodCatViab_cvp, CodCatViab_cvp)
		parms.Add(_CatViabProd.Parameters.CatProd_cvp, CatProd_cvp)
		' The SQL text begins with the parameter declarations built from parms, followed by the
		' SELECT.
		Dim sqlComm As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
		sqlComm += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _Where

		'pega o where da pk
		_Where = Me.GetWherePrimaryKey()

		' The key predicate from GetWherePrimaryKey is appended here, after the "WHERE " already
		' placed in sqlComm.
		Return MyBase.LoadFromSql(sqlComm + _Where, parms, CommandTypeEnum.adCmdText)
    End Function
#End Region

#Region "Fill Collection By ..."

#End Region

#Region "Load by ..."

#End Region 

#Region "ColumnNames Class (COM exposure)"
		''' <summary>
		''' COM-visible mirror of ColumnNames, since COM clients cannot read the constants of the
		''' ComVisible(False) class.
		''' </summary>
		<ComClass()> Public Class CatViabProdColumnNames
        
			Public ReadOnly Property CodCatViab_cvp() As string
				Get
					Return ColumnNames.CodCatViab_cvp
				End Get
			End Property
        
			Public ReadOnly Property CatProd_cvp() As string
				Get
					Return ColumnNames.CatProd_cvp
				End Get
			End Property
        
			Public ReadOnly Property Porc_cvp() As string
				Get
					Return ColumnNames.Porc_cvp
				End Get
			End Property
			
		End Class

		Private _columnNames As CatViabProdColumnNames
		''' <summary>
		''' Returns one shared instance per entity, created on the first call.
		''' </summary>
		Public Function ColumnNamesCOM() As CatViabProdColumnNames
			If _columnNames Is Nothing Then
				_columnNames = New CatViabProdColumnNames
			End If
			Return _columnNames
		End Function 
#End Region 

#Region "Insert"
    ''' <summary>
    ''' Builds a positional INSERT from the parameters. With the three parameters it yields INSERT
    ''' INTO [CatViabProd] ([CodCatViab_cvp],[CatProd_cvp],[Porc_cvp]) VALUES (?,?,?); the
    ''' ToString(0, Length - 1) calls drop the trailing comma from each list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim sqlBFields As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim sqlBValues As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim parm As UAUADODB.Parameter

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The ? placeholders are positional, so the column list follows the exact order in which
        ' CreateParameters appended the parameters.
        For Each parm In cmd.Parameters
            sqlBFields.Append("[")
            sqlBFields.Append(parm.Name.Replace("@",""))
            sqlBFields.Append("],")
            sqlBValues.Append("?,")
        Next

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, _
            sqlBFields.ToString(0, (sqlBFields.Length - 1)), _
            sqlBValues.ToString(0, (sqlBValues.Length - 1)))

        Return cmd
    End Function
#End Region

#Region "Update"
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The SET and WHERE text comes from the base GetSQLUpdate, built from the same three
        ' parameters.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
#End Region
    
#Region "Delete"
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the two key parameters are appended, because a delete needs nothing but the primary
		' key.
		cmd.Parameters.Append(_CatViabProd.Parameters.CodCatViab_cvp)
		cmd.Parameters.Append(_CatViabProd.Parameters.CatProd_cvp)

		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        ' The parameter declarations built above come first, then the DELETE filtered by the base
        ' class's primary key predicate.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd
    End Function
#End Region

    ''' <summary>
    ''' The append order here defines the column order of the INSERT and the parameter list handed
    ''' to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        
		cmd.Parameters.Append(_CatViabProd.Parameters.CodCatViab_cvp)
		cmd.Parameters.Append(_CatViabProd.Parameters.CatProd_cvp)
		cmd.Parameters.Append(_CatViabProd.Parameters.Porc_cvp)

    End Sub 

#Region "primaryKey"
	Protected Overrides Function GetPrimaryKeyFields() as String()
		' The key is composite: CatProd_cvp first, then CodCatViab_cvp.
		return new String(){_CatViabProd.ColumnNames.CatProd_cvp, _CatViabProd.ColumnNames.CodCatViab_cvp}
	End Function
#End Region

#Region "AddNew"
   	Public Overrides Sub AddNew()
		MyBase.AddNew()

        
	End Sub
#End Region

#Region "Item"
	''' <summary>
	''' Index is clamped. At or past RowCount the cursor is moved RowCount - 1 times from the
	''' start, which leaves it on the last row. At 0 or below it stays on the first row. Otherwise
	''' Index 2 rewinds and moves twice, landing on the third row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)
		Dim i As Integer
		
		If index >= MyBase.RowCount Then
			MyBase.Rewind()
			' For an empty set RowCount is 0, so any index lands here and the loop from 0 to -2
			' never runs; only Rewind takes effect.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
	        next
	        return
	    End If

	    if index <= 0 Then
			MyBase.Rewind()
			return
		End if

		MyBase.Rewind()
		
		' Moves the cursor forward once per step, index times in total from the first row.
		For i = 0 To index - 1
			MyBase.MoveNext()
        next
	End Sub
#End Region

#Region "Class Joins/Relationships"
	Private _joins As JoinsProxy = Nothing
    ''' <summary>Retorna Colunas retornadas dos relacionamentos</summary>
    '''<example>cat.Joins("TabelaJoin").ResultColumns.Add("Campo")</example>
	Public ReadOnly Property Joins As JoinsProxy
	Get
		' The proxy is created and passed to Query.SetJoins only once, so joins added later
		' through it are seen by the query.
		If _joins Is Nothing Then
			_joins = new JoinsProxy
			MyBase.Query.SetJoins(_joins)
		End If
		Return _joins
	End Get
	End Property
#End Region

#Region "Validação"

    ''' <summary>
    ''' Wraps the not-null check; the Catch rethrows unchanged, so callers see the original
    ''' exception.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCatViabProdInfo As CatViabProdInfo)
        Try
			'Não deve conter campo nulo
			ValidaDadosNotNull(objCatViabProdInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CatProd_cvp As String, ByVal CodCatViab_cvp As String)
    End Sub

	''' <summary>
	''' Missing key names are gathered before throwing; with both keys Nothing the list is
	''' "CodCatViab_cvp,CatProd_cvp," and one ExceptionValoresInvalidos reports both. Porc_cvp is
	''' not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCatViabProdInfo As CatViabProdInfo)
		Dim Erro As String = ""

		Try
		
			If objCatViabProdInfo.CodCatViab_cvp is Nothing Then
				erro &= "CodCatViab_cvp,"
			End If

			If objCatViabProdInfo.CatProd_cvp is Nothing Then
				erro &= "CatProd_cvp,"
			End If
        
			If Erro <> "" Then
				Throw New ExceptionValoresInvalidos("", erro)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

    Public Overloads Sub AddNew(ByVal objCatViabProdInfo As CatViabProdInfo)
        Try
            
			'Verifica Dados
			ValidaDados(objCatViabProdInfo)

			' When rows are loaded, FindByPrimaryKey positions the view on an existing row with
			' the same key; if one is found the values below overwrite it instead of adding a
			' duplicate row. An empty set always gets a new row.
			If me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objCatViabProdInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
        
			' The assignments apply to whichever row is now current, either the new row or the
			' matching existing one.
			CodCatViab_cvp = objCatViabProdInfo.CodCatViab_cvp
			CatProd_cvp = objCatViabProdInfo.CatProd_cvp
			Porc_cvp = objCatViabProdInfo.Porc_cvp

		Catch ex As Exception
			Throw
		End Try
    End Sub

    Public Sub Insert(ByVal objCatViabProdInfo As CatViabProdInfo)
        Try
			'Verifica Dados
			ValidaDados(objCatViabProdInfo)
            
	        ' The base Insert receives the info object only after both key fields have passed the
	        ' not-null check.
	        MyBase.Insert(objCatViabProdInfo)
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objCatViabProdInfo As CatViabProdInfo)
        Try
		    'Verifica Dados
		    ValidaDados(objCatViabProdInfo)
            
	        ' Same order as Insert: validation runs first, so an object with a missing key never
	        ' reaches the base Alter.
	        MyBase.Alter(objCatViabProdInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal CatProd_cvp As String, ByVal CodCatViab_cvp As String)
        Try
			'Verifica Dados
			ValidaDELETE(CatProd_cvp, CodCatViab_cvp)

			' Only the key fields are filled; Porc_cvp keeps its default value because the delete
			' uses just the key.
			Dim objInfo As New CatViabProdInfo
        
				objInfo.CodCatViab_cvp = CodCatViab_cvp
				objInfo.CatProd_cvp = CatProd_cvp

        
            Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objCatViabProdInfo As CatViabProdInfo)
        Try
            'Verifica Dados
            ValidaDELETE(objCatViabProdInfo.CatProd_cvp, objCatViabProdInfo.CodCatViab_cvp)

            ' The base class deletes the row; the block below keeps the in-memory data in step
            ' with it.
            MyBase.Delete(objCatViabProdInfo)

			' Skipped when nothing is loaded, since there is no local row to remove.
			If me.RowCount <> 0 Then
			    'Atualiza dataview Interno para que a tela possa consultar sem ter que fazer um requery
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objInfo As New CatViabProdInfo
                
				objInfo.CodCatViab_cvp = objCatViabProdInfo.CodCatViab_cvp
				objInfo.CatProd_cvp = objCatViabProdInfo.CatProd_cvp

				MyBase.FindByPrimaryKey(objInfo)
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepting the change for the current row keeps the local delete from being
					' sent to the database again.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
			    
				MyBase.RestaurarPosicaoFiltro()
			End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Get Info"
    Public Function GetInfoData() As CatViabProdInfo
        Dim objInfoData As CatViabProdInfo = New CatViabProdInfo

        ' EOF or BOF is true when the view has no current row. In that case the returned object
        ' keeps its default values and is never Nothing.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
           
				' Copies the current row's values through the typed properties into the new info
				' object.
				objInfoData.CodCatViab_cvp = CodCatViab_cvp
				objInfoData.CatProd_cvp = CatProd_cvp
				objInfoData.Porc_cvp = Porc_cvp
        End If
		Return objInfoData
    End Function
#End Region

End Class 'fim da classe
