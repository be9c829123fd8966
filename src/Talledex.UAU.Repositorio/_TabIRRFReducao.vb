' Maps the TabIRRFReducao table onto an ADO-based entity. Typed properties and their s_ string
' variants read and write the columns of the current row, and LoadAll and LoadByPrimaryKey fill
' the recordset with SQL text. Nested Where, Aggregate and Join clause classes turn per-column
' property reads into WhereParameter, AggregateParameter and JoinCondition objects registered on
' the entity's Query, and cache each one until a reset. Parameters and ColumnNames hold every
' parameter definition and column name. CreateParameters appends them in a fixed order that the
' INSERT text depends on. The Info-based methods validate the required fields, call the base
' Insert, Alter or Delete, and keep the loaded rows in step.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB


''' <summary>
''' MustInherit, so this class is only used through a derived type. The table name it maps is set in
''' the constructor as QuerySource, and every SQL string built below reads it from there.
''' </summary>
Public MustInherit Class _TabIRRFReducao
	Inherits SqlClientEntity

#Region "Where Clause"
   ''' <summary>
   ''' Builds WHERE conditions for the owning entity's Query. Each column has two ways in. Reading
   ''' TearOff.Column registers a fresh WhereParameter on every read. The same-named property on
   ''' this class registers one on the first read and then returns that cached object.
   ''' </summary>
   <ComVisible(False)>
   Public Class WhereClause

       ''' <summary>
       ''' The entity is the only link to Query and QuerySource; every tear-off getter reaches them
       ''' through _clause._entity.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub

       ''' <summary>
       ''' Created on first use and then reused, so all cached properties of this WhereClause share
       ''' one tear-off.
       ''' </summary>
       Public ReadOnly Property TearOff() As TearOffWhereParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = New TearOffWhereParameter(Me)
               End If
               Return _tearOff
           End Get
       End Property

#Region "TearOff's"
	''' <summary>
	''' Every property getter here has a side effect: reading it adds a condition to the query, so
	''' merely inspecting one in a debugger or a loop adds extra conditions.
	''' </summary>
	<ComVisible(False)>
	Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property DataInicioVig_IRRed() As WhereParameter
				Get
					' Each read pairs the column name with its ADO parameter definition, starts
					' with the Equal operand, and registers the result with Query under
					' QuerySource. Two reads give two separate registered conditions.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioVig_IRRed, Parameters.DataInicioVig_IRRed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorInferior_IRRed() As WhereParameter
				Get
					' Same pattern as above; the parameter comes from
					' Parameters.ValorInferior_IRRed, a double with precision 18 and scale 2.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorInferior_IRRed, Parameters.ValorInferior_IRRed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLimite_IRRed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorLimite_IRRed, Parameters.ValorLimite_IRRed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorReducao_IRRed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorReducao_IRRed, Parameters.ValorReducao_IRRed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FatorReducao_IRRed() As WhereParameter
				Get
					' The factor column differs from the other amounts only in its parameter scale
					' of 6 instead of 2.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FatorReducao_IRRed, Parameters.FatorReducao_IRRed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_IRRed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_IRRed, Parameters.UsrAlt_IRRed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_IRRed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_IRRed, Parameters.DataAlt_IRRed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_IRRed() As WhereParameter
				Get
					' Num_IRRed is the key and identity column, so filtering on it selects at most
					' one row when the operand stays Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_IRRed, Parameters.Num_IRRed, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		''' <summary>
		''' Back-reference to the owning WhereClause, used only to reach the entity.
		''' </summary>
		Private _clause as WhereClause
	End Class
	#End Region	

	''' <summary>
	''' Cached entry point. The first read registers a condition through the tear-off, and later
	''' reads return that same object, so values set on it accumulate on a single condition.
	''' </summary>
	Public ReadOnly Property DataInicioVig_IRRed() As WhereParameter 
		Get
			' Nothing means no condition for this column has been registered since construction or
			' the last WhereClauseReset.
			If _DataInicioVig_IRRed_W Is Nothing Then
				_DataInicioVig_IRRed_W = TearOff.DataInicioVig_IRRed
			End If
			Return _DataInicioVig_IRRed_W
		End Get
	End Property

	Public ReadOnly Property ValorInferior_IRRed() As WhereParameter 
		Get
			If _ValorInferior_IRRed_W Is Nothing Then
				_ValorInferior_IRRed_W = TearOff.ValorInferior_IRRed
			End If
			Return _ValorInferior_IRRed_W
		End Get
	End Property

	Public ReadOnly Property ValorLimite_IRRed() As WhereParameter 
		Get
			If _ValorLimite_IRRed_W Is Nothing Then
				_ValorLimite_IRRed_W = TearOff.ValorLimite_IRRed
			End If
			Return _ValorLimite_IRRed_W
		End Get
	End Property

	Public ReadOnly Property ValorReducao_IRRed() As WhereParameter 
		Get
			If _ValorReducao_IRRed_W Is Nothing Then
				_ValorReducao_IRRed_W = TearOff.ValorReducao_IRRed
			End If
			Return _ValorReducao_IRRed_W
		End Get
	End Property

	Public ReadOnly Property FatorReducao_IRRed() As WhereParameter 
		Get
			If _FatorReducao_IRRed_W Is Nothing Then
				_FatorReducao_IRRed_W = TearOff.FatorReducao_IRRed
			End If
			Return _FatorReducao_IRRed_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_IRRed() As WhereParameter 
		Get
			If _UsrAlt_IRRed_W Is Nothing Then
				_UsrAlt_IRRed_W = TearOff.UsrAlt_IRRed
			End If
			Return _UsrAlt_IRRed_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_IRRed() As WhereParameter 
		Get
			If _DataAlt_IRRed_W Is Nothing Then
				_DataAlt_IRRed_W = TearOff.DataAlt_IRRed
			End If
			Return _DataAlt_IRRed_W
		End Get
	End Property

	Public ReadOnly Property Num_IRRed() As WhereParameter 
		Get
			If _Num_IRRed_W Is Nothing Then
				_Num_IRRed_W = TearOff.Num_IRRed
			End If
			Return _Num_IRRed_W
		End Get
	End Property

	''' <summary>
	''' One cache slot per column. A non-Nothing slot is assumed to be already registered on Query,
	''' which is why WhereClauseReset clears the slots and the query together.
	''' </summary>
	Private _DataInicioVig_IRRed_W As WhereParameter = Nothing
	Private _ValorInferior_IRRed_W As WhereParameter = Nothing
	Private _ValorLimite_IRRed_W As WhereParameter = Nothing
	Private _ValorReducao_IRRed_W As WhereParameter = Nothing
	Private _FatorReducao_IRRed_W As WhereParameter = Nothing
	Private _UsrAlt_IRRed_W As WhereParameter = Nothing
	Private _DataAlt_IRRed_W As WhereParameter = Nothing
	Private _Num_IRRed_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and removes every where parameter from the query, so the
		''' next property read starts a new condition list.
		''' </summary>
		Public Sub WhereClauseReset()

		_DataInicioVig_IRRed_W = Nothing
			_ValorInferior_IRRed_W = Nothing
			_ValorLimite_IRRed_W = Nothing
			_ValorReducao_IRRed_W = Nothing
			_FatorReducao_IRRed_W = Nothing
			_UsrAlt_IRRed_W = Nothing
			_DataAlt_IRRed_W = Nothing
			_Num_IRRed_W = Nothing
				' Both steps are needed. Flushing alone would leave cached objects that are
				' returned without being registered again. Clearing the cache alone would let the
				' old conditions stay on the query next to the new ones.
				Me._entity.Query.FlushWhereParameters()

		End Sub

	''' <summary>
	''' Entity whose Query receives the conditions; set once by the constructor.
	''' </summary>
	Private _entity as BusinessEntity
	Private _tearOff as TearOffWhereParameter
			    
   End Class	


#End Region	

#Region "Aggregate Clause"
   ''' <summary>
   ''' Builds the aggregate columns of a query the same way WhereClause builds conditions, with
   ''' cached properties backed by a tear-off that registers on every read.
   ''' </summary>
   <ComVisible(False)>
   Public Class AggregateClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub

       Public ReadOnly Property TearOff() As TearOffAggregateParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = New TearOffAggregateParameter(Me)
               End If
               Return _tearOff
           End Get
       End Property

#Region "AggregateParameter TearOff's"
	<ComVisible(False)>
	Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property DataInicioVig_IRRed() As AggregateParameter
				Get
					' Unlike the where tear-off, no QuerySource is passed: the parameter is added
					' to Query with the column name and parameter definition only.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicioVig_IRRed, Parameters.DataInicioVig_IRRed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorInferior_IRRed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorInferior_IRRed, Parameters.ValorInferior_IRRed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLimite_IRRed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorLimite_IRRed, Parameters.ValorLimite_IRRed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorReducao_IRRed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorReducao_IRRed, Parameters.ValorReducao_IRRed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FatorReducao_IRRed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FatorReducao_IRRed, Parameters.FatorReducao_IRRed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_IRRed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_IRRed, Parameters.UsrAlt_IRRed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_IRRed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_IRRed, Parameters.DataAlt_IRRed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_IRRed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_IRRed, Parameters.Num_IRRed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	''' <summary>
	''' First read registers the aggregate through the tear-off; later reads return the cached
	''' object until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property DataInicioVig_IRRed() As AggregateParameter 
		Get
			If _DataInicioVig_IRRed_W Is Nothing Then
				_DataInicioVig_IRRed_W = TearOff.DataInicioVig_IRRed
			End If
			Return _DataInicioVig_IRRed_W
		End Get
	End Property

	Public ReadOnly Property ValorInferior_IRRed() As AggregateParameter 
		Get
			If _ValorInferior_IRRed_W Is Nothing Then
				_ValorInferior_IRRed_W = TearOff.ValorInferior_IRRed
			End If
			Return _ValorInferior_IRRed_W
		End Get
	End Property

	Public ReadOnly Property ValorLimite_IRRed() As AggregateParameter 
		Get
			If _ValorLimite_IRRed_W Is Nothing Then
				_ValorLimite_IRRed_W = TearOff.ValorLimite_IRRed
			End If
			Return _ValorLimite_IRRed_W
		End Get
	End Property

	Public ReadOnly Property ValorReducao_IRRed() As AggregateParameter 
		Get
			If _ValorReducao_IRRed_W Is Nothing Then
				_ValorReducao_IRRed_W = TearOff.ValorReducao_IRRed
			End If
			Return _ValorReducao_IRRed_W
		End Get
	End Property

	Public ReadOnly Property FatorReducao_IRRed() As AggregateParameter 
		Get
			If _FatorReducao_IRRed_W Is Nothing Then
				_FatorReducao_IRRed_W = TearOff.FatorReducao_IRRed
			End If
			Return _FatorReducao_IRRed_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_IRRed() As AggregateParameter 
		Get
			If _UsrAlt_IRRed_W Is Nothing Then
				_UsrAlt_IRRed_W = TearOff.UsrAlt_IRRed
			End If
			Return _UsrAlt_IRRed_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_IRRed() As AggregateParameter 
		Get
			If _DataAlt_IRRed_W Is Nothing Then
				_DataAlt_IRRed_W = TearOff.DataAlt_IRRed
			End If
			Return _DataAlt_IRRed_W
		End Get
	End Property

	Public ReadOnly Property Num_IRRed() As AggregateParameter 
		Get
			If _Num_IRRed_W Is Nothing Then
				_Num_IRRed_W = TearOff.Num_IRRed
			End If
			Return _Num_IRRed_W
		End Get
	End Property

	Private _DataInicioVig_IRRed_W As AggregateParameter = Nothing
	Private _ValorInferior_IRRed_W As AggregateParameter = Nothing
	Private _ValorLimite_IRRed_W As AggregateParameter = Nothing
	Private _ValorReducao_IRRed_W As AggregateParameter = Nothing
	Private _FatorReducao_IRRed_W As AggregateParameter = Nothing
	Private _UsrAlt_IRRed_W As AggregateParameter = Nothing
	Private _DataAlt_IRRed_W As AggregateParameter = Nothing
	Private _Num_IRRed_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears every cached aggregate and flushes the query's aggregate list, for the same reason as
	''' WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	_DataInicioVig_IRRed_W = Nothing
		_ValorInferior_IRRed_W = Nothing
		_ValorLimite_IRRed_W = Nothing
		_ValorReducao_IRRed_W = Nothing
		_FatorReducao_IRRed_W = Nothing
		_UsrAlt_IRRed_W = Nothing
		_DataAlt_IRRed_W = Nothing
		_Num_IRRed_W = Nothing
			' Flushing after clearing the slots leaves the cache and the query agreeing that
			' nothing is registered.
			Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity as BusinessEntity
	Private _tearOff as TearOffAggregateParameter
   End Class	


#End Region	

#Region "Fields Property"
	''' <summary>
	''' One Field slot per column, passed to GetField together with the column name by every value
	''' property.
	''' </summary>
	Private fields As New MyFields()
   Private _whereClause as WhereClause = Nothing
   ''' <summary>
   ''' Created on first access with this entity as owner, so all code that uses Where adds to the
   ''' same Query.
   ''' </summary>
   Public ReadOnly Property Where() As WhereClause
       Get
           If _whereClause Is Nothing Then
               _whereClause = New WhereClause(Me)
           End If
           Return _whereClause
       End Get
   End Property
   
	Private _aggregateClause as AggregateClause = Nothing
   ''' <summary>
   ''' Lazily created like Where. Where and Aggregate both register on the same Query object.
   ''' </summary>
   Public ReadOnly Property Aggregate() As AggregateClause
       Get
           If _aggregateClause Is Nothing Then
               _aggregateClause = New AggregateClause( Me )
           End If
           Return _aggregateClause
       End Get
   End Property
#End Region

   ''' <summary>
   ''' Holder for the Field objects of the eight columns; the properties start empty and are only
   ''' handed to GetField.
   ''' </summary>
   Private Class MyFields
			
					Public Property DataInicioVig_IRRed As Field
					
					
					Public Property ValorInferior_IRRed As Field
					
					
					Public Property ValorLimite_IRRed As Field
					
					
					Public Property ValorReducao_IRRed As Field
					
					
					Public Property FatorReducao_IRRed As Field
					
					
					Public Property UsrAlt_IRRed As Field
					
					
					Public Property DataAlt_IRRed As Field
					
					
					Public Property Num_IRRed As Field
					
	
   End Class
	#Region "Parameters"
   ''' <summary>
   ''' Definitions of the ADO parameters. Each name is "@" followed by the column name, and
   ''' GetInsertCommand and AddJoinCondition rely on that when they strip "@" to get the column
   ''' name.
   ''' </summary>
   <ComVisible(False)>
   Public class Parameters
	
			Public Shared ReadOnly Property DataInicioVig_IRRed() As Parameter
				Get
					' Each access calls CriaADODBAParameter again rather than returning a stored
					' object; a size of 0 is passed for the date, and for the integer below.
					Return UAUADODBUtil.CriaADODBAParameter("@DataInicioVig_IRRed", SqlDbType.DateTime, 0)
				End Get
			End Property
				
			Public Shared ReadOnly Property ValorInferior_IRRed() As Parameter
				Get
					' Amounts use adDouble with precision 18 and scale 2; FatorReducao_IRRed uses
					' scale 6 for finer fractions.
					Return UAUADODBUtil.CriaADODBAParameter("@ValorInferior_IRRed", DataTypeEnum.adDouble, 18, CShort(2))
				End Get
			End Property
				
			Public Shared ReadOnly Property ValorLimite_IRRed() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValorLimite_IRRed", DataTypeEnum.adDouble, 18, CShort(2))
				End Get
			End Property
				
			Public Shared ReadOnly Property ValorReducao_IRRed() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValorReducao_IRRed", DataTypeEnum.adDouble, 18, CShort(2))
				End Get
			End Property
				
			Public Shared ReadOnly Property FatorReducao_IRRed() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@FatorReducao_IRRed", DataTypeEnum.adDouble, 18, CShort(6))
				End Get
			End Property
				
			Public Shared ReadOnly Property UsrAlt_IRRed() As Parameter
				Get
					' UsrAlt_IRRed is the one text column, declared as VarChar with size 8.
					Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_IRRed", SqlDbType.VarChar, 8)
				End Get
			End Property
				
			Public Shared ReadOnly Property DataAlt_IRRed() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_IRRed", SqlDbType.DateTime, 0)
				End Get
			End Property
				
			Public Shared ReadOnly Property Num_IRRed() As Parameter
				Get
					' Num_IRRed is also the identity and primary key column; GetInsertCommand
					' turns this parameter into an output parameter.
					Return UAUADODBUtil.CriaADODBAParameter("@Num_IRRed", SqlDbType.Int, 0)
				End Get
			End Property
				
   End Class
	#End Region	
	#Region "ColumnNames"
   ''' <summary>
   ''' Column names as constants. They are the keys passed to GetField, IsColumnNull and
   ''' SetColumnNull, the where and aggregate column names, and the dictionary keys for join
   ''' conditions.
   ''' </summary>
   <ComVisible(False)> Public Class ColumnNames
       
			Public Const DataInicioVig_IRRed As String = "DataInicioVig_IRRed"
		Public Const ValorInferior_IRRed As String = "ValorInferior_IRRed"
		Public Const ValorLimite_IRRed As String = "ValorLimite_IRRed"
		Public Const ValorReducao_IRRed As String = "ValorReducao_IRRed"
		Public Const FatorReducao_IRRed As String = "FatorReducao_IRRed"
		Public Const UsrAlt_IRRed As String = "UsrAlt_IRRed"
		Public Const DataAlt_IRRed As String = "DataAlt_IRRed"
		Public Const Num_IRRed As String = "Num_IRRed"
		
   End Class
 #End Region	

#Region "Entity Overrides"
   ''' <summary>
   ''' The table name is set here, and LoadAll, LoadByPrimaryKey and the command builders all read
   ''' it from QuerySource.
   ''' </summary>
   Public Sub New()
       MyBase.New()
       Me.QuerySource = "TabIRRFReducao"
   End Sub

   ''' <summary>
   ''' Only defers to the base; the Info overload further down decides between reusing a row and
   ''' adding one.
   ''' </summary>
   Public Overrides Sub AddNew()
       MyBase.AddNew()
		End Sub

   ''' <summary>
   ''' Selects every row and column of the table with no parameters, so the whole table is loaded
   ''' into the recordset.
   ''' </summary>
   Public Function LoadAll() As Boolean
       Dim parameters As ListDictionary = Nothing
       Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
   End Function

   ''' <summary>
   ''' Loads the single row whose identity key equals Num_IRRed; the Boolean is whatever LoadFromSql
   ''' returns.
   ''' </summary>
   Public Overridable Function LoadByPrimaryKey(Num_IRRed as Integer) As Boolean

       Dim parameters As ListDictionary = New ListDictionary()
       Dim _WhereClause as String = ""
			' The parameter definition is the dictionary key and the integer is the value, so the
			' declaration text and the execution both use @Num_IRRed.
			parameters.Add(_TabIRRFReducao.Parameters.Num_IRRed,Num_IRRed)
	

       ' The variable named CRLF starts as the parameter declaration text built from the
       ' dictionary, and the SELECT is appended to it.
       Dim CRLF as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
	
	' _WhereClause is still empty at this point, so the text ends in "WHERE ". The key predicate
	' is added only when the final string is passed to LoadFromSql.
	CRLF = CRLF + system.string.concat("SELECT " + "*" + " FROM [" + Me.QuerySource + "] WHERE " + _WhereClause )
	 ' The primary-key predicate comes from the base class and is appended after "WHERE " in the
	 ' LoadFromSql call below.
	 _WhereClause = MyBase.GetWherePrimaryKey()
				

       ' Final text: parameter declarations, then SELECT * FROM [TabIRRFReducao] WHERE, then the
       ' base's key predicate.
       Return MyBase.LoadFromSql(CRLF + _WhereClause, parameters, CommandTypeEnum.adCmdText)
   End Function


   Private _ColumnNames As TabIRRFReducaoColumnNames        
   ''' <summary>
   ''' Created on first call and reused. It exposes the column-name constants through instance
   ''' properties that COM clients can read, which Shared constants do not allow.
   ''' </summary>
   Public Function ColumnNamesCOM() As TabIRRFReducaoColumnNames        
       If _ColumnNames Is Nothing Then
           _ColumnNames = New TabIRRFReducaoColumnNames()
       End If
       Return _ColumnNames
   End Function


''' <summary>
''' COM-visible wrapper. Each property returns the matching ColumnNames constant, so COM callers and
''' .NET code use identical names.
''' </summary>
<ComClass()> Public Class TabIRRFReducaoColumnNames

   	
	    
		Public ReadOnly Property DataInicioVig_IRRed() As String
		    Get
		        Return _TabIRRFReducao.ColumnNames.DataInicioVig_IRRed
		    End Get
		End Property
		
	    
		Public ReadOnly Property ValorInferior_IRRed() As String
		    Get
		        Return _TabIRRFReducao.ColumnNames.ValorInferior_IRRed
		    End Get
		End Property
		
	    
		Public ReadOnly Property ValorLimite_IRRed() As String
		    Get
		        Return _TabIRRFReducao.ColumnNames.ValorLimite_IRRed
		    End Get
		End Property
		
	    
		Public ReadOnly Property ValorReducao_IRRed() As String
		    Get
		        Return _TabIRRFReducao.ColumnNames.ValorReducao_IRRed
		    End Get
		End Property
		
	    
		Public ReadOnly Property FatorReducao_IRRed() As String
		    Get
		        Return _TabIRRFReducao.ColumnNames.FatorReducao_IRRed
		    End Get
		End Property
		
	    
		Public ReadOnly Property UsrAlt_IRRed() As String
		    Get
		        Return _TabIRRFReducao.ColumnNames.UsrAlt_IRRed
		    End Get
		End Property
		
	    
		Public ReadOnly Property DataAlt_IRRed() As String
		    Get
		        Return _TabIRRFReducao.ColumnNames.DataAlt_IRRed
		    End Get
		End Property
		
	    
		Public ReadOnly Property Num_IRRed() As String
		    Get
		        Return _TabIRRFReducao.ColumnNames.Num_IRRed
		    End Get
		End Property
		

   End Class

#End Region

#Region "Value Properties"


   
	''' <summary>
	''' Typed accessors for the current row. Each one passes the MyFields slot and the column name
	''' to GetField, then reads or writes the value through the base's typed getters and setters.
	''' </summary>
	Public Overridable Property DataInicioVig_IRRed() As DateTime
		Get
			' Reads the current row, so the result depends on where Rewind, MoveNext or Item last
			' left the cursor.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicioVig_IRRed, ColumnNames.DataInicioVig_IRRed))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicioVig_IRRed, ColumnNames.DataInicioVig_IRRed), Value)
		End Set
	End Property				

	Public Overridable Property ValorInferior_IRRed() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorInferior_IRRed, ColumnNames.ValorInferior_IRRed))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorInferior_IRRed, ColumnNames.ValorInferior_IRRed), Value)
		End Set
	End Property				

	Public Overridable Property ValorLimite_IRRed() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorLimite_IRRed, ColumnNames.ValorLimite_IRRed))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorLimite_IRRed, ColumnNames.ValorLimite_IRRed), Value)
		End Set
	End Property				

	Public Overridable Property ValorReducao_IRRed() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorReducao_IRRed, ColumnNames.ValorReducao_IRRed))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorReducao_IRRed, ColumnNames.ValorReducao_IRRed), Value)
		End Set
	End Property				

	Public Overridable Property FatorReducao_IRRed() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.FatorReducao_IRRed, ColumnNames.FatorReducao_IRRed))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.FatorReducao_IRRed, ColumnNames.FatorReducao_IRRed), Value)
		End Set
	End Property				

	Public Overridable Property UsrAlt_IRRed() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_IRRed, ColumnNames.UsrAlt_IRRed))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_IRRed, ColumnNames.UsrAlt_IRRed), Value)
		End Set
	End Property				

	Public Overridable Property DataAlt_IRRed() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_IRRed, ColumnNames.DataAlt_IRRed))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_IRRed, ColumnNames.DataAlt_IRRed), Value)
		End Set
	End Property				

	''' <summary>
	''' Num_IRRed has a setter, but GetInsertCommand never writes this column; its value comes from
	''' the database.
	''' </summary>
	Public Overridable Property Num_IRRed() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_IRRed, ColumnNames.Num_IRRed))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_IRRed, ColumnNames.Num_IRRed), Value)
		End Set
	End Property				

   
	''' <summary>
	''' String variants: an empty string stands for a database null in both directions, and other
	''' values go through the base's string conversions.
	''' </summary>
	Public Overridable Property s_DataInicioVig_IRRed() As String
		Get
			' A null column returns String.Empty rather than passing a null to the conversion.
			If Me.IsColumnNull(ColumnNames.DataInicioVig_IRRed) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicioVig_IRRed, ColumnNames.DataInicioVig_IRRed))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning either
			' Nothing or "" sets the column to null.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataInicioVig_IRRed)
			Else
				' A non-empty value is parsed by SetDateTimeAsString and then stored through the
				' typed property, so it follows the same path as a direct DateTime assignment.
				DataInicioVig_IRRed = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property				

	Public Overridable Property s_ValorInferior_IRRed() As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorInferior_IRRed) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorInferior_IRRed, ColumnNames.ValorInferior_IRRed))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValorInferior_IRRed)
			Else
				' Parsed with SetDoubleAsString, then stored through ValorInferior_IRRed.
				ValorInferior_IRRed = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property				

	Public Overridable Property s_ValorLimite_IRRed() As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorLimite_IRRed) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorLimite_IRRed, ColumnNames.ValorLimite_IRRed))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValorLimite_IRRed)
			Else
				ValorLimite_IRRed = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property				

	Public Overridable Property s_ValorReducao_IRRed() As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorReducao_IRRed) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorReducao_IRRed, ColumnNames.ValorReducao_IRRed))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValorReducao_IRRed)
			Else
				ValorReducao_IRRed = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property				

	Public Overridable Property s_FatorReducao_IRRed() As String
		Get
			If Me.IsColumnNull(ColumnNames.FatorReducao_IRRed) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.FatorReducao_IRRed, ColumnNames.FatorReducao_IRRed))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.FatorReducao_IRRed)
			Else
				FatorReducao_IRRed = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property				

	''' <summary>
	''' Because "" maps to null, an empty user string cannot be stored through this property;
	''' UsrAlt_IRRed stores "" as given.
	''' </summary>
	Public Overridable Property s_UsrAlt_IRRed() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_IRRed) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_IRRed, ColumnNames.UsrAlt_IRRed))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_IRRed)
			Else
				UsrAlt_IRRed = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property				

	Public Overridable Property s_DataAlt_IRRed() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_IRRed) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_IRRed, ColumnNames.DataAlt_IRRed))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_IRRed)
			Else
				DataAlt_IRRed = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property				

	Public Overridable Property s_Num_IRRed() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_IRRed) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_IRRed, ColumnNames.Num_IRRed))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_IRRed)
			Else
				' Parsed with SetIntegerAsString and written through the typed Num_IRRed setter.
				Num_IRRed = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property				

#End Region

#Region "Sql Caller Proc Overrides"

   ''' <summary>
   ''' Builds a text INSERT for every column except the identity, followed by a SELECT that returns
   ''' the new identity through the output parameter.
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	Dim colunas as StringBuilder = New StringBuilder()
	Dim valores as StringBuilder = New StringBuilder()
	Dim param as Parameter = Nothing
	Dim cmd as Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText

	' All eight parameters are appended in CreateParameters order. ADO binds "?" placeholders by
	' position, so that order decides which value fills which placeholder.
	CreateParameters(cmd)
	
	' Builds the column list and the placeholders together, so both lists always have the same
	' length.
	For Each objCheck as Parameter In cmd.Parameters
		' The identity column is skipped because the database generates its value. Its parameter
		' stays in the collection to receive the result.
		If objCheck.Name = _TabIRRFReducao.Parameters.Num_IRRed.Name Then
		
		Else
	         colunas.Append("[")
	         ' Strips "@" from the parameter name to get the column. This relies on each parameter
	         ' being named "@" plus the column name.
	         colunas.Append(objCheck.Name.Replace("@",""))
	         colunas.Append("],")
	         valores.Append("?,")
		End If		
	Next
	param = New Parameter()
	' Marks the key parameter as output. Because CreateParameters appends it last, it binds to the
	' final "?" in SELECT ? = SCOPE_IDENTITY().
	cmd.Parameters(_TabIRRFReducao.Parameters.Num_IRRed.Name).Direction = ParameterDirectionEnum.adParamOutput

	' With the seven non-key columns the text becomes INSERT INTO [TabIRRFReducao]
	' ([DataInicioVig_IRRed],…,[DataAlt_IRRed]) VALUES (?,?,?,?,?,?,?) followed by SELECT ? =
	' SCOPE_IDENTITY(). ToString(0, Length-1) drops the trailing comma, and would throw if no
	' column had been appended.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
		Me.QuerySource, _
		colunas.toString(0,colunas.Length-1), _
		valores.toString(0, valores.Length-1), _
		"?")
		
										
	Return cmd
   End Function		

   ''' <summary>
   ''' Appends all eight parameters and takes the UPDATE text from the base, which receives the
   ''' parameter collection to build it from.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
       Dim cmd As Command = New Command()
       cmd.CommandType = CommandTypeEnum.adCmdText

       CreateParameters(cmd)
       cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

       Return cmd

   End Function

   ''' <summary>
   ''' Needs only the key: one parameter and a DELETE whose WHERE is the base's primary-key
   ''' predicate.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	Dim _whereSQL as System.Text.StringBuilder = New System.Text.StringBuilder()

       Dim cmd As Command = New Command()
       cmd.CommandType = CommandTypeEnum.adCmdText
	
	' Only Num_IRRed is appended, so the DELETE text must refer to no other parameter.
	cmd.Parameters.Append(Parameters.Num_IRRed)
	' The parameter declarations come first, and the DELETE is appended to them on the next line.
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

       ' Produces DELETE FROM [TabIRRFReducao] WHERE followed by the base's primary-key predicate.
       cmd.CommandText +=  "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
       Return cmd

   End Function


''' <summary>
''' Fixed order shared by the insert and update commands. Moving Num_IRRed from last place would
''' shift the positional binding of the INSERT placeholders.
''' </summary>
Private Sub CreateParameters(cmd as UAUADODB.Command)
	
				
				
       cmd.Parameters.Append(Parameters.DataInicioVig_IRRed)
				
				
       cmd.Parameters.Append(Parameters.ValorInferior_IRRed)
				
				
       cmd.Parameters.Append(Parameters.ValorLimite_IRRed)
				
				
       cmd.Parameters.Append(Parameters.ValorReducao_IRRed)
				
				
       cmd.Parameters.Append(Parameters.FatorReducao_IRRed)
				
				
       cmd.Parameters.Append(Parameters.UsrAlt_IRRed)
				
				
       cmd.Parameters.Append(Parameters.DataAlt_IRRed)
				
				
       ' Must stay last: GetInsertCommand relies on this parameter matching the "?" after the
       ' VALUES list.
       cmd.Parameters.Append(Parameters.Num_IRRed)
				
				
   End Sub


   ''' <summary>
   ''' Num_IRRed is the only key column; it is also the identity column below.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()
       Return New String() {"Num_IRRed"}
   End Function

Protected Overrides Function GetIdentityField() As String
	Return "Num_IRRed"
End Function

#End Region

	''' <summary>
	''' Positions the cursor at the 0-based row Index. An index below 0 goes to the first row, and
	''' an index at or past RowCount goes to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		'Teste Se Não tem dados no Indice
		If Index >= RowCount Then

			'Posiciona no Comeco
			Me.Rewind()

			' Moves RowCount-1 times from the start. With RowCount 5 and Index 9, the loop runs
			' for i = 0 to 3 and stops on row 4, the last. With RowCount 0 the loop does not run.
			For i = 0 To Me.RowCount - 2

				'Move Para o Próximo
				Me.MoveNext()

			Next
		Else
			'Comeca Index Negativo ou = 0.... Já posiciona na primeira linha
			If Index <= 0 Then
				'Posiciona no Comeco
				Me.Rewind()
			Else

				'Retorna a Tabela para a posicao 0

				Me.Rewind()

				'Move Para o Próximo
				For i = 0 To (Index - 1)

					' Index MoveNext calls from the start. Index 2 moves twice and lands on the
					' third row.
					Me.MoveNext()

				Next
			End If
		End If

	End Sub		

		
       Private _joins As JoinsProxy = Nothing

       ''' <summary>
       ''' Created once. Its first creation registers the proxy with Query through SetJoins, so
       ''' later joins added through it reach the same query.
       ''' </summary>
       Public ReadOnly Property Joins() As JoinsProxy
           Get
               If _joins Is Nothing Then
                   _joins = New JoinsProxy()
                   Me.Query.SetJoins(_joins)
               End If
               Return _joins
           End Get
       End Property

       ''' <summary>
       ''' Currently delegates only to the not-null check. The Catch rethrows with Throw, which
       ''' keeps the original exception and stack unchanged.
       ''' </summary>
       Private Sub ValidaDados(ByVal objTabIRRFReducaoInfo as TabIRRFReducaoInfo)
           Try
               ValidaDadosNotNull(objTabIRRFReducaoInfo)

           Catch ex As Exception
               Throw
           End Try
       End Sub

       Private Sub ValidaDELETE(ByVal Num_IRRed as Integer)
       End Sub

       ''' <summary>
       ''' Collects the name of every required field that is unset, then throws once, so the caller
       ''' sees all missing fields together.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objTabIRRFReducaoInfo as TabIRRFReducaoInfo)
           Dim Campos As String = ""

           Try

	' A date equal to the midnight literal counts as unset; the amount fields and Num_IRRed are
	' not checked.
	If objTabIRRFReducaoInfo.DataInicioVig_IRRed = CDate("#12:00:00 AM#") Then			
		Campos += "DataInicioVig_IRRed,"
	End If

	' Only Nothing fails here; an empty string passes this check.
	If objTabIRRFReducaoInfo.UsrAlt_IRRed Is Nothing Then			
		Campos += "UsrAlt_IRRed,"
	End If

	If objTabIRRFReducaoInfo.DataAlt_IRRed = CDate("#12:00:00 AM#") Then			
		Campos += "DataAlt_IRRed,"
	End If

               ' Campos ends with a comma, for example "DataInicioVig_IRRed,DataAlt_IRRed," when
               ' both dates are unset; it is passed as given to ExceptionValoresInvalidos.
               If Campos <> "" Then
                   Throw New ExceptionValoresInvalidos("", Campos)
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       'Insert e Update
       Public Overloads Sub AddNew(ByVal objTabIRRFReducaoInfo as TabIRRFReducaoInfo)
           ' Insert-or-update on the loaded recordset. If the key is already loaded, that row is
           ' overwritten; otherwise a new row is added. Validation runs first, so an invalid Info
           ' leaves the rows unchanged.
           Try
               ValidaDados(objTabIRRFReducaoInfo)

               ' With no rows loaded there is nothing to search, so a new row is added directly.
               If RowCount <> 0 Then

				' Looks for the Info's key among the loaded rows; EOF on the view afterwards means
				' it was not found.
				FindByPrimaryKey(CType(objTabIRRFReducaoInfo, Info))

                   ' Not found: add a row. Found: keep the cursor on the matching row, and the
                   ' assignments below overwrite it.
                   If Me.DefaultView.EOF Then
					MyBase.AddNew()                			
                   End If
               Else
				MyBase.AddNew()
               End If

			' Copies seven fields into the current row. Num_IRRed is not assigned; it is only used
			' for the lookup above.
			DataInicioVig_IRRed = objTabIRRFReducaoInfo.DataInicioVig_IRRed								
			ValorInferior_IRRed = objTabIRRFReducaoInfo.ValorInferior_IRRed								
			ValorLimite_IRRed = objTabIRRFReducaoInfo.ValorLimite_IRRed								
			ValorReducao_IRRed = objTabIRRFReducaoInfo.ValorReducao_IRRed								
			FatorReducao_IRRed = objTabIRRFReducaoInfo.FatorReducao_IRRed								
			UsrAlt_IRRed = objTabIRRFReducaoInfo.UsrAlt_IRRed								
			DataAlt_IRRed = objTabIRRFReducaoInfo.DataAlt_IRRed								

           Catch ex As Exception
               Throw
           End Try

       End Sub

	''' <summary>
	''' Validates, inserts through the base class, and returns the Num_IRRed value the Info object
	''' holds after MyBase.Insert returns.
	''' </summary>
	Public Function Insert(ByVal objTabIRRFReducaoInfo as TabIRRFReducaoInfo) As Integer

           Try
               ValidaDados(objTabIRRFReducaoInfo)
               MyBase.Insert(CType(objTabIRRFReducaoInfo, Info))

               ' The result is read from the Info object, not from this entity's current row.
               Return objTabIRRFReducaoInfo.Num_IRRed

           Catch ex As Exception
               Throw
           End Try

	End Function

	''' <summary>
	''' Same validation as Insert, then the base Alter with the Info as its argument; the key in the
	''' Info identifies the row.
	''' </summary>
	Public Sub Alter(ByVal objTabIRRFReducaoInfo as TabIRRFReducaoInfo)

           Try
               ValidaDados(objTabIRRFReducaoInfo)
               MyBase.Alter(CType(objTabIRRFReducaoInfo, Info))

           Catch ex As Exception
               Throw
           End Try

	End Sub


       'Delete


	Public Sub Delete(ByVal Num_IRRed as Integer)

           Try
               ValidaDELETE(Num_IRRed)
               ' Builds an Info that carries only the key and passes it to the Info overload; the
               ' other fields keep their defaults.
               Dim objTabIRRFReducaoInfo As New TabIRRFReducaoInfo()

			objTabIRRFReducaoInfo.Num_IRRed = Num_IRRed

               Delete(objTabIRRFReducaoInfo)
           Catch ex As Exception
               Throw
           End Try

	End Sub

       ''' <summary>
       ''' Deletes through the base class, then removes the same row from the loaded recordset if it
       ''' is there, so the in-memory rows match the table.
       ''' </summary>
       Public Sub Delete(ByVal objTabIRRFReducaoInfo as TabIRRFReducaoInfo)

           Dim objInfoDelete As TabIRRFReducao = New TabIRRFReducao()

           Try
               ValidaDELETE(objTabIRRFReducaoInfo.Num_IRRed)
               ' The base delete runs first. If it throws, the loaded rows are not touched.
               MyBase.Delete(CType(objTabIRRFReducaoInfo, Info))

               ' With no rows loaded there is nothing to keep in step.
               If Me.RowCount <> 0 Then

                   ' The lookup and row delete below move the cursor, so the current position and
                   ' filter are saved first and restored at the end.
                   ArmazenarPosicaoEFiltro()

                   Dim objInfo1 As New TabIRRFReducaoInfo()

				objInfo1.Num_IRRed = objTabIRRFReducaoInfo.Num_IRRed


                   ' The search uses a fresh Info carrying only the key.
                   FindByPrimaryKey(CType(objInfo1, Info))


                   ' EOF means the row was not loaded, and nothing local is removed.
                   If Not (Me.DefaultView.EOF) Then
                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       ' Removes the current row from the view and accepts only that change.
                       Me.AcceptChanges(AffectEnum.adAffectCurrent)

                   End If
                   ' Runs whether or not the row was found, so the caller gets back the position
                   ' and filter it had before.
                   RestaurarPosicaoFiltro()
               End If


           Catch ex As Exception
               Throw
           End Try

       End Sub
			
	''' <summary>
	''' Copies the current row's eight columns, including the key, into a new Info object, which
	''' Insert, Alter and Delete accept back.
	''' </summary>
	Public Function GetInfoData() As TabIRRFReducaoInfo
	
		Dim objInfoGet As New TabIRRFReducaoInfo()
		
		' EOF or BOF means the recordset has no current row. In that case the returned info
		' keeps its default values instead of reading from a missing row.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			
		objInfoGet.DataInicioVig_IRRed = Me.DataInicioVig_IRRed
		
			
		objInfoGet.ValorInferior_IRRed = Me.ValorInferior_IRRed
		
			
		objInfoGet.ValorLimite_IRRed = Me.ValorLimite_IRRed
		
			
		objInfoGet.ValorReducao_IRRed = Me.ValorReducao_IRRed
		
			
		objInfoGet.FatorReducao_IRRed = Me.FatorReducao_IRRed
		
			
		objInfoGet.UsrAlt_IRRed = Me.UsrAlt_IRRed
		
			
		objInfoGet.DataAlt_IRRed = Me.DataAlt_IRRed
		
			
		' Num_IRRed is copied here, unlike AddNew(Info), which never writes the key.
		objInfoGet.Num_IRRed = Me.Num_IRRed
		
			
		End If
		
		Return objInfoGet

	End Function


   ''' <summary>
   ''' Join conditions for one joined use of this table, wrapping a JoinParameter. Cached properties
   ''' sit over a tear-off that looks up or creates conditions keyed by column name.
   ''' </summary>
   <ComVisible(False)>
   Public Class JoinClause
       ''' <summary>
       ''' Cache slots per column; they are only valid while the JoinParameter still holds those
       ''' conditions, which is why ClearJoinConditions resets both.
       ''' </summary>
       Private _DataInicioVig_IRRed_J as JoinCondition  = Nothing 
       Private _ValorInferior_IRRed_J as JoinCondition  = Nothing 
       Private _ValorLimite_IRRed_J as JoinCondition  = Nothing 
       Private _ValorReducao_IRRed_J as JoinCondition  = Nothing 
       Private _FatorReducao_IRRed_J as JoinCondition  = Nothing 
       Private _UsrAlt_IRRed_J as JoinCondition  = Nothing 
       Private _DataAlt_IRRed_J as JoinCondition  = Nothing 
       Private _Num_IRRed_J as JoinCondition  = Nothing 

       Private _joinparameter As JoinParameter
       Private _tearOff As TearOffJoinParameter

       ''' <summary>
       ''' Every JoinClause over the same JoinParameter sees the same JoinConditions dictionary,
       ''' even though the JoinsProxy indexer creates a new JoinClause on each access.
       ''' </summary>
       Public Sub New(ByVal JParameter As JoinParameter)
           _joinparameter = JParameter
       End Sub		

       ''' <summary>
       ''' Created on first use and reused; it shares the JoinParameter with this JoinClause.
       ''' </summary>
       Public ReadOnly Property TearOff() As TearOffJoinParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = New TearOffJoinParameter(_joinparameter)
               End If
               Return _tearOff
           End Get
       End Property

#Region "TearOff's"
       <ComVisible(False)>
       Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property DataInicioVig_IRRed() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' Unlike the where tear-off, this one checks the dictionary first, so repeated
					' reads, even through different JoinClause instances, return one condition per
					' column.
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicioVig_IRRed)) Then
						where = Me._clause.JoinConditions(ColumnNames.DataInicioVig_IRRed)
					Else						
						' A new condition starts with the Equal operand and names the table by the
						' literal "TabIRRFReducao", not by QuerySource.
						where = New JoinCondition(ColumnNames.DataInicioVig_IRRed, Parameters.DataInicioVig_IRRed, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFReducao")
						Me._clause.AddJoinCondition(where)
                       End if
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorInferior_IRRed() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorInferior_IRRed)) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorInferior_IRRed)
					Else						
						where = New JoinCondition(ColumnNames.ValorInferior_IRRed, Parameters.ValorInferior_IRRed, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFReducao")
						Me._clause.AddJoinCondition(where)
                       End if
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorLimite_IRRed() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorLimite_IRRed)) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorLimite_IRRed)
					Else						
						where = New JoinCondition(ColumnNames.ValorLimite_IRRed, Parameters.ValorLimite_IRRed, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFReducao")
						Me._clause.AddJoinCondition(where)
                       End if
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorReducao_IRRed() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorReducao_IRRed)) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorReducao_IRRed)
					Else						
						where = New JoinCondition(ColumnNames.ValorReducao_IRRed, Parameters.ValorReducao_IRRed, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFReducao")
						Me._clause.AddJoinCondition(where)
                       End if
					Return where
				End Get
			End Property

			Public ReadOnly Property FatorReducao_IRRed() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.FatorReducao_IRRed)) Then
						where = Me._clause.JoinConditions(ColumnNames.FatorReducao_IRRed)
					Else						
						where = New JoinCondition(ColumnNames.FatorReducao_IRRed, Parameters.FatorReducao_IRRed, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFReducao")
						Me._clause.AddJoinCondition(where)
                       End if
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_IRRed() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_IRRed)) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_IRRed)
					Else						
						where = New JoinCondition(ColumnNames.UsrAlt_IRRed, Parameters.UsrAlt_IRRed, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFReducao")
						Me._clause.AddJoinCondition(where)
                       End if
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_IRRed() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_IRRed)) Then
						where = Me._clause.JoinConditions(ColumnNames.DataAlt_IRRed)
					Else						
						where = New JoinCondition(ColumnNames.DataAlt_IRRed, Parameters.DataAlt_IRRed, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFReducao")
						Me._clause.AddJoinCondition(where)
                       End if
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_IRRed() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_IRRed)) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_IRRed)
					Else						
						where = New JoinCondition(ColumnNames.Num_IRRed, Parameters.Num_IRRed, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFReducao")
						Me._clause.AddJoinCondition(where)
                       End if
					Return where
				End Get
			End Property


		Private _clause as JoinParameter
	End Class
	#End Region	

       ''' <summary>
       ''' The cache saves the dictionary lookup; correctness comes from the tear-off returning the
       ''' existing entry.
       ''' </summary>
       Public ReadOnly Property DataInicioVig_IRRed() As JoinCondition 
           Get
               If _DataInicioVig_IRRed_J Is Nothing Then
                   _DataInicioVig_IRRed_J = TearOff.DataInicioVig_IRRed
               End If
               Return _DataInicioVig_IRRed_J
           End Get
       End Property

       Public ReadOnly Property ValorInferior_IRRed() As JoinCondition 
           Get
               If _ValorInferior_IRRed_J Is Nothing Then
                   _ValorInferior_IRRed_J = TearOff.ValorInferior_IRRed
               End If
               Return _ValorInferior_IRRed_J
           End Get
       End Property

       Public ReadOnly Property ValorLimite_IRRed() As JoinCondition 
           Get
               If _ValorLimite_IRRed_J Is Nothing Then
                   _ValorLimite_IRRed_J = TearOff.ValorLimite_IRRed
               End If
               Return _ValorLimite_IRRed_J
           End Get
       End Property

       Public ReadOnly Property ValorReducao_IRRed() As JoinCondition 
           Get
               If _ValorReducao_IRRed_J Is Nothing Then
                   _ValorReducao_IRRed_J = TearOff.ValorReducao_IRRed
               End If
               Return _ValorReducao_IRRed_J
           End Get
       End Property

       Public ReadOnly Property FatorReducao_IRRed() As JoinCondition 
           Get
               If _FatorReducao_IRRed_J Is Nothing Then
                   _FatorReducao_IRRed_J = TearOff.FatorReducao_IRRed
               End If
               Return _FatorReducao_IRRed_J
           End Get
       End Property

       Public ReadOnly Property UsrAlt_IRRed() As JoinCondition 
           Get
               If _UsrAlt_IRRed_J Is Nothing Then
                   _UsrAlt_IRRed_J = TearOff.UsrAlt_IRRed
               End If
               Return _UsrAlt_IRRed_J
           End Get
       End Property

       Public ReadOnly Property DataAlt_IRRed() As JoinCondition 
           Get
               If _DataAlt_IRRed_J Is Nothing Then
                   _DataAlt_IRRed_J = TearOff.DataAlt_IRRed
               End If
               Return _DataAlt_IRRed_J
           End Get
       End Property

       Public ReadOnly Property Num_IRRed() As JoinCondition 
           Get
               If _Num_IRRed_J Is Nothing Then
                   _Num_IRRed_J = TearOff.Num_IRRed
               End If
               Return _Num_IRRed_J
           End Get
       End Property

       ''' <summary>
       ''' The column name is passed through to the JoinParameter as given, with no bracketing or
       ''' alias added.
       ''' </summary>
       Public Sub AddResultColumn(Byval ColumnName as String)
           _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub

       Public Sub ClearResultColumn()
           _joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

       ''' <summary>
       ''' Clears the dictionary and every cache slot together; clearing only the dictionary would
       ''' leave slots holding conditions no longer registered.
       ''' </summary>
       Protected Sub ClearJoinConditions()
           _joinparameter.JoinConditions.Clear()
           _DataInicioVig_IRRed_J = Nothing
           _ValorInferior_IRRed_J = Nothing
           _ValorLimite_IRRed_J = Nothing
           _ValorReducao_IRRed_J = Nothing
           _FatorReducao_IRRed_J = Nothing
           _UsrAlt_IRRed_J = Nothing
           _DataAlt_IRRed_J = Nothing
           _Num_IRRed_J = Nothing
       End Sub

       ''' <summary>
       ''' Adds, or returns the existing, condition keyed by the column expression; an existing
       ''' match is returned unchanged, so Operand only applies when a new condition is created.
       ''' </summary>
       Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
           Dim join As JoinCondition
           Dim FronColumn as String
           If (FromJoinClause Is Nothing) Then
               ' With no source clause the key is the bare column name: "@Num_IRRed" becomes
               ' "Num_IRRed".
               FronColumn = ColumnParameter.Name.Replace("@","")
           Else
               ' With a source clause the key is qualified by its alias: alias T and "@Num_IRRed"
               ' give "[T].[Num_IRRed]".
               FronColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
           End If

           ' The qualified string is the dictionary key, so the same column from two aliases gives
           ' two separate conditions.
           If (_joinparameter.JoinConditions.ContainsKey(FronColumn)) Then
               join = _joinparameter.JoinConditions.Item(FronColumn)
           Else            
               ' Unlike the tear-off conditions, this one is created with Nothing as its table
               ' argument.
               join = New JoinCondition(FronColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
               _joinparameter.AddJoinCondition(join)
           End if
           Return join
       End Function

   End Class

   ''' <summary>
   ''' Indexes the joins by alias and hands each one back wrapped in a JoinClause for this table's
   ''' columns.
   ''' </summary>
   <ComVisible(False)>
   Public Class JoinsProxy
       Inherits ListJoinsParameter
       Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
           Get
               If (MyBase.Contains(JoinedAlias)) Then
                   ' A new wrapper on every access, so its cached properties last only for that
                   ' wrapper; the tear-off dictionary lookup still prevents duplicate conditions.
                   Return New JoinClause(MyBase.Item(JoinedAlias))
               Else
                   ' An unknown alias returns Nothing, so chained access such as
                   ' Joins("x").Num_IRRed throws NullReferenceException.
                   Return Nothing
               End If
           End Get
       End Property
   End Class

End Class  
