' Maps the ParametroGeral table onto a recordset entity built on SqlClientEntity: eight typed
' properties read and write the columns of the current row, and string twins map empty text to a
' NULL column. Rows are loaded by LoadAll or by LoadByPrimaryKey on the three-column key
' IntExtCons_pgr, NumCons_pgr and Parametro_pgr. The insert, update and delete commands all take
' their ADO parameters from the nested Parameters class, so names, types and sizes come from one
' place. Where, Aggregate and Joins lazily build helper objects that register filters, aggregates
' and join conditions on the shared Query object before a load runs. AddNew, Insert and Alter
' check two required text fields first, and Delete also removes the matching row from the loaded
' view.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

Public MustInherit Class _ParametroGeral
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Every SQL string in this class and every where parameter takes the table name from
	''' QuerySource, so this assignment must happen before any load or command is built.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ParametroGeral"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub
	
	''' <summary>
	''' Reads the whole table with no filter or parameters and returns the Boolean that LoadFromSql
	''' gives back.
	''' </summary>
	Public Function LoadAll() As Boolean
	
			Dim parameters As ListDictionary = Nothing
	
			Dim sql As String = "SELECT * FROM " & Me.QuerySource
	
			Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)
	
	End Function
	
	''' <summary>
	''' Loads at most the row matching the composite key and returns LoadFromSql's result; the three
	''' arguments are bound as ADO parameters rather than pasted into the SQL text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal IntExtCons_pgr As System.Byte, ByVal NumCons_pgr As System.Int32,  ByVal Parametro_pgr As System.String) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		
		Dim sqlPkWhere As String = ""		
		' Parameters are added in the order NumCons, Parametro, IntExtCons, which differs from the
		' order GetPrimaryKeyFields lists the key columns in.
		parameters.Add(_ParametroGeral.Parameters.NumCons_pgr, NumCons_pgr)
		parameters.Add(_ParametroGeral.Parameters.Parametro_pgr, Parametro_pgr)
		parameters.Add(_ParametroGeral.Parameters.IntExtCons_pgr, IntExtCons_pgr)
		' CriaDeclaracaoParametros builds a prefix from the parameter list, and the SELECT is
		' appended after it so both run as one command text.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) 
		' At this point sqlPkWhere is still the empty string, so this line ends the text at "WHERE
		' "; the key condition is added only when the SQL is passed on below.
		sql = sql &  "SELECT * FROM [" + QuerySource +  "] WHERE " & sqlPkWhere 

		' GetWherePrimaryKey supplies the condition on the key columns; its text is concatenated
		' onto sql in the return statement.
		sqlPkWhere = Me.GetWherePrimaryKey()
				
		Return MyBase.LoadFromSql(sql & sqlPkWhere, parameters, CommandTypeEnum.adCmdText)
	End Function


	''' <summary>
	''' Holds one ADO field slot per column; each typed property passes its slot and the column name
	''' to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
		
	''' <summary>
	''' Creates the ParametroGeralColumnNames instance on the first call and returns the same
	''' instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ParametroGeralColumnNames
		If  Me.col_ParametroGeralPropertyNames Is Nothing Then
			Me.col_ParametroGeralPropertyNames = New ParametroGeralColumnNames()
		End If
		
		Return col_ParametroGeralPropertyNames
	End Function
	
	Private col_ParametroGeralPropertyNames As ParametroGeralColumnNames
	
	''' <summary>
	''' Gives the same column-name strings as ColumnNames, but as read-only instance properties on a
	''' COM class, so COM callers can reach them through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class ParametroGeralColumnNames

		Public ReadOnly Property NumCons_pgr() As String
			Get
				Return "NumCons_pgr"
			End Get
		End Property

		Public ReadOnly Property Parametro_pgr() As String
			Get
				Return "Parametro_pgr"
			End Get
		End Property

		Public ReadOnly Property Tipo_pgr() As String
			Get
				Return "Tipo_pgr"
			End Get
		End Property

		Public ReadOnly Property Descr_pgr() As String
			Get
				Return "Descr_pgr"
			End Get
		End Property

		Public ReadOnly Property IntExtCons_pgr() As String
			Get
				Return "IntExtCons_pgr"
			End Get
		End Property

		Public ReadOnly Property ConsParam_pgr() As String
			Get
				Return "ConsParam_pgr"
			End Get
		End Property

		Public ReadOnly Property Restrito_pgr() As String
			Get
				Return "Restrito_pgr"
			End Get
		End Property

		Public ReadOnly Property MultiSelecao_pgr() As String
			Get
				Return "MultiSelecao_pgr"
			End Get
		End Property

	End Class

	''' <summary>
	''' Each property calls CriaADODBAParameter on every access. The name is the column name
	''' prefixed with "@", and GetInsertCommand and AddJoinCondition get the column name back by
	''' removing "@", so a new column must follow that pattern.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)  > _
	Public Class Parameters
		
		Public Shared ReadOnly Property NumCons_pgr As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCons_pgr", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Parametro_pgr As UAUADODB.Parameter 
			Get
				' The two VarChar columns carry explicit sizes (130 here, 250 for Descr_pgr); the
				' Int, TinyInt and Bit parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Parametro_pgr", System.Data.SqlDbType.VarChar, 130)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_pgr As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pgr", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descr_pgr As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_pgr", System.Data.SqlDbType.VarChar, 250)
			End Get
		End Property
		
		Public Shared ReadOnly Property IntExtCons_pgr As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_pgr", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ConsParam_pgr As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ConsParam_pgr", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Restrito_pgr As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Restrito_pgr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property MultiSelecao_pgr As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MultiSelecao_pgr", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Constant column names for .NET callers, matching the strings in ParametroGeralColumnNames
	''' and in the property bodies below.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)  > _
	Public Class ColumnNames
		
		Public const NumCons_pgr As String = "NumCons_pgr"
		Public const Parametro_pgr As String = "Parametro_pgr"
		Public const Tipo_pgr As String = "Tipo_pgr"
		Public const Descr_pgr As String = "Descr_pgr"
		Public const IntExtCons_pgr As String = "IntExtCons_pgr"
		Public const ConsParam_pgr As String = "ConsParam_pgr"
		Public const Restrito_pgr As String = "Restrito_pgr"
		Public const MultiSelecao_pgr As String = "MultiSelecao_pgr"

	End Class
	
	''' <summary>
	''' Plain holder with one Field slot per column, used only through the fields member of the
	''' entity.
	''' </summary>
	Private class MyFields
		Private _NumCons_pgr As Field
		Private _Parametro_pgr As Field
		Private _Tipo_pgr As Field
		Private _Descr_pgr As Field
		Private _IntExtCons_pgr As Field
		Private _ConsParam_pgr As Field
		Private _Restrito_pgr As Field
		Private _MultiSelecao_pgr As Field
		
		Public Property NumCons_pgr As UAUADODB.Field
			Get
				return _NumCons_pgr
			End Get
			Set
				_NumCons_pgr = Value
			End Set
		End Property
		
		Public Property Parametro_pgr As UAUADODB.Field
			Get
				return _Parametro_pgr
			End Get
			Set
				_Parametro_pgr = Value
			End Set
		End Property
		
		Public Property Tipo_pgr As UAUADODB.Field
			Get
				return _Tipo_pgr
			End Get
			Set
				_Tipo_pgr = Value
			End Set
		End Property
		
		Public Property Descr_pgr As UAUADODB.Field
			Get
				return _Descr_pgr
			End Get
			Set
				_Descr_pgr = Value
			End Set
		End Property
		
		Public Property IntExtCons_pgr As UAUADODB.Field
			Get
				return _IntExtCons_pgr
			End Get
			Set
				_IntExtCons_pgr = Value
			End Set
		End Property
		
		Public Property ConsParam_pgr As UAUADODB.Field
			Get
				return _ConsParam_pgr
			End Get
			Set
				_ConsParam_pgr = Value
			End Set
		End Property
		
		Public Property Restrito_pgr As UAUADODB.Field
			Get
				return _Restrito_pgr
			End Get
			Set
				_Restrito_pgr = Value
			End Set
		End Property
		
		Public Property MultiSelecao_pgr As UAUADODB.Field
			Get
				return _MultiSelecao_pgr
			End Get
			Set
				_MultiSelecao_pgr = Value
			End Set
		End Property

	End Class
	
	' int
	Public Overridable Property NumCons_pgr As System.Int32 
		Get
			' The SQL int column is exposed as Int32; tinyint columns below use Byte and bit
			' columns use Boolean, with GetX/SetX chosen to match.
			return GetInteger(GetField(Me.fields.NumCons_pgr,"NumCons_pgr"))
		End Get
		Set
			SetInteger(GetField(Me.fields.NumCons_pgr,"NumCons_pgr"), Value)
		End Set
	End Property
	
	'varchar
	Public Overridable Property Parametro_pgr As System.String 
		Get
			return GetString(GetField(Me.fields.Parametro_pgr,"Parametro_pgr"))
		End Get
		Set
			SetString(GetField(Me.fields.Parametro_pgr,"Parametro_pgr"), Value)
		End Set
	End Property
	
	'tinyint
	Public Overridable Property Tipo_pgr As System.Byte 
		Get
			return GetByte(GetField(Me.fields.Tipo_pgr,"Tipo_pgr"))
		End Get
		Set
			SetByte(GetField(Me.fields.Tipo_pgr,"Tipo_pgr"), Value)
		End Set
	End Property
	
	'varchar
	Public Overridable Property Descr_pgr As System.String 
		Get
			return GetString(GetField(Me.fields.Descr_pgr,"Descr_pgr"))
		End Get
		Set
			SetString(GetField(Me.fields.Descr_pgr,"Descr_pgr"), Value)
		End Set
	End Property
	
	'tinyint
	Public Overridable Property IntExtCons_pgr As System.Byte 
		Get
			return GetByte(GetField(Me.fields.IntExtCons_pgr,"IntExtCons_pgr"))
		End Get
		Set
			SetByte(GetField(Me.fields.IntExtCons_pgr,"IntExtCons_pgr"), Value)
		End Set
	End Property
	
	'tinyint
	Public Overridable Property ConsParam_pgr As System.Byte 
		Get
			return GetByte(GetField(Me.fields.ConsParam_pgr,"ConsParam_pgr"))
		End Get
		Set
			SetByte(GetField(Me.fields.ConsParam_pgr,"ConsParam_pgr"), Value)
		End Set
	End Property
	
	'bit
	Public Overridable Property Restrito_pgr As System.Boolean 
		Get
			return GetBoolean(GetField(Me.fields.Restrito_pgr,"Restrito_pgr"))
		End Get
		Set
			SetBoolean(GetField(Me.fields.Restrito_pgr,"Restrito_pgr"), Value)
		End Set
	End Property
	
	'bit
	Public Overridable Property MultiSelecao_pgr As System.Boolean 
		Get
			return GetBoolean(GetField(Me.fields.MultiSelecao_pgr,"MultiSelecao_pgr"))
		End Get
		Set
			SetBoolean(GetField(Me.fields.MultiSelecao_pgr,"MultiSelecao_pgr"), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column: the getter turns a NULL column into String.Empty, and the setter
	''' turns String.Empty into a NULL column. Other text goes through SetIntegerAsString and then
	''' the typed property, so "42" stores 42.
	''' </summary>
	Public Overridable Property s_NumCons_pgr As System.String
		Get
			If Me.IsColumnNull("NumCons_pgr") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.NumCons_pgr,"NumCons_pgr"))
			End If
		End Get
		Set(value As System.String)
			' Only the exact empty string means NULL here; text such as " " goes to the conversion
			' path instead.
			if (String.Empty = value) Then
				Me.SetColumnNull("NumCons_pgr")
			Else
				Me.NumCons_pgr = SetIntegerAsString(value)
			End If
		End Set
	End Property
	 
	''' <summary>
	''' For the varchar columns the string view still maps empty text to NULL, so an empty string
	''' cannot be stored through s_Parametro_pgr or s_Descr_pgr.
	''' </summary>
	Public Overridable Property s_Parametro_pgr As System.String
		Get
			If Me.IsColumnNull("Parametro_pgr") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.Parametro_pgr,"Parametro_pgr"))
			End If
		End Get
		Set(value As System.String)
			if (String.Empty = value) Then
				Me.SetColumnNull("Parametro_pgr")
			Else
				Me.Parametro_pgr = SetStringAsString(value)
			End If
		End Set
	End Property
	 
	Public Overridable Property s_Tipo_pgr As System.String
		Get
			If Me.IsColumnNull("Tipo_pgr") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.Tipo_pgr,"Tipo_pgr"))
			End If
		End Get
		Set(value As System.String)
			if (String.Empty = value) Then
				Me.SetColumnNull("Tipo_pgr")
			Else
				Me.Tipo_pgr = SetByteAsString(value)
			End If
		End Set
	End Property
	 
	Public Overridable Property s_Descr_pgr As System.String
		Get
			If Me.IsColumnNull("Descr_pgr") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.Descr_pgr,"Descr_pgr"))
			End If
		End Get
		Set(value As System.String)
			if (String.Empty = value) Then
				Me.SetColumnNull("Descr_pgr")
			Else
				Me.Descr_pgr = SetStringAsString(value)
			End If
		End Set
	End Property
	 
	Public Overridable Property s_IntExtCons_pgr As System.String
		Get
			If Me.IsColumnNull("IntExtCons_pgr") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.IntExtCons_pgr,"IntExtCons_pgr"))
			End If
		End Get
		Set(value As System.String)
			if (String.Empty = value) Then
				Me.SetColumnNull("IntExtCons_pgr")
			Else
				Me.IntExtCons_pgr = SetByteAsString(value)
			End If
		End Set
	End Property
	 
	Public Overridable Property s_ConsParam_pgr As System.String
		Get
			If Me.IsColumnNull("ConsParam_pgr") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.ConsParam_pgr,"ConsParam_pgr"))
			End If
		End Get
		Set(value As System.String)
			if (String.Empty = value) Then
				Me.SetColumnNull("ConsParam_pgr")
			Else
				Me.ConsParam_pgr = SetByteAsString(value)
			End If
		End Set
	End Property
	 
	''' <summary>
	''' Bit columns use GetBooleanAsString and SetBooleanAsString for the text form; an empty string
	''' still clears the column to NULL.
	''' </summary>
	Public Overridable Property s_Restrito_pgr As System.String
		Get
			If Me.IsColumnNull("Restrito_pgr") Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(Me.fields.Restrito_pgr,"Restrito_pgr"))
			End If
		End Get
		Set(value As System.String)
			if (String.Empty = value) Then
				Me.SetColumnNull("Restrito_pgr")
			Else
				Me.Restrito_pgr = SetBooleanAsString(value)
			End If
		End Set
	End Property
	 
	Public Overridable Property s_MultiSelecao_pgr As System.String
		Get
			If Me.IsColumnNull("MultiSelecao_pgr") Then
				Return String.Empty
			Else
				Return GetBooleanAsString(GetField(Me.fields.MultiSelecao_pgr,"MultiSelecao_pgr"))
			End If
		End Get
		Set(value As System.String)
			if (String.Empty = value) Then
				Me.SetColumnNull("MultiSelecao_pgr")
			Else
				Me.MultiSelecao_pgr = SetBooleanAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created on first access and kept for the life of the entity, so conditions added through it
	''' stay on Query until WhereClauseReset is called.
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
	''' Created on first access and kept, in the same way as Where, until AggregateClauseReset
	''' clears its cached parameters.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property


	''' <summary>
	''' Each column property caches the WhereParameter it first obtains from TearOff, so repeated
	''' reads of Where.Tipo_pgr register one condition on Query, not one per read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)  > _
	Public Class WhereClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The TearOff object is created once per WhereClause; unlike the cached properties,
		''' reading one of its column properties adds a new condition every time.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumCons_pgr() As WhereParameter
			Get
				If _NumCons_pgr_W Is Nothing Then
					_NumCons_pgr_W = TearOff.NumCons_pgr			
				End If
				Return _NumCons_pgr_W
			End Get
		End Property

		Public ReadOnly Property Parametro_pgr() As WhereParameter
			Get
				If _Parametro_pgr_W Is Nothing Then
					_Parametro_pgr_W = TearOff.Parametro_pgr			
				End If
				Return _Parametro_pgr_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pgr() As WhereParameter
			Get
				If _Tipo_pgr_W Is Nothing Then
					_Tipo_pgr_W = TearOff.Tipo_pgr			
				End If
				Return _Tipo_pgr_W
			End Get
		End Property

		Public ReadOnly Property Descr_pgr() As WhereParameter
			Get
				If _Descr_pgr_W Is Nothing Then
					_Descr_pgr_W = TearOff.Descr_pgr			
				End If
				Return _Descr_pgr_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_pgr() As WhereParameter
			Get
				If _IntExtCons_pgr_W Is Nothing Then
					_IntExtCons_pgr_W = TearOff.IntExtCons_pgr			
				End If
				Return _IntExtCons_pgr_W
			End Get
		End Property

		Public ReadOnly Property ConsParam_pgr() As WhereParameter
			Get
				If _ConsParam_pgr_W Is Nothing Then
					_ConsParam_pgr_W = TearOff.ConsParam_pgr			
				End If
				Return _ConsParam_pgr_W
			End Get
		End Property

		Public ReadOnly Property Restrito_pgr() As WhereParameter
			Get
				If _Restrito_pgr_W Is Nothing Then
					_Restrito_pgr_W = TearOff.Restrito_pgr			
				End If
				Return _Restrito_pgr_W
			End Get
		End Property

		Public ReadOnly Property MultiSelecao_pgr() As WhereParameter
			Get
				If _MultiSelecao_pgr_W Is Nothing Then
					_MultiSelecao_pgr_W = TearOff.MultiSelecao_pgr			
				End If
				Return _MultiSelecao_pgr_W
			End Get
		End Property


		Private _NumCons_pgr_W As WhereParameter = Nothing
		Private _Parametro_pgr_W As WhereParameter = Nothing
		Private _Tipo_pgr_W As WhereParameter = Nothing
		Private _Descr_pgr_W As WhereParameter = Nothing
		Private _IntExtCons_pgr_W As WhereParameter = Nothing
		Private _ConsParam_pgr_W As WhereParameter = Nothing
		Private _Restrito_pgr_W As WhereParameter = Nothing
		Private _MultiSelecao_pgr_W As WhereParameter = Nothing
		
		''' <summary>
		''' Clearing the cached fields and flushing Query go together: if only the cache were
		''' cleared, new conditions would pile up next to the old ones, and if only Query were
		''' flushed, the cached fields would point at parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCons_pgr_W = Nothing
			_Parametro_pgr_W = Nothing
			_Tipo_pgr_W = Nothing
			_Descr_pgr_W = Nothing
			_IntExtCons_pgr_W = Nothing
			_ConsParam_pgr_W = Nothing
			_Restrito_pgr_W = Nothing
			_MultiSelecao_pgr_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Each property builds a new equality WhereParameter for its column, registers it on the
		''' entity's Query under QuerySource, and returns it so the caller can set its value or
		''' operand.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)  > _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCons_pgr() As WhereParameter
				Get
					' Operand.Equal is only the starting operand; the returned object is the one
					' stored on Query, so changes the caller makes to it reach the query.
					Dim where As WhereParameter = New WhereParameter( "NumCons_pgr", Parameters.NumCons_pgr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Parametro_pgr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter( "Parametro_pgr", Parameters.Parametro_pgr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_pgr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter( "Tipo_pgr", Parameters.Tipo_pgr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_pgr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter( "Descr_pgr", Parameters.Descr_pgr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_pgr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter( "IntExtCons_pgr", Parameters.IntExtCons_pgr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsParam_pgr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter( "ConsParam_pgr", Parameters.ConsParam_pgr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Restrito_pgr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter( "Restrito_pgr", Parameters.Restrito_pgr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MultiSelecao_pgr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter( "MultiSelecao_pgr", Parameters.MultiSelecao_pgr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		
			Private _clause as WhereClause
		End Class
	End Class
	
	''' <summary>
	''' Works like WhereClause, but registers AggregateParameter objects on Query and caches one per
	''' column until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)  > _
	Public Class AggregateClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			_entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumCons_pgr() As AggregateParameter
			Get
				If _NumCons_pgr_W Is Nothing Then
					_NumCons_pgr_W = TearOff.NumCons_pgr
				End If
				Return _NumCons_pgr_W
			End Get
		End Property

		Public ReadOnly Property Parametro_pgr() As AggregateParameter
			Get
				If _Parametro_pgr_W Is Nothing Then
					_Parametro_pgr_W = TearOff.Parametro_pgr
				End If
				Return _Parametro_pgr_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pgr() As AggregateParameter
			Get
				If _Tipo_pgr_W Is Nothing Then
					_Tipo_pgr_W = TearOff.Tipo_pgr
				End If
				Return _Tipo_pgr_W
			End Get
		End Property

		Public ReadOnly Property Descr_pgr() As AggregateParameter
			Get
				If _Descr_pgr_W Is Nothing Then
					_Descr_pgr_W = TearOff.Descr_pgr
				End If
				Return _Descr_pgr_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_pgr() As AggregateParameter
			Get
				If _IntExtCons_pgr_W Is Nothing Then
					_IntExtCons_pgr_W = TearOff.IntExtCons_pgr
				End If
				Return _IntExtCons_pgr_W
			End Get
		End Property

		Public ReadOnly Property ConsParam_pgr() As AggregateParameter
			Get
				If _ConsParam_pgr_W Is Nothing Then
					_ConsParam_pgr_W = TearOff.ConsParam_pgr
				End If
				Return _ConsParam_pgr_W
			End Get
		End Property

		Public ReadOnly Property Restrito_pgr() As AggregateParameter
			Get
				If _Restrito_pgr_W Is Nothing Then
					_Restrito_pgr_W = TearOff.Restrito_pgr
				End If
				Return _Restrito_pgr_W
			End Get
		End Property

		Public ReadOnly Property MultiSelecao_pgr() As AggregateParameter
			Get
				If _MultiSelecao_pgr_W Is Nothing Then
					_MultiSelecao_pgr_W = TearOff.MultiSelecao_pgr
				End If
				Return _MultiSelecao_pgr_W
			End Get
		End Property


		Private _NumCons_pgr_W As AggregateParameter = Nothing
		Private _Parametro_pgr_W As AggregateParameter = Nothing
		Private _Tipo_pgr_W As AggregateParameter = Nothing
		Private _Descr_pgr_W As AggregateParameter = Nothing
		Private _IntExtCons_pgr_W As AggregateParameter = Nothing
		Private _ConsParam_pgr_W As AggregateParameter = Nothing
		Private _Restrito_pgr_W As AggregateParameter = Nothing
		Private _MultiSelecao_pgr_W As AggregateParameter = Nothing
		
		''' <summary>
		''' Drops the cached aggregate parameters and flushes them from Query, so the next access to
		''' a column property creates and registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCons_pgr_W = Nothing
		_Parametro_pgr_W = Nothing
		_Tipo_pgr_W = Nothing
		_Descr_pgr_W = Nothing
		_IntExtCons_pgr_W = Nothing
		_ConsParam_pgr_W = Nothing
		_Restrito_pgr_W = Nothing
		_MultiSelecao_pgr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(false)  > _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumCons_pgr() As AggregateParameter
				Get
					' Each read adds a new AggregateParameter for the column to Query; the cached
					' properties in AggregateClause stop repeated reads from adding duplicates.
					Dim where As AggregateParameter = New AggregateParameter( "NumCons_pgr", Parameters.NumCons_pgr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Parametro_pgr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter( "Parametro_pgr", Parameters.Parametro_pgr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_pgr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter( "Tipo_pgr", Parameters.Tipo_pgr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_pgr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter( "Descr_pgr", Parameters.Descr_pgr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_pgr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter( "IntExtCons_pgr", Parameters.IntExtCons_pgr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsParam_pgr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter( "ConsParam_pgr", Parameters.ConsParam_pgr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Restrito_pgr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter( "Restrito_pgr", Parameters.Restrito_pgr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MultiSelecao_pgr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter( "MultiSelecao_pgr", Parameters.MultiSelecao_pgr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class
	
	
	''' <summary>
	''' Builds a parameterised INSERT over all eight columns in the order CreateParameters appends
	''' them, with one "?" placeholder per parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim props As StringBuilder = new StringBuilder
		Dim values As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		
		Dim p As Parameter
		
		' For each parameter the "@" prefix is removed to get the bracketed column name, so
		' "@Tipo_pgr" becomes "[Tipo_pgr],"; every item ends with a comma.
		For Each p In cmd.Parameters
			
			props.Append("[")
			props.Append(p.Name.Replace("@", ""))
			props.Append("],")
			
			values.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma from both lists. This relies on at
		' least one parameter being present, which CreateParameters ensures with its eight
		' appends.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, props.ToString(0, props.Length - 1), values.ToString(0, values.Length - 1) )
		
		Return cmd
	End Function
	
	''' <summary>
	''' Sends all eight parameters, in CreateParameters order, to GetSqlUpdate, which builds the
	''' UPDATE text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = Nothing
		
		cmd = New Command()	
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSqlUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Only the three key parameters are appended, in the same order LoadByPrimaryKey uses, because
	''' the DELETE filters on the key alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumCons_pgr)
		cmd.Parameters.Append(Parameters.Parametro_pgr)
		cmd.Parameters.Append(Parameters.IntExtCons_pgr)
		
		' The parameter declaration prefix comes first, and the DELETE text is then appended to it
		' so both run as one command.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
				
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd
	End Function
	
	''' <summary>
	''' The single place that fixes the column order for insert and update; placeholders and column
	''' names in GetInsertCommand follow the order used here.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		
		cmd.Parameters.Append(Parameters.NumCons_pgr)
		cmd.Parameters.Append(Parameters.Parametro_pgr)
		cmd.Parameters.Append(Parameters.Tipo_pgr)
		cmd.Parameters.Append(Parameters.Descr_pgr)
		cmd.Parameters.Append(Parameters.IntExtCons_pgr)
		cmd.Parameters.Append(Parameters.ConsParam_pgr)
		cmd.Parameters.Append(Parameters.Restrito_pgr)
		cmd.Parameters.Append(Parameters.MultiSelecao_pgr)
	End Sub
	
	''' <summary>
	''' The composite key has three columns; NumCons_pgr, Parametro_pgr and IntExtCons_pgr are also
	''' the fields that Delete copies into the lookup object.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "IntExtCons_pgr","NumCons_pgr","Parametro_pgr" }
	end Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For Index 3
	''' it calls MoveNext three times and lands on the fourth row. An Index at or past RowCount
	''' steps over every row and leaves the cursor on the last row. Zero or a negative Index stays
	''' on the first row.
	''' </summary>
	Public Sub [Item](  Index as Integer)

		' This branch also covers an empty recordset: with RowCount 0 and Index 0 the loop below
		' runs from 0 to -2, so no step is taken and the cursor only rewinds.
		If (Index >= Me.RowCount) Then

			Me.Rewind()

		  	Dim j As Integer

		  	' The loop makes RowCount - 1 calls to MoveNext. With 5 rows it makes 4 calls and
		  	' stops on the fifth row.
		  	For j = 0 To Me.RowCount-2			
		 		Me.MoveNext()
		  	Next 	          
			
		  	Return
		End If
        
		If Index <= 0 Then 'go beginof file
		  Me.Rewind()
		  Return
		End If

		Me.Rewind()

		Dim i As Integer
		
		' The loop makes Index calls to MoveNext after the rewind. Index 2 gives two moves and
		' lands on the third row.
		For i = 0 To Index-1		 	
		 	Me.MoveNext()
		Next
		  
	End Sub

	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only once; later reads return the same
	''' list that Query already holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			if _joins  is nothing Then
				_joins  = new JoinsProxy()
				Me.Query.SetJoins(_joins )
			End If
			Return _joins 
		End Get
	End Property
  
	''' <summary>
	''' A list of join parameters keyed by joined alias, with a typed indexer that returns a
	''' JoinClause for the alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)  > _
	Public class JoinsProxy	
		Inherits ListJoinsParameter
	
		Default Public ReadOnly Property [Item] (ByVal JoinedAlias As String) As JoinClause
	  	Get           
			' An unknown alias returns Nothing instead of raising. A known alias is wrapped in a
			' new JoinClause on each lookup, so that wrapper's cached condition fields start out
			' empty.
			If (Me.Contains(JoinedAlias)) Then
				Return new JoinClause(MyBase.Item(JoinedAlias))
			End If
	    		Return Nothing
	  	End Get
		End Property
	End Class

	''' <summary>
	''' Wraps one JoinParameter and gives typed access to its join conditions and to the columns
	''' taken from the joined table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)  > _
	Public Class JoinClause
	
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
		   Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Clears the conditions on the JoinParameter and also the cached condition fields;
		''' otherwise the cached fields would keep returning conditions that are no longer in the
		''' list.
		''' </summary>
		Protected Sub ClearJoinConditions()
		  Me._joinparameter.JoinConditions.Clear()
		  Me._NumCons_pgr_J = Nothing
		  Me._Parametro_pgr_J = Nothing
		  Me._Tipo_pgr_J = Nothing
		  Me._Descr_pgr_J = Nothing
		  Me._IntExtCons_pgr_J = Nothing
		  Me._ConsParam_pgr_J = Nothing
		  Me._Restrito_pgr_J = Nothing
		  Me._MultiSelecao_pgr_J = Nothing
		End Sub
	
		''' <summary>
		''' Returns the condition stored under a key built from the column, and creates and adds it
		''' only if it is not there yet.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand=WhereParameter.Operand.Equal) As JoinCondition 
			Dim JCondition As JoinCondition
			Dim Key As String
	
			' With no source clause the key is the bare column name. With one it is qualified by
			' that clause's alias, so alias P and "@Tipo_pgr" give "[P].[Tipo_pgr]".
			if FromJoinClause Is Nothing Then
				Key = ColumnParameter.Name.Replace("@", "")
			else
				Key = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
			End If
	
			' For a key that already exists, the stored condition is returned unchanged and the
			' Operand argument is ignored.
			If (Me._joinparameter.JoinConditions.ContainsKey(Key)) Then
				JCondition = Me._joinparameter.JoinConditions(Key)
			Else
				JCondition = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JCondition)
			End If
	
			Return JCondition
		End Function
	
		''' <summary>
		''' Cached per JoinClause. The TearOff looks up existing conditions by column name, so even
		''' a new wrapper returns the condition already stored for that column.
		''' </summary>
		Public ReadOnly Property NumCons_pgr() As JoinCondition
			Get
				If _NumCons_pgr_J Is Nothing Then
					_NumCons_pgr_J = TearOff.NumCons_pgr
				End If
				Return _NumCons_pgr_J
			End Get
		End Property

		Public ReadOnly Property Parametro_pgr() As JoinCondition
			Get
				If _Parametro_pgr_J Is Nothing Then
					_Parametro_pgr_J = TearOff.Parametro_pgr
				End If
				Return _Parametro_pgr_J
			End Get
		End Property

		Public ReadOnly Property Tipo_pgr() As JoinCondition
			Get
				If _Tipo_pgr_J Is Nothing Then
					_Tipo_pgr_J = TearOff.Tipo_pgr
				End If
				Return _Tipo_pgr_J
			End Get
		End Property

		Public ReadOnly Property Descr_pgr() As JoinCondition
			Get
				If _Descr_pgr_J Is Nothing Then
					_Descr_pgr_J = TearOff.Descr_pgr
				End If
				Return _Descr_pgr_J
			End Get
		End Property

		Public ReadOnly Property IntExtCons_pgr() As JoinCondition
			Get
				If _IntExtCons_pgr_J Is Nothing Then
					_IntExtCons_pgr_J = TearOff.IntExtCons_pgr
				End If
				Return _IntExtCons_pgr_J
			End Get
		End Property

		Public ReadOnly Property ConsParam_pgr() As JoinCondition
			Get
				If _ConsParam_pgr_J Is Nothing Then
					_ConsParam_pgr_J = TearOff.ConsParam_pgr
				End If
				Return _ConsParam_pgr_J
			End Get
		End Property

		Public ReadOnly Property Restrito_pgr() As JoinCondition
			Get
				If _Restrito_pgr_J Is Nothing Then
					_Restrito_pgr_J = TearOff.Restrito_pgr
				End If
				Return _Restrito_pgr_J
			End Get
		End Property

		Public ReadOnly Property MultiSelecao_pgr() As JoinCondition
			Get
				If _MultiSelecao_pgr_J Is Nothing Then
					_MultiSelecao_pgr_J = TearOff.MultiSelecao_pgr
				End If
				Return _MultiSelecao_pgr_J
			End Get
		End Property

		Private _NumCons_pgr_J As JoinCondition = Nothing
		Private _Parametro_pgr_J As JoinCondition = Nothing
		Private _Tipo_pgr_J As JoinCondition = Nothing
		Private _Descr_pgr_J As JoinCondition = Nothing
		Private _IntExtCons_pgr_J As JoinCondition = Nothing
		Private _ConsParam_pgr_J As JoinCondition = Nothing
		Private _Restrito_pgr_J As JoinCondition = Nothing
		Private _MultiSelecao_pgr_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
				
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Each property returns the condition stored under its column name, or creates an equality
		''' condition for it, adds it to the JoinParameter and returns it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)  > _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
					
			Public ReadOnly Property NumCons_pgr() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("NumCons_pgr") Then
						where = _clause.JoinConditions("NumCons_pgr")
					Else
						' Unlike AddJoinCondition, which passes Nothing here, these conditions
						' pass the literal "ParametroGeral" as the last argument, the same text
						' the constructor puts in QuerySource.
						where = New JoinCondition( "NumCons_pgr", Parameters.NumCons_pgr, "",WhereParameter.Operand.Equal, false, nothing, "ParametroGeral")
						Me._clause.AddJoinCondition(where)
				 	End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property Parametro_pgr() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("Parametro_pgr") Then
						where = _clause.JoinConditions("Parametro_pgr")
					Else
						where = New JoinCondition( "Parametro_pgr", Parameters.Parametro_pgr, "",WhereParameter.Operand.Equal, false, nothing, "ParametroGeral")
						Me._clause.AddJoinCondition(where)
				 	End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_pgr() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("Tipo_pgr") Then
						where = _clause.JoinConditions("Tipo_pgr")
					Else
						where = New JoinCondition( "Tipo_pgr", Parameters.Tipo_pgr, "",WhereParameter.Operand.Equal, false, nothing, "ParametroGeral")
						Me._clause.AddJoinCondition(where)
				 	End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_pgr() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("Descr_pgr") Then
						where = _clause.JoinConditions("Descr_pgr")
					Else
						where = New JoinCondition( "Descr_pgr", Parameters.Descr_pgr, "",WhereParameter.Operand.Equal, false, nothing, "ParametroGeral")
						Me._clause.AddJoinCondition(where)
				 	End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_pgr() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("IntExtCons_pgr") Then
						where = _clause.JoinConditions("IntExtCons_pgr")
					Else
						where = New JoinCondition( "IntExtCons_pgr", Parameters.IntExtCons_pgr, "",WhereParameter.Operand.Equal, false, nothing, "ParametroGeral")
						Me._clause.AddJoinCondition(where)
				 	End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsParam_pgr() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("ConsParam_pgr") Then
						where = _clause.JoinConditions("ConsParam_pgr")
					Else
						where = New JoinCondition( "ConsParam_pgr", Parameters.ConsParam_pgr, "",WhereParameter.Operand.Equal, false, nothing, "ParametroGeral")
						Me._clause.AddJoinCondition(where)
				 	End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property Restrito_pgr() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("Restrito_pgr") Then
						where = _clause.JoinConditions("Restrito_pgr")
					Else
						where = New JoinCondition( "Restrito_pgr", Parameters.Restrito_pgr, "",WhereParameter.Operand.Equal, false, nothing, "ParametroGeral")
						Me._clause.AddJoinCondition(where)
				 	End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property MultiSelecao_pgr() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey("MultiSelecao_pgr") Then
						where = _clause.JoinConditions("MultiSelecao_pgr")
					Else
						where = New JoinCondition( "MultiSelecao_pgr", Parameters.MultiSelecao_pgr, "",WhereParameter.Operand.Equal, false, nothing, "ParametroGeral")
						Me._clause.AddJoinCondition(where)
				 	End If
				
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class
	
	''' <summary>
	''' Backing field for Joins. It stays Nothing until Joins is first read.
	''' </summary>
	Dim _joins As JoinsProxy 
	
	
	''' <summary>
	''' The only check run here is the not-null check; the catch rethrows with Throw, so the
	''' exception and its stack trace reach the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objParametroGeralInfo As ParametroGeralInfo)
		Try			
			ValidaDadosNotNull(objParametroGeralInfo)						
		Catch ex As Exception
			Throw
		End Try

	End Sub
	Private Sub ValidaDELETE(ByVal IntExtCons_pgr As Byte, ByVal NumCons_pgr As Integer, ByVal Parametro_pgr As String)

	End Sub
	
	''' <summary>
	''' Only the two text fields Parametro_Ipgr and Descr_Ipgr are checked; an empty string is not
	''' Nothing and passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objParametroGeralInfo As ParametroGeralInfo)

		Dim strErrCampoNN As String = ""
		Try
			' The names of missing fields are collected with trailing commas, so if both are
			' missing the message data is "Parametro_pgr,Descr_pgr,".
			If (objParametroGeralInfo.Parametro_Ipgr Is Nothing )Then
				strErrCampoNN = strErrCampoNN & "Parametro_pgr,"				
			End If 

			If (objParametroGeralInfo.Descr_Ipgr Is Nothing )Then
				strErrCampoNN = strErrCampoNN & "Descr_pgr,"				
			End If 

 
			' One ExceptionValoresInvalidos is thrown for all missing fields together, rather than
			' one per field.
			If strErrCampoNN <> ""  Then
				Throw New ExceptionValoresInvalidos("", strErrCampoNN)
			End iF
		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Writes the Info values into the current row, so it works as an in-memory upsert: it updates
	''' the loaded row with the same key if there is one, and adds a row otherwise.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objParametroGeralInfo As ParametroGeralInfo)
		
		Try 	
			ValidaDados(objParametroGeralInfo)

			' With rows loaded, FindByPrimaryKey positions the view; EOF after the search means no
			' match, so a new row is added. When a match is found, its fields are overwritten
			' below.
			If Me.RowCount() <> 0 Then
				Me.FindByPrimaryKey(objParametroGeralInfo)
				If Me.DefaultView.EOF Then 
					MyBase.AddNew( )  
				End If
			Else
				MyBase.AddNew( )  
			End If
		
			' All eight columns are assigned, key columns included, so the Info object must be
			' fully filled in; its defaults are written as they are.
			Me.NumCons_pgr		 = objParametroGeralInfo.NumCons_Ipgr
			Me.Parametro_pgr	 = objParametroGeralInfo.Parametro_Ipgr
			Me.Tipo_pgr		 = objParametroGeralInfo.Tipo_Ipgr
			Me.Descr_pgr		 = objParametroGeralInfo.Descr_Ipgr
			Me.IntExtCons_pgr	 = objParametroGeralInfo.IntExtCons_Ipgr
			Me.ConsParam_pgr	 = objParametroGeralInfo.ConsParam_Ipgr
			Me.Restrito_pgr	 = objParametroGeralInfo.Restrito_Ipgr
			Me.MultiSelecao_pgr	 = objParametroGeralInfo.MultiSelecao_Ipgr
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base insert, so a missing Parametro or Descr raises before any
	''' database work.
	''' </summary>
	Public Sub Insert(ByVal objParametroGeralInfo As ParametroGeralInfo)

		Try 	
			ValidaDados(objParametroGeralInfo)

			MyBase.Insert(objParametroGeralInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validate, then hand the Info to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objParametroGeralInfo As ParametroGeralInfo)

		Try 	
			ValidaDados(objParametroGeralInfo)

			MyBase.Alter(objParametroGeralInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info carrying only the three key columns and hands it to the Info overload, which
	''' does the database delete and the in-memory removal.
	''' </summary>
	Public Sub Delete(ByVal IntExtCons_pgr As Byte, ByVal NumCons_pgr As Integer, ByVal Parametro_pgr As String)
		Try 
			ValidaDELETE(IntExtCons_pgr, NumCons_pgr, Parametro_pgr)

			Dim _objParametroGeralInfo As ParametroGeralInfo = New ParametroGeralInfo()
			_objParametroGeralInfo.NumCons_Ipgr = NumCons_pgr
			_objParametroGeralInfo.Parametro_Ipgr = Parametro_pgr
			_objParametroGeralInfo.IntExtCons_Ipgr = IntExtCons_pgr
			Me.Delete(_objParametroGeralInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
			
	Public Sub Delete(ByVal objParametroGeralInfo As ParametroGeralInfo )

		Dim ent As ParametroGeral = New ParametroGeral()

		Try
			ValidaDELETE(objParametroGeralInfo.IntExtCons_Ipgr, objParametroGeralInfo.NumCons_Ipgr, objParametroGeralInfo.Parametro_Ipgr)
			' The database delete runs first; if it raises, the catch rethrows and the loaded rows
			' are left as they were.
			MyBase.Delete(objParametroGeralInfo)
			' The in-memory removal is skipped when no rows are loaded.
			If Me.RowCount <> 0 Then
				' The current position and filter are saved because the key search below moves the
				' view; RestaurarPosicaoFiltro puts them back afterwards.
				Me.ArmazenarPosicaoEFiltro()

				Dim _objParametroGeralInfo As ParametroGeralInfo = New ParametroGeralInfo()
				_objParametroGeralInfo.NumCons_Ipgr = objParametroGeralInfo.NumCons_Ipgr
				_objParametroGeralInfo.Parametro_Ipgr = objParametroGeralInfo.Parametro_Ipgr
				_objParametroGeralInfo.IntExtCons_Ipgr = objParametroGeralInfo.IntExtCons_Ipgr
				' A new Info with only the key fields is used to find the loaded row that matches
				' the deleted one.
				Me.FindByPrimaryKey(_objParametroGeralInfo)

				' EOF means the deleted row was not among the loaded rows, so there is nothing to
				' remove from the view.
				If Not(Me.DefaultView.EOF) Then 
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepting the change on the current row removes the deletion from the
					' pending changes, so a later save does not send it to the database again.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub	

	''' <summary>
	''' Copies the current row's eight columns into a new ParametroGeralInfo, which suits the
	''' Info-based Alter and Delete methods.
	''' </summary>
	Public Function GetInfoData()as ParametroGeralInfo
		Dim parametrogeral As ParametroGeralInfo = New ParametroGeralInfo
		' EOF or BOF true means the recordset has no current row. In that case the returned
		' object keeps its default values instead of raising.
		If Not(Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
			parametrogeral.NumCons_Ipgr = Me.NumCons_pgr
			parametrogeral.Parametro_Ipgr = Me.Parametro_pgr
			parametrogeral.Tipo_Ipgr = Me.Tipo_pgr
			parametrogeral.Descr_Ipgr = Me.Descr_pgr
			parametrogeral.IntExtCons_Ipgr = Me.IntExtCons_pgr
			parametrogeral.ConsParam_Ipgr = Me.ConsParam_pgr
			parametrogeral.Restrito_Ipgr = Me.Restrito_pgr
			parametrogeral.MultiSelecao_Ipgr = Me.MultiSelecao_pgr
		End If
		Return parametrogeral
	End Function

End Class
