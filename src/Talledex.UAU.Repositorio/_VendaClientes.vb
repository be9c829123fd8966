' Maps the VendaClientes table onto an ADO-backed entity built on SqlClientEntity. Typed and
' string-typed properties read and write the current row, and LoadAll and LoadByPrimaryKey fill
' the rows from SELECT text. Insert, update and delete commands are built from the Parameters
' factory properties: CreateParameters fixes the order of all seven parameters, and the delete
' uses only the four key ones. Where, Aggregate and Joins are created lazily and register their
' parameters on the Query object this entity owns. AddNew, Insert, Alter, Delete and GetInfoData
' move values between a VendaClientesInfo object and the loaded rows, and AddNew, Insert and Alter
' run ValidaDados first.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base whose QuerySource names the table used in the load SQL, the INSERT and DELETE
''' text, and the where-clause registration.
''' </summary>
Public MustInherit Class _VendaClientes
	Inherits SqlClientEntity

		Public Sub New() 
			' Must be set before any load or command is built, since LoadAll, LoadByPrimaryKey,
			' GetInsertCommand, GetDeleteCommand and the WhereClause tear-offs all read
			' QuerySource.
			Me.QuerySource = "VendaClientes"
		End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row of the table. The parameter dictionary is Nothing because the text has no
	''' placeholders, and the Boolean is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim [paramArray] As ListDictionary = Nothing
				
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray], CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads by the four-part key. The text sent is the declarations from CriaDeclaracaoParametros,
	''' then the SELECT, then the key predicate from GetWherePrimaryKey. The values travel in the
	''' ListDictionary, keyed by the Parameters objects.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Cliente_CVen As Integer, ByVal Empresa_cven As Short, ByVal Num_CVen As Integer, ByVal Obra_CVen As String) As Boolean

			Dim [paramArray] As ListDictionary = New ListDictionary()
			Dim strWhere As String = ""
			Dim whereParams As String = ""
			
			' Each key is the Parameter returned by the Parameters class and each value is the
			' matching argument. Only the four key columns are added.
			[paramArray].Add(Parameters.Empresa_cven, Empresa_cven)
			[paramArray].Add(Parameters.Num_CVen, Num_CVen)
			[paramArray].Add(Parameters.Obra_CVen, Obra_CVen)
			[paramArray].Add(Parameters.Cliente_CVen, Cliente_CVen)
	
			whereParams = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])
			' strWhere is still empty at this point, so this line adds only the SELECT and the
			' trailing WHERE keyword. The key predicate is attached in the LoadFromSql call, after
			' the next line fills strWhere.
			whereParams = whereParams & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & strWhere
		' Without this predicate the text would end in a bare WHERE keyword.
		strWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(whereParams & strWhere, [paramArray], CommandTypeEnum.adCmdText)

	End Function

	#Region "VendaClientesColumnNames"
	''' <summary>
	''' Read-only properties that return the same strings as the ColumnNames constants, for COM
	''' callers that reach them through ColumnNamesCOM.
	''' </summary>
	<ComClass()>
	Public Class VendaClientesColumnNames
	
		Public ReadOnly Property Empresa_cven() As String
			Get
				Return "Empresa_cven"
			End Get
		End Property

		Public ReadOnly Property Num_CVen() As String
			Get
				Return "Num_CVen"
			End Get
		End Property

		Public ReadOnly Property Obra_CVen() As String
			Get
				Return "Obra_CVen"
			End Get
		End Property

		Public ReadOnly Property Cliente_CVen() As String
			Get
				Return "Cliente_CVen"
			End Get
		End Property

		Public ReadOnly Property Tipo_Cven() As String
			Get
				Return "Tipo_Cven"
			End Get
		End Property

		Public ReadOnly Property PorcTitular_Cven() As String
			Get
				Return "PorcTitular_Cven"
			End Get
		End Property

		Public ReadOnly Property EmiteBoleto_CVen() As String
			Get
				Return "EmiteBoleto_CVen"
			End Get
		End Property
		
	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Column-name constants for .NET callers, hidden from COM. The s_ properties, the Where,
	''' Aggregate and Join tear-offs, and GetInfoData all use them.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
	
		Public Const Empresa_cven As String = "Empresa_cven"
		Public Const Num_CVen As String = "Num_CVen"
		Public Const Obra_CVen As String = "Obra_CVen"
		Public Const Cliente_CVen As String = "Cliente_CVen"
		Public Const Tipo_Cven As String = "Tipo_Cven"
		Public Const PorcTitular_Cven As String = "PorcTitular_Cven"
		Public Const EmiteBoleto_CVen As String = "EmiteBoleto_CVen"
		
	End Class
	#End Region	

	Private avb As VendaClientesColumnNames
	''' <summary>
	''' Created on the first call and reused afterward, so every caller of one entity gets the same
	''' instance.
	''' </summary>
	Public Function ColumnNamesCOM() As VendaClientesColumnNames 
		If avb Is Nothing Then
			avb = New VendaClientesColumnNames()
		End If
		Return avb
	End Function
	
	#Region "Properties" 
	''' <summary>
	''' Each typed accessor hands its MyFields slot and the literal column name to GetField, then
	''' passes the result to the base GetX or SetX helper of the matching type. Short here pairs
	''' with the SmallInt parameter type.
	''' </summary>
	Public Overridable Property Empresa_cven() As Short
		Get
			Return Me.GetShort(Me.GetField(fields.Empresa_cven,"Empresa_cven"))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort(Me.GetField(fields.Empresa_cven,"Empresa_cven"),Value)
		End Set
	End Property
	
	Public Overridable Property Num_CVen() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.Num_CVen,"Num_CVen"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.Num_CVen,"Num_CVen"),Value)
		End Set
	End Property
	
	Public Overridable Property Obra_CVen() As String
		Get
			Return Me.GetString(Me.GetField(fields.Obra_CVen,"Obra_CVen"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Obra_CVen,"Obra_CVen"),Value)
		End Set
	End Property
	
	Public Overridable Property Cliente_CVen() As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.Cliente_CVen,"Cliente_CVen"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.Cliente_CVen,"Cliente_CVen"),Value)
		End Set
	End Property
	
	''' <summary>
	''' Byte pairs with the TinyInt parameter, so values are limited to 0 through 255.
	''' </summary>
	Public Overridable Property Tipo_Cven() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.Tipo_Cven,"Tipo_Cven"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Tipo_Cven,"Tipo_Cven"),Value)
		End Set
	End Property
	
	''' <summary>
	''' Double pairs with the adDouble parameter. This column can be null; the Info copy methods
	''' check IsColumnNull for it instead of relying on this getter.
	''' </summary>
	Public Overridable Property PorcTitular_Cven() As Double
		Get
			Return Me.GetDouble(Me.GetField(fields.PorcTitular_Cven,"PorcTitular_Cven"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.PorcTitular_Cven,"PorcTitular_Cven"),Value)
		End Set
	End Property
	
	Public Overridable Property EmiteBoleto_CVen() As Boolean
		Get
			Return Me.GetBoolean(Me.GetField(fields.EmiteBoleto_CVen,"EmiteBoleto_CVen"))
		End Get
		Set(ByVal Value As Boolean)
			Me.SetBoolean(Me.GetField(fields.EmiteBoleto_CVen,"EmiteBoleto_CVen"),Value)
		End Set
	End Property


	''' <summary>
	''' String views of the columns. A null column reads as String.Empty, and assigning String.Empty
	''' stores null. Because the VB = operator treats Nothing as equal to an empty string, assigning
	''' Nothing also nulls the column. Any other text is converted by SetShortAsString and then goes
	''' through the typed Empresa_cven setter.
	''' </summary>
	Public Overridable Property s_Empresa_cven() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_cven) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Empresa_cven,"Empresa_cven"))
			End If
		End Get
		Set(ByVal Value As String)
			' Example: s_Empresa_cven = "" calls SetColumnNull, and a later read of s_Empresa_cven
			' returns String.Empty rather than 0.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_cven)
			Else
				Me.Empresa_cven = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_CVen() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_CVen) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Num_CVen,"Num_CVen"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_CVen)
			Else
				Me.Num_CVen = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_CVen() As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_CVen) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Obra_CVen,"Obra_CVen"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string can't be written through this property, because "" always becomes
			' null.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_CVen)
			Else
				Me.Obra_CVen = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cliente_CVen() As String
		Get
			If Me.IsColumnNull(ColumnNames.Cliente_CVen) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Cliente_CVen,"Cliente_CVen"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Cliente_CVen)
			Else
				Me.Cliente_CVen = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_Cven() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_Cven) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Tipo_Cven,"Tipo_Cven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Tipo_Cven)
			Else
				Me.Tipo_Cven = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcTitular_Cven() As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcTitular_Cven) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PorcTitular_Cven,"PorcTitular_Cven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PorcTitular_Cven)
			Else
				Me.PorcTitular_Cven = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Bit column: other text is converted by SetBooleanAsString, while "" nulls the column instead
	''' of writing False.
	''' </summary>
	Public Overridable Property s_EmiteBoleto_CVen() As String
		Get
			If Me.IsColumnNull(ColumnNames.EmiteBoleto_CVen) Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.EmiteBoleto_CVen,"EmiteBoleto_CVen"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.EmiteBoleto_CVen)
			Else
				Me.EmiteBoleto_CVen = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	#End Region	

	#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions for one entity. Each column property creates a WhereParameter once,
	''' registers it on the entity's Query under QuerySource, and caches it, so repeated access
	''' returns the same condition. TearOff skips the cache and adds a new condition on every call,
	''' which allows two conditions on one column.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)				
			Me._entity = entity			
		End Sub
	
		''' <summary>
		''' Created lazily and reused. It holds a back reference to this clause so it can reach
		''' _entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each access builds a new WhereParameter with the Equal operand, bound to the column
			''' name and the Parameters result, and adds it to the query immediately before
			''' returning it.
			''' </summary>
			Public ReadOnly Property Empresa_cven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cven, Parameters.Empresa_cven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_CVen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_CVen, Parameters.Num_CVen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_CVen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_CVen, Parameters.Obra_CVen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cliente_CVen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cliente_CVen, Parameters.Cliente_CVen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Cven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Cven, Parameters.Tipo_Cven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTitular_Cven() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTitular_Cven, Parameters.PorcTitular_Cven, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmiteBoleto_CVen() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmiteBoleto_CVen, Parameters.EmiteBoleto_CVen, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the private _entity field of the outer clause.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first access calls TearOff.Empresa_cven, which registers the condition. Later
		''' accesses return that same object until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_cven() As WhereParameter 
			Get
				If _Empresa_cven_W Is Nothing Then
					_Empresa_cven_W = TearOff.Empresa_cven
				End If
				Return _Empresa_cven_W
			End Get
		End Property

		Public ReadOnly Property Num_CVen() As WhereParameter 
			Get
				If _Num_CVen_W Is Nothing Then
					_Num_CVen_W = TearOff.Num_CVen
				End If
				Return _Num_CVen_W
			End Get
		End Property

		Public ReadOnly Property Obra_CVen() As WhereParameter 
			Get
				If _Obra_CVen_W Is Nothing Then
					_Obra_CVen_W = TearOff.Obra_CVen
				End If
				Return _Obra_CVen_W
			End Get
		End Property

		Public ReadOnly Property Cliente_CVen() As WhereParameter 
			Get
				If _Cliente_CVen_W Is Nothing Then
					_Cliente_CVen_W = TearOff.Cliente_CVen
				End If
				Return _Cliente_CVen_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Cven() As WhereParameter 
			Get
				If _Tipo_Cven_W Is Nothing Then
					_Tipo_Cven_W = TearOff.Tipo_Cven
				End If
				Return _Tipo_Cven_W
			End Get
		End Property

		Public ReadOnly Property PorcTitular_Cven() As WhereParameter 
			Get
				If _PorcTitular_Cven_W Is Nothing Then
					_PorcTitular_Cven_W = TearOff.PorcTitular_Cven
				End If
				Return _PorcTitular_Cven_W
			End Get
		End Property

		Public ReadOnly Property EmiteBoleto_CVen() As WhereParameter 
			Get
				If _EmiteBoleto_CVen_W Is Nothing Then
					_EmiteBoleto_CVen_W = TearOff.EmiteBoleto_CVen
				End If
				Return _EmiteBoleto_CVen_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the column properties above. Nothing means no condition has been taken
		''' through the cached path since the last reset.
		''' </summary>
		Private _Empresa_cven_W As WhereParameter = Nothing
		Private _Num_CVen_W As WhereParameter = Nothing
		Private _Obra_CVen_W As WhereParameter = Nothing
		Private _Cliente_CVen_W As WhereParameter = Nothing
		Private _Tipo_Cven_W As WhereParameter = Nothing
		Private _PorcTitular_Cven_W As WhereParameter = Nothing
		Private _EmiteBoleto_CVen_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes every where parameter from the Query, including those
		''' added through TearOff. Both steps are needed: flushing alone would leave cached objects
		''' that are no longer in the query, and clearing alone would leave their conditions active.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_cven_W = Nothing
		_Num_CVen_W = Nothing
		_Obra_CVen_W = Nothing
		_Cliente_CVen_W = Nothing
		_Tipo_Cven_W = Nothing
		_PorcTitular_Cven_W = Nothing
		_EmiteBoleto_CVen_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, built around Me on first access.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same caching pattern as WhereClause, but for aggregate parameters. These are
	''' added to the Query without a QuerySource argument and flushed by AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)				
			Me._entity = entity			
		End Sub
	
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_cven() As AggregateParameter
				Get
					' Each access creates and registers another AggregateParameter for the column.
					' The cached properties of AggregateClause call this only once per reset.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cven, Parameters.Empresa_cven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_CVen() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_CVen, Parameters.Num_CVen)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_CVen() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_CVen, Parameters.Obra_CVen)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cliente_CVen() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cliente_CVen, Parameters.Cliente_CVen)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Cven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Cven, Parameters.Tipo_Cven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTitular_Cven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTitular_Cven, Parameters.PorcTitular_Cven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmiteBoleto_CVen() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmiteBoleto_CVen, Parameters.EmiteBoleto_CVen)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property Empresa_cven() As AggregateParameter 
			Get
				If _Empresa_cven_W Is Nothing Then
					_Empresa_cven_W = TearOff.Empresa_cven
				End If
				Return _Empresa_cven_W
			End Get
		End Property

		Public ReadOnly Property Num_CVen() As AggregateParameter 
			Get
				If _Num_CVen_W Is Nothing Then
					_Num_CVen_W = TearOff.Num_CVen
				End If
				Return _Num_CVen_W
			End Get
		End Property

		Public ReadOnly Property Obra_CVen() As AggregateParameter 
			Get
				If _Obra_CVen_W Is Nothing Then
					_Obra_CVen_W = TearOff.Obra_CVen
				End If
				Return _Obra_CVen_W
			End Get
		End Property

		Public ReadOnly Property Cliente_CVen() As AggregateParameter 
			Get
				If _Cliente_CVen_W Is Nothing Then
					_Cliente_CVen_W = TearOff.Cliente_CVen
				End If
				Return _Cliente_CVen_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Cven() As AggregateParameter 
			Get
				If _Tipo_Cven_W Is Nothing Then
					_Tipo_Cven_W = TearOff.Tipo_Cven
				End If
				Return _Tipo_Cven_W
			End Get
		End Property

		Public ReadOnly Property PorcTitular_Cven() As AggregateParameter 
			Get
				If _PorcTitular_Cven_W Is Nothing Then
					_PorcTitular_Cven_W = TearOff.PorcTitular_Cven
				End If
				Return _PorcTitular_Cven_W
			End Get
		End Property

		Public ReadOnly Property EmiteBoleto_CVen() As AggregateParameter 
			Get
				If _EmiteBoleto_CVen_W Is Nothing Then
					_EmiteBoleto_CVen_W = TearOff.EmiteBoleto_CVen
				End If
				Return _EmiteBoleto_CVen_W
			End Get
		End Property

		Private _Empresa_cven_W As AggregateParameter = Nothing
		Private _Num_CVen_W As AggregateParameter = Nothing
		Private _Obra_CVen_W As AggregateParameter = Nothing
		Private _Cliente_CVen_W As AggregateParameter = Nothing
		Private _Tipo_Cven_W As AggregateParameter = Nothing
		Private _PorcTitular_Cven_W As AggregateParameter = Nothing
		Private _EmiteBoleto_CVen_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes the query's aggregate list, keeping the two in
		''' step as WhereClauseReset does.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_cven_W = Nothing
		_Num_CVen_W = Nothing
		_Obra_CVen_W = Nothing
		_Cliente_CVen_W = Nothing
		_Tipo_Cven_W = Nothing
		_PorcTitular_Cven_W = Nothing
		_EmiteBoleto_CVen_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Built lazily, one per entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT. The column list and the ? placeholders come from the same loop
	''' over cmd.Parameters, so the n-th placeholder binds the n-th appended parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
	Dim cmd As Command = New CommandClass()
	Dim strSQL As New System.Text.StringBuilder
	Dim strParam As New System.Text.StringBuilder
	
	cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
	
		Dim p As Parameter
		' Example with the seven parameters from CreateParameters: strSQL becomes
		' "[Empresa_cven],[Num_CVen],...,[EmiteBoleto_CVen]," and strParam becomes
		' "?,?,?,?,?,?,?,". The ToString(0, Length - 1) calls below drop each trailing comma.
		For Each p In cmd.Parameters
			strSQL.Append("[")
			' Parameter names carry an @ prefix, and removing it gives the column name.
			strSQL.Append(p.Name.Replace("@", ""))
			strSQL.Append("],")
			strParam.Append("?,")
		Next

		' Length - 1 needs at least one parameter in each builder. CreateParameters always appends
		' seven, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource , strSQL.ToString(0,strSQL.Length - 1) , strParam.ToString(0,strParam.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same seven parameters as the insert. The command text comes from the base
	''' GetSQLUpdate, built over this parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Appends only the four key parameters, which are the same four columns GetPrimaryKeyFields
	''' lists. The text is the declarations from CriaDeclaracaoParametros, followed by the DELETE
	''' and the key predicate from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim whereSQL As System.Text.StringBuilder = New System.Text.StringBuilder()

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_cven)
		cmd.Parameters.Append(Parameters.Num_CVen)
		cmd.Parameters.Append(Parameters.Obra_CVen)
		cmd.Parameters.Append(Parameters.Cliente_CVen)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= ("DELETE FROM [" + Me.QuerySource + "] WHERE ") & Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Appends all seven columns in a fixed order. GetInsertCommand takes both its column list and
	''' its placeholder order from this order, so reordering here reorders the INSERT consistently.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
					
		cmd.Parameters.Append(Parameters.Empresa_cven)
		cmd.Parameters.Append(Parameters.Num_CVen)
		cmd.Parameters.Append(Parameters.Obra_CVen)
		cmd.Parameters.Append(Parameters.Cliente_CVen)
		cmd.Parameters.Append(Parameters.Tipo_Cven)
		cmd.Parameters.Append(Parameters.PorcTitular_Cven)
		cmd.Parameters.Append(Parameters.EmiteBoleto_CVen)
	End Sub

	''' <summary>
	''' The four key columns. The same four are the parameters of the delete command and of
	''' LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){ "Cliente_CVen","Empresa_cven","Num_CVen","Obra_CVen"}	
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access, passing the @-prefixed name, a type
	''' and a size. With the @ removed, the names double as column names in GetInsertCommand and
	''' AddJoinCondition.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_cven() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cven", SqlDbType.SmallInt, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Num_CVen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_CVen", SqlDbType.Int, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_CVen() As Parameter
			Get
				' Size 5 is the only non-zero size among the SqlDbType parameters here.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_CVen", SqlDbType.VarChar, 5) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Cliente_CVen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cliente_CVen", SqlDbType.Int, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_Cven() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Cven", SqlDbType.TinyInt, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property PorcTitular_Cven() As Parameter
			Get
				' Built from an ADO DataTypeEnum and two numeric arguments, unlike the other
				' parameters, which pass a SqlDbType and one size.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcTitular_Cven", DataTypeEnum.adDouble, 18, 6) 
			End Get
		End Property
		
		Public Shared ReadOnly Property EmiteBoleto_CVen() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmiteBoleto_CVen", SqlDbType.Bit, 0) 
			End Get
		End Property
		
	End Class		
	#End Region	

	''' <summary>
	''' Holds one Field reference per column for each entity, passed to GetField by every typed and
	''' string accessor. Nothing in this class assigns the slots.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_cven As Field 
			Get
				Return _Empresa_cven
			End Get
			Set
				_Empresa_cven = Value
			End Set
		End Property
		Private _Empresa_cven As Field

		Public Property Num_CVen As Field 
			Get
				Return _Num_CVen
			End Get
			Set
				_Num_CVen = Value
			End Set
		End Property
		Private _Num_CVen As Field

		Public Property Obra_CVen As Field 
			Get
				Return _Obra_CVen
			End Get
			Set
				_Obra_CVen = Value
			End Set
		End Property
		Private _Obra_CVen As Field

		Public Property Cliente_CVen As Field 
			Get
				Return _Cliente_CVen
			End Get
			Set
				_Cliente_CVen = Value
			End Set
		End Property
		Private _Cliente_CVen As Field

		Public Property Tipo_Cven As Field 
			Get
				Return _Tipo_Cven
			End Get
			Set
				_Tipo_Cven = Value
			End Set
		End Property
		Private _Tipo_Cven As Field

		Public Property PorcTitular_Cven As Field 
			Get
				Return _PorcTitular_Cven
			End Get
			Set
				_PorcTitular_Cven = Value
			End Set
		End Property
		Private _PorcTitular_Cven As Field

		Public Property EmiteBoleto_CVen As Field 
			Get
				Return _EmiteBoleto_CVen
			End Get
			Set
				_EmiteBoleto_CVen = Value
			End Set
		End Property
		Private _EmiteBoleto_CVen As Field

	End Class
	
	''' <summary>
	''' One MyFields instance per entity.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward,
	''' clamping out-of-range values. With no rows loaded, any Index of zero or more takes the first
	''' branch and only Rewind runs, because a loop from 0 to -2 has no iterations.
	''' </summary>
	Public Sub Item(Index As Integer)

		' Example with 3 rows: an Index of 3 or more runs two MoveNext calls from the first row,
		' leaving the cursor on the last row. An Index of 0 or less leaves it on the first row. An
		' Index of 2 lands on the third row.
		If Index >= Me.RowCount Then
			Me.Rewind()

			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

			Return
		ElseIf Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()

		' Each call restarts from Rewind, so reaching row Index always costs Index MoveNext calls.
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub

	''' <summary>
	''' Wraps one JoinParameter from the query's join list. The column properties cache
	''' JoinConditions obtained through TearOff, and AddJoinCondition links a column of another join
	''' alias to this join.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes the name through to the JoinParameter unchanged.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's dictionary and the cached conditions together, so no cached
		''' property returns a condition that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_cven_J = Nothing
			_Num_CVen_J = Nothing
			_Obra_CVen_J = Nothing
			_Cliente_CVen_J = Nothing
			_Tipo_Cven_J = Nothing
			_PorcTitular_Cven_J = Nothing
			_EmiteBoleto_CVen_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As  JoinCondition

			Dim         FromColumn    As String
			Dim         jc            As JoinCondition

			If FromJoinClause Is Nothing Then
				FromColumn = ColumnParameter.Name.Replace("@","")
			Else
				FromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If


			' This key check prevents duplicate conditions on the same source column. The
			' bare-name form is the same string that TearOffJoinParameter looks up.
			If _joinparameter.JoinConditions.ContainsKey(FromColumn) Then
				jc = _joinparameter.JoinConditions(FromColumn)
			Else
				jc = new JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc

		End Function


		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy.Item builds a new JoinClause on each call, so
		''' this cache lasts only as long as the caller keeps the wrapper. The dictionary lookup in
		''' TearOff still returns an existing condition.
		''' </summary>
		Public ReadOnly Property Empresa_cven() As JoinCondition
			Get
				If _Empresa_cven_J Is Nothing Then
					_Empresa_cven_J = TearOff.Empresa_cven
				End If
				Return _Empresa_cven_J
			End Get
		End Property

		Public ReadOnly Property Num_CVen() As JoinCondition
			Get
				If _Num_CVen_J Is Nothing Then
					_Num_CVen_J = TearOff.Num_CVen
				End If
				Return _Num_CVen_J
			End Get
		End Property

		Public ReadOnly Property Obra_CVen() As JoinCondition
			Get
				If _Obra_CVen_J Is Nothing Then
					_Obra_CVen_J = TearOff.Obra_CVen
				End If
				Return _Obra_CVen_J
			End Get
		End Property

		Public ReadOnly Property Cliente_CVen() As JoinCondition
			Get
				If _Cliente_CVen_J Is Nothing Then
					_Cliente_CVen_J = TearOff.Cliente_CVen
				End If
				Return _Cliente_CVen_J
			End Get
		End Property

		Public ReadOnly Property Tipo_Cven() As JoinCondition
			Get
				If _Tipo_Cven_J Is Nothing Then
					_Tipo_Cven_J = TearOff.Tipo_Cven
				End If
				Return _Tipo_Cven_J
			End Get
		End Property

		Public ReadOnly Property PorcTitular_Cven() As JoinCondition
			Get
				If _PorcTitular_Cven_J Is Nothing Then
					_PorcTitular_Cven_J = TearOff.PorcTitular_Cven
				End If
				Return _PorcTitular_Cven_J
			End Get
		End Property

		Public ReadOnly Property EmiteBoleto_CVen() As JoinCondition
			Get
				If _EmiteBoleto_CVen_J Is Nothing Then
					_EmiteBoleto_CVen_J = TearOff.EmiteBoleto_CVen
				End If
				Return _EmiteBoleto_CVen_J
			End Get
		End Property

		''' <summary>
		''' Finds or creates the condition for a column in the JoinParameter's dictionary, keyed by
		''' the bare column name. A new condition uses the Equal operand and passes VendaClientes as
		''' the last constructor argument.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_cven() As JoinCondition
			Get
				Dim where As JoinCondition
				' Reuses an existing condition instead of adding a second one for the same column.
				If Me._clause.JoinConditions.ContainsKey("Empresa_cven") then
					where = Me._clause.JoinConditions("Empresa_cven")
				Else
					where = new JoinCondition(ColumnNames.Empresa_cven, Parameters.Empresa_cven, "", WhereParameter.Operand.Equal, False, Nothing, "VendaClientes")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_CVen() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Num_CVen") then
					where = Me._clause.JoinConditions("Num_CVen")
				Else
					where = new JoinCondition(ColumnNames.Num_CVen, Parameters.Num_CVen, "", WhereParameter.Operand.Equal, False, Nothing, "VendaClientes")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_CVen() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Obra_CVen") then
					where = Me._clause.JoinConditions("Obra_CVen")
				Else
					where = new JoinCondition(ColumnNames.Obra_CVen, Parameters.Obra_CVen, "", WhereParameter.Operand.Equal, False, Nothing, "VendaClientes")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Cliente_CVen() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Cliente_CVen") then
					where = Me._clause.JoinConditions("Cliente_CVen")
				Else
					where = new JoinCondition(ColumnNames.Cliente_CVen, Parameters.Cliente_CVen, "", WhereParameter.Operand.Equal, False, Nothing, "VendaClientes")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_Cven() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Tipo_Cven") then
					where = Me._clause.JoinConditions("Tipo_Cven")
				Else
					where = new JoinCondition(ColumnNames.Tipo_Cven, Parameters.Tipo_Cven, "", WhereParameter.Operand.Equal, False, Nothing, "VendaClientes")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcTitular_Cven() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("PorcTitular_Cven") then
					where = Me._clause.JoinConditions("PorcTitular_Cven")
				Else
					where = new JoinCondition(ColumnNames.PorcTitular_Cven, Parameters.PorcTitular_Cven, "", WhereParameter.Operand.Equal, False, Nothing, "VendaClientes")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmiteBoleto_CVen() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("EmiteBoleto_CVen") then
					where = Me._clause.JoinConditions("EmiteBoleto_CVen")
				Else
					where = new JoinCondition(ColumnNames.EmiteBoleto_CVen, Parameters.EmiteBoleto_CVen, "", WhereParameter.Operand.Equal, False, Nothing, "VendaClientes")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		
		Private _Empresa_cven_J As JoinCondition = Nothing
		Private _Num_CVen_J As JoinCondition = Nothing
		Private _Obra_CVen_J As JoinCondition = Nothing
		Private _Cliente_CVen_J As JoinCondition = Nothing
		Private _Tipo_Cven_J As JoinCondition = Nothing
		Private _PorcTitular_Cven_J As JoinCondition = Nothing
		Private _EmiteBoleto_CVen_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The join list handed to the Query. The indexer wraps a stored JoinParameter in a new
	''' JoinClause on each call and returns Nothing for an unknown alias instead of throwing.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				End if
				Return Nothing
			End Get
		End Property

	End Class

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The first access creates the proxy and registers it with Query.SetJoins. Later accesses
	''' return the same instance, so SetJoins runs only once per entity.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = new JoinsProxy()
					Me.Query.SetJoins(_joins)
				End If
				Return _joins
			End Get
	End Property

	''' <summary>
	''' The single validation entry used by AddNew, Insert and Alter. It delegates to
	''' ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados (ByVal objVendaClientesInfo As VendaClientesInfo)

		Try

			ValidaDadosNotNull(objVendaClientesInfo)
		Catch ex As Exception
			' Throw without an argument rethrows the same exception and keeps its stack trace.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Cliente_CVen As Integer, ByVal Empresa_cven As Short, ByVal Num_CVen As Integer, ByVal Obra_CVen As String)

	End Sub

	''' <summary>
	''' Collects the names of required columns that are Nothing into a comma-terminated list and
	''' throws ExceptionValoresInvalidos with it. Only Obra_CVen is checked, and an empty string is
	''' not Nothing, so it passes. With Obra_CVen = Nothing, the list is "Obra_CVen,".
	''' </summary>
	Private Sub ValidaDadosNotNull (ByVal objVendaClientesInfo As VendaClientesInfo)

		Dim Problema As String = ""

		Try

			If IsNothing(objVendaClientesInfo.Obra_CVen) Then
				Problema = Problema & "Obra_CVen,"
			End If

			If Problema <> "" Then
				Throw New ExceptionValoresInvalidos("", Problema)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Writes the Info values into the loaded rows, keyed by primary key. With no rows loaded, a
	''' new row is added. Otherwise FindByPrimaryKey searches for the key and a new row is added
	''' only on a miss (EOF), so a matching row is overwritten in place. The values then go to
	''' whichever row is current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVendaClientesInfo As VendaClientesInfo)

		Try

			ValidaDados(objVendaClientesInfo)

			If Me.RowCount = 0 Then
				MyBase.AddNew()
			Else
				    MyBase.FindByPrimaryKey(objVendaClientesInfo)

					If Me.DefaultView.EOF Then
					    MyBase.AddNew()
					End If
			End If

			Me.Empresa_cven = objVendaClientesInfo.Empresa_cven
			Me.Num_CVen = objVendaClientesInfo.Num_CVen
			Me.Obra_CVen = objVendaClientesInfo.Obra_CVen
			Me.Cliente_CVen = objVendaClientesInfo.Cliente_CVen
			Me.Tipo_Cven = objVendaClientesInfo.Tipo_Cven
			' PorcTitular_Cven is the only column whose null state is copied; the other columns
			' are assigned directly through their typed properties.
			If objVendaClientesInfo.IsColumnNull(objVendaClientesInfo.ColumnNames().PorcTitular_Cven) Then
				Me.SetColumnNull(objVendaClientesInfo.ColumnNames().PorcTitular_Cven)
			Else
				Me.PorcTitular_Cven = objVendaClientesInfo.PorcTitular_Cven
			End If
			Me.EmiteBoleto_CVen = objVendaClientesInfo.EmiteBoleto_CVen

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before delegating, so an Info whose Obra_CVen is Nothing never reaches the base
	''' Insert.
	''' </summary>
	Public Sub Insert(ByVal objVendaClientesInfo As VendaClientesInfo)

		Try

			ValidaDados(objVendaClientesInfo)

			MyBase.Insert(objVendaClientesInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Applies the same validation before the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objVendaClientesInfo As VendaClientesInfo)

		Try

			ValidaDados(objVendaClientesInfo)

			MyBase.Alter(objVendaClientesInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info that carries only the four key values and delegates to the Info overload. The
	''' other Info fields keep their defaults.
	''' </summary>
	Public Sub Delete(ByVal Cliente_CVen As Integer, ByVal Empresa_cven As Short, ByVal Num_CVen As Integer, ByVal Obra_CVen As String)

		Try

			ValidaDELETE(Cliente_CVen, Empresa_cven, Num_CVen, Obra_CVen)

			Dim objVendaClientesInfo As VendaClientesInfo = New VendaClientesInfo()
			objVendaClientesInfo.Empresa_cven = Empresa_cven
			objVendaClientesInfo.Num_CVen = Num_CVen
			objVendaClientesInfo.Obra_CVen = Obra_CVen
			objVendaClientesInfo.Cliente_CVen = Cliente_CVen

			Delete(objVendaClientesInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes in the database through the base Delete. If rows are loaded, it then removes the
	''' matching row from the local recordset as well, so the loaded data matches the table.
	''' </summary>
	Public Sub Delete(ByVal objVendaClientesInfo As VendaClientesInfo)

		Dim objVendaClientes As VendaClientes = New VendaClientes()

		Try

			ValidaDELETE (objVendaClientesInfo.Cliente_CVen, objVendaClientesInfo.Empresa_cven, objVendaClientesInfo.Num_CVen, objVendaClientesInfo.Obra_CVen)

			MyBase.Delete(objVendaClientesInfo)

		    If Me.RowCount <> 0 Then

				' Paired with RestaurarPosicaoFiltro, these calls bracket the search and removal
				' below.
				Me.ArmazenarPosicaoEFiltro()

				' The search uses a new Info that carries only the key fields.
				Dim obj As VendaClientesInfo = New VendaClientesInfo()
				obj.Empresa_cven = objVendaClientesInfo.Empresa_cven
				obj.Num_CVen = objVendaClientesInfo.Num_CVen
				obj.Obra_CVen = objVendaClientesInfo.Obra_CVen
				obj.Cliente_CVen = objVendaClientesInfo.Cliente_CVen

				MyBase.FindByPrimaryKey(obj)

				' A miss (EOF) leaves the recordset unchanged. On a hit, only the current row is
				' deleted and its change accepted.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				RestaurarPosicaoFiltro()

		    End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new VendaClientesInfo.
	''' </summary>
	Public Function GetInfoData () As VendaClientesInfo

        Dim obj As VendaClientesInfo = New VendaClientesInfo()
	
		' A recordset with no current row has BOF or EOF true. In that case the returned object
		' keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			obj.Empresa_cven = Me.Empresa_cven
			obj.Num_CVen = Me.Num_CVen
			obj.Obra_CVen = Me.Obra_CVen
			obj.Cliente_CVen = Me.Cliente_CVen
			obj.Tipo_Cven = Me.Tipo_Cven
			' A null PorcTitular_Cven is skipped, leaving the Info default. AddNew applies the
			' same IsColumnNull check in the other direction when it copies an Info back.
			If Not Me.IsColumnNull(VendaClientes.ColumnNames.PorcTitular_Cven) Then
				obj.PorcTitular_Cven = Me.PorcTitular_Cven
			End If
			obj.EmiteBoleto_CVen = Me.EmiteBoleto_CVen
		End If

		Return obj
	End Function

End Class
