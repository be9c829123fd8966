' Maps rows of the ProspectTel table onto a SqlClientEntity, exposing six typed columns with
' string twins, and builds ADODB commands with positional parameters for insert, update and delete
' keyed on DDD_ptl, Fone_ptl and NumProsp_ptl. Callers compose queries by reading properties of
' Where, Aggregate and Joins, which register parameters on the entity's shared Query object. The
' Reset methods clear both the local caches and that query. Every command and clause takes its
' ADODB parameters from the nested Parameters class, so a column's SQL type and size are declared
' in one place. The ProspectTelInfo overloads validate or write through the base class and then
' keep the loaded rows in step with the change.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Reflection

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Marked MustInherit, so a concrete subclass such as ProspectTel is what callers instantiate. Most
''' members come in sets of six, one per column, and a new column must be added to every set for the
''' SQL and parameter order to stay consistent.
''' </summary>
Public MustInherit Class _ProspectTel
	Inherits SqlClientEntity

		Public Sub New() 
			' QuerySource is the table name placed into every SELECT, INSERT, UPDATE and DELETE
			' built below, and it is also passed when registering Where parameters.
			Me.QuerySource = "ProspectTel"
		End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
					
	''' <summary>
	''' Loads every row with no filter. Passing Nothing for the parameter dictionary means
	''' LoadFromSql receives no values to bind.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)

	End Function

	''' <summary>
	''' Loads at most the row matching the three key columns. The result is whatever LoadFromSql
	''' returns for the composed text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal DDD_ptl As String, ByVal Fone_ptl As String, ByVal NumProsp_ptl As Int32) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim WhereSql As String= ""
		
		' These entries supply the values that the declaration block and the primary-key WHERE
		' text refer to. Each entry pairs a freshly created ADODB parameter with its value.
		parametros.Add(_ProspectTel.Parameters.NumProsp_ptl, NumProsp_ptl)
		parametros.Add(_ProspectTel.Parameters.Fone_ptl, Fone_ptl)
		parametros.Add(_ProspectTel.Parameters.DDD_ptl, DDD_ptl)

		Dim sqlParamDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' WhereSql is still empty here, so this line only appends the text up to and including
		' "WHERE ". The actual condition is appended from GetWherePrimaryKey in the LoadFromSql
		' call below, giving declarations, then SELECT, then the key predicate.
		sqlParamDeclare &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WhereSql

		WhereSql = Me.GetWherePrimaryKey
		
		Return MyBase.LoadFromSql(sqlParamDeclare & WhereSql, parametros)

	End Function

#Region "ProspectTelColumnNames"
	
	''' <summary>
	''' Compile-time column name constants for .NET callers. The s_ properties use them when they
	''' test and set nulls.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const NumProsp_ptl As String = "NumProsp_ptl"
		Public Const Fone_ptl As String = "Fone_ptl"
		Public Const DDD_ptl As String = "DDD_ptl"
		Public Const Ramal_ptl As String = "Ramal_ptl"
		Public Const Tipo_ptl As String = "Tipo_ptl"
		Public Const Principal_ptl As String = "Principal_ptl"
	End Class

	''' <summary>
	''' Carries the same six names as read-only instance properties, so COM clients, which cannot
	''' read the constants in ColumnNames, can still obtain them.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ProspectTelColumnNames

		Public ReadOnly Property NumProsp_ptl As String
			Get
				Return "NumProsp_ptl"
			End Get
		End Property

		Public ReadOnly Property Fone_ptl As String
			Get
				Return "Fone_ptl"
			End Get
		End Property

		Public ReadOnly Property DDD_ptl As String
			Get
				Return "DDD_ptl"
			End Get
		End Property

		Public ReadOnly Property Ramal_ptl As String
			Get
				Return "Ramal_ptl"
			End Get
		End Property

		Public ReadOnly Property Tipo_ptl As String
			Get
				Return "Tipo_ptl"
			End Get
		End Property

		Public ReadOnly Property Principal_ptl As String
			Get
				Return "Principal_ptl"
			End Get
		End Property

	End Class
		
	''' <summary>
	''' Returns one shared ProspectTelColumnNames per entity instance. A Static local in an instance
	''' method is kept per instance, so it is created on the first call and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ProspectTelColumnNames
		'FOR COM VISIBLE
		Static _ProspectTelAccessColumn As ProspectTelColumnNames
		If _ProspectTelAccessColumn Is Nothing Then
			_ProspectTelAccessColumn = New ProspectTelColumnNames
		End If
		Return _ProspectTelAccessColumn
	End Function

#End Region	

	
	''' <summary>
	''' Typed accessors hand GetField the matching MyFields slot together with the literal column
	''' name. The base Get/Set helper for the column's type then reads or writes the current row.
	''' </summary>
	Public Overridable Property NumProsp_ptl As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(Me.fields.NumProsp_ptl, "NumProsp_ptl"))
		End Get
		Set(ByVal Value As Int32)			
			MyBase.SetInteger(Me.GetField(Me.fields.NumProsp_ptl, "NumProsp_ptl"), Value)			
		End Set
	End Property

	Public Overridable Property Fone_ptl As String
		Get
			Return MyBase.GetString(Me.GetField(Me.fields.Fone_ptl, "Fone_ptl"))
		End Get
		Set(ByVal Value As String)			
			MyBase.SetString(Me.GetField(Me.fields.Fone_ptl, "Fone_ptl"), Value)			
		End Set
	End Property

	Public Overridable Property DDD_ptl As String
		Get
			Return MyBase.GetString(Me.GetField(Me.fields.DDD_ptl, "DDD_ptl"))
		End Get
		Set(ByVal Value As String)			
			MyBase.SetString(Me.GetField(Me.fields.DDD_ptl, "DDD_ptl"), Value)			
		End Set
	End Property

	Public Overridable Property Ramal_ptl As String
		Get
			Return MyBase.GetString(Me.GetField(Me.fields.Ramal_ptl, "Ramal_ptl"))
		End Get
		Set(ByVal Value As String)			
			MyBase.SetString(Me.GetField(Me.fields.Ramal_ptl, "Ramal_ptl"), Value)			
		End Set
	End Property

	Public Overridable Property Tipo_ptl As Byte
		Get
			Return MyBase.GetByte(Me.GetField(Me.fields.Tipo_ptl, "Tipo_ptl"))
		End Get
		Set(ByVal Value As Byte)			
			MyBase.SetByte(Me.GetField(Me.fields.Tipo_ptl, "Tipo_ptl"), Value)			
		End Set
	End Property

	Public Overridable Property Principal_ptl As Byte
		Get
			Return MyBase.GetByte(Me.GetField(Me.fields.Principal_ptl, "Principal_ptl"))
		End Get
		Set(ByVal Value As Byte)			
			MyBase.SetByte(Me.GetField(Me.fields.Principal_ptl, "Principal_ptl"), Value)			
		End Set
	End Property


	''' <summary>
	''' The s_ properties treat an empty string and a database null as the same value in both
	''' directions. Setting "" calls SetColumnNull, and reading a null column returns "". For
	''' example, s_NumProsp_ptl = "42" is parsed by SetIntegerAsString and then stored through the
	''' typed NumProsp_ptl setter.
	''' </summary>
	Public Overridable Property s_NumProsp_ptl As String
		Get
			If Me.IsColumnNull(ColumnNames.NumProsp_ptl) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(Me.fields.NumProsp_ptl, "NumProsp_ptl"))
			End If
		End Get
		Set(ByVal Value As String)
			' The comparison is against String.Empty only, so whitespace such as " " is not
			' treated as null and goes on to the conversion helper.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumProsp_ptl)
			Else	
				Me.NumProsp_ptl = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Fone_ptl As String
		Get
			If Me.IsColumnNull(ColumnNames.Fone_ptl) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.Fone_ptl, "Fone_ptl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Fone_ptl)
			Else	
				Me.Fone_ptl = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DDD_ptl As String
		Get
			If Me.IsColumnNull(ColumnNames.DDD_ptl) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.DDD_ptl, "DDD_ptl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DDD_ptl)
			Else	
				Me.DDD_ptl = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ramal_ptl As String
		Get
			If Me.IsColumnNull(ColumnNames.Ramal_ptl) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.Ramal_ptl, "Ramal_ptl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Ramal_ptl)
			Else	
				Me.Ramal_ptl = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For the Byte columns a non-empty string must convert through SetByteAsString. A value
	''' outside 0 to 255 therefore fails at that conversion and is not stored.
	''' </summary>
	Public Overridable Property s_Tipo_ptl As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_ptl) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(Me.fields.Tipo_ptl, "Tipo_ptl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Tipo_ptl)
			Else	
				Me.Tipo_ptl = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Principal_ptl As String
		Get
			If Me.IsColumnNull(ColumnNames.Principal_ptl) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(Me.fields.Principal_ptl, "Principal_ptl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Principal_ptl)
			Else	
				Me.Principal_ptl = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' One MyFields instance per entity holds the Field slots that the typed properties pass to
	''' GetField.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' All six slots start as Nothing. GetField also receives the column name for each one.
	''' </summary>
	Private Class MyFields
		Public Property NumProsp_ptl As Field
		Public Property Fone_ptl As Field
		Public Property DDD_ptl As Field
		Public Property Ramal_ptl As Field
		Public Property Tipo_ptl As Field
		Public Property Principal_ptl As Field
	End Class


#Region "WhereClause"
		''' <summary>
		''' Builds equality WHERE conditions on the owning entity's Query. Reading a property of the
		''' clause is enough to add the condition, and the caller then sets its value on the
		''' returned WhereParameter.
		''' </summary>
		<ComVisible(false)>
		Public Class WhereClause
   			
   			Public Sub New(ByVal entity As BusinessEntity)
	    		Me._entity = entity
			End Sub
		
			''' <summary>
			''' Created lazily, one per clause. It is the path that adds a new parameter on every
			''' read, unlike the cached properties of WhereClause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If
					
					Return _tearOff
				End Get
			End Property

			<ComVisible(false)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
				   Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property NumProsp_ptl() As WhereParameter
					Get
						' Each read creates a new Equal parameter and registers it on the Query
						' under QuerySource. Reading the same TearOff property twice therefore
						' adds two separate conditions on that column.
						Dim parametro As WhereParameter = New WhereParameter(_ProspectTel.ColumnNames.NumProsp_ptl, Parameters.NumProsp_ptl, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Fone_ptl() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(_ProspectTel.ColumnNames.Fone_ptl, Parameters.Fone_ptl, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property DDD_ptl() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(_ProspectTel.ColumnNames.DDD_ptl, Parameters.DDD_ptl, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Ramal_ptl() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(_ProspectTel.ColumnNames.Ramal_ptl, Parameters.Ramal_ptl, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Tipo_ptl() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(_ProspectTel.ColumnNames.Tipo_ptl, Parameters.Tipo_ptl, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Principal_ptl() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(_ProspectTel.ColumnNames.Principal_ptl, Parameters.Principal_ptl, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				Private _clause as WhereClause
			End Class
			
			''' <summary>
			''' Both steps are needed. Clearing only the cached fields would leave the old
			''' conditions in the Query, and flushing only the Query would let the cached properties
			''' return parameters that are no longer registered.
			''' </summary>
			Public Sub WhereClauseReset()

				_NumProsp_ptl_W = Nothing
				_Fone_ptl_W = Nothing
				_DDD_ptl_W = Nothing
				_Ramal_ptl_W = Nothing
				_Tipo_ptl_W = Nothing
				_Principal_ptl_W = Nothing
				Me._entity.Query.FlushWhereParameters()
			End Sub
		
					
			''' <summary>
			''' The first read registers a condition through TearOff and caches it. Later reads
			''' return the same WhereParameter without adding another condition, until
			''' WhereClauseReset runs.
			''' </summary>
			Public ReadOnly Property NumProsp_ptl() As WhereParameter 
				Get
					If _NumProsp_ptl_W Is Nothing Then
						_NumProsp_ptl_W = TearOff.NumProsp_ptl
					End If
					Return _NumProsp_ptl_W
				End Get
			End Property

			Public ReadOnly Property Fone_ptl() As WhereParameter 
				Get
					If _Fone_ptl_W Is Nothing Then
						_Fone_ptl_W = TearOff.Fone_ptl
					End If
					Return _Fone_ptl_W
				End Get
			End Property

			Public ReadOnly Property DDD_ptl() As WhereParameter 
				Get
					If _DDD_ptl_W Is Nothing Then
						_DDD_ptl_W = TearOff.DDD_ptl
					End If
					Return _DDD_ptl_W
				End Get
			End Property

			Public ReadOnly Property Ramal_ptl() As WhereParameter 
				Get
					If _Ramal_ptl_W Is Nothing Then
						_Ramal_ptl_W = TearOff.Ramal_ptl
					End If
					Return _Ramal_ptl_W
				End Get
			End Property

			Public ReadOnly Property Tipo_ptl() As WhereParameter 
				Get
					If _Tipo_ptl_W Is Nothing Then
						_Tipo_ptl_W = TearOff.Tipo_ptl
					End If
					Return _Tipo_ptl_W
				End Get
			End Property

			Public ReadOnly Property Principal_ptl() As WhereParameter 
				Get
					If _Principal_ptl_W Is Nothing Then
						_Principal_ptl_W = TearOff.Principal_ptl
					End If
					Return _Principal_ptl_W
				End Get
			End Property

			''' <summary>
			''' Per-column caches of parameters already registered on the Query. A non-Nothing value
			''' means that column's condition is already present.
			''' </summary>
			Private _NumProsp_ptl_W As WhereParameter = Nothing
			Private _Fone_ptl_W As WhereParameter = Nothing
			Private _DDD_ptl_W As WhereParameter = Nothing
			Private _Ramal_ptl_W As WhereParameter = Nothing
			Private _Tipo_ptl_W As WhereParameter = Nothing
			Private _Principal_ptl_W As WhereParameter = Nothing

			Private _tearOff As TearOffWhereParameter = Nothing		

			Private _entity As BusinessEntity
		End Class


		''' <summary>
		''' One WhereClause per entity, created on first access and bound to this entity's Query.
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
		''' Builds aggregate parameters on the entity's Query in the same way WhereClause builds
		''' conditions: the first read registers the parameter and later reads return the cached
		''' one.
		''' </summary>
		<ComVisible(false)>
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


			<ComVisible(false)>
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
				   Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property NumProsp_ptl() As AggregateParameter
					Get
						' Unlike the Where tear-off, the parameter is registered without the
						' QuerySource argument. Each read adds another aggregate entry for the
						' column.
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumProsp_ptl, Parameters.NumProsp_ptl)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Fone_ptl() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Fone_ptl, Parameters.Fone_ptl)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property DDD_ptl() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DDD_ptl, Parameters.DDD_ptl)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Ramal_ptl() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Ramal_ptl, Parameters.Ramal_ptl)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Tipo_ptl() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ptl, Parameters.Tipo_ptl)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property

				Public ReadOnly Property Principal_ptl() As AggregateParameter
					Get
						Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Principal_ptl, Parameters.Principal_ptl)
						Me._clause._entity.Query.AddAggregateParameter(parametro)
						Return parametro
					End Get
				End Property


				Private _clause as AggregateClause
			End Class
			
			''' <summary>
			''' Clears the cached aggregate parameters and flushes them from the Query for the same
			''' reason as WhereClauseReset. Where conditions are not touched.
			''' </summary>
			Public Sub AggregateClauseReset()

				_NumProsp_ptl_W = Nothing
				_Fone_ptl_W = Nothing
				_DDD_ptl_W = Nothing
				_Ramal_ptl_W = Nothing
				_Tipo_ptl_W = Nothing
				_Principal_ptl_W = Nothing
				Me._entity.Query.FlushAggregateParameters()
			End Sub
		
					
			''' <summary>
			''' The cached field avoids registering the same aggregate twice when the property is
			''' read repeatedly.
			''' </summary>
			Public ReadOnly Property NumProsp_ptl() As AggregateParameter 
				Get
					If _NumProsp_ptl_W Is Nothing Then
						_NumProsp_ptl_W = TearOff.NumProsp_ptl
					End If
					Return _NumProsp_ptl_W
				End Get
			End Property

			Public ReadOnly Property Fone_ptl() As AggregateParameter 
				Get
					If _Fone_ptl_W Is Nothing Then
						_Fone_ptl_W = TearOff.Fone_ptl
					End If
					Return _Fone_ptl_W
				End Get
			End Property

			Public ReadOnly Property DDD_ptl() As AggregateParameter 
				Get
					If _DDD_ptl_W Is Nothing Then
						_DDD_ptl_W = TearOff.DDD_ptl
					End If
					Return _DDD_ptl_W
				End Get
			End Property

			Public ReadOnly Property Ramal_ptl() As AggregateParameter 
				Get
					If _Ramal_ptl_W Is Nothing Then
						_Ramal_ptl_W = TearOff.Ramal_ptl
					End If
					Return _Ramal_ptl_W
				End Get
			End Property

			Public ReadOnly Property Tipo_ptl() As AggregateParameter 
				Get
					If _Tipo_ptl_W Is Nothing Then
						_Tipo_ptl_W = TearOff.Tipo_ptl
					End If
					Return _Tipo_ptl_W
				End Get
			End Property

			Public ReadOnly Property Principal_ptl() As AggregateParameter 
				Get
					If _Principal_ptl_W Is Nothing Then
						_Principal_ptl_W = TearOff.Principal_ptl
					End If
					Return _Principal_ptl_W
				End Get
			End Property

			Private _NumProsp_ptl_W As AggregateParameter = Nothing
			Private _Fone_ptl_W As AggregateParameter = Nothing
			Private _DDD_ptl_W As AggregateParameter = Nothing
			Private _Ramal_ptl_W As AggregateParameter = Nothing
			Private _Tipo_ptl_W As AggregateParameter = Nothing
			Private _Principal_ptl_W As AggregateParameter = Nothing

			Private _tearOff As TearOffAggregateParameter = Nothing		

			Private _entity As BusinessEntity
		End Class


		''' <summary>
		''' Created on first access, so an entity that never aggregates never allocates the clause.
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

	#Region "Insert"
	''' <summary>
	''' Produces the INSERT with positional "?" markers. Values bind by position, so the column list
	''' must follow the same order as cmd.Parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		
		Dim cmd As Command = New Command()
		Dim names As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends all six parameters. The loop below derives both the column list and the marker
		' list from them.
		Me.CreateParameters(cmd)

		' Strips "@" from each parameter name to get the column name. With the six parameters this
		' yields "[NumProsp_ptl],[Fone_ptl],[DDD_ptl],[Ramal_ptl],[Tipo_ptl],[Principal_ptl]," and
		' "?,?,?,?,?,?,".
		For Each p As Parameter In cmd.Parameters
			names.Append("[" & p.Name.Replace("@", "") & "],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. It relies on at least
		' one parameter having been appended, because an empty builder would make the length -1
		' and throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function	
	#End Region
	
	#Region "Update"
	''' <summary>
	''' Uses the same six parameters as the insert. The base GetSQLUpdate turns that parameter
	''' collection into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = New Command()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function	
	#End Region	
	
	#Region "Delete"
	''' <summary>
	''' The delete binds only the three key columns. Its WHERE text comes from GetWherePrimaryKey,
	''' the same source LoadByPrimaryKey uses.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
           
		Dim sqlDeclare As New System.Text.StringBuilder()

 		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText		  
		
		cmd.Parameters.Append(_ProspectTel.Parameters.NumProsp_ptl)
		cmd.Parameters.Append(_ProspectTel.Parameters.Fone_ptl)
		cmd.Parameters.Append(_ProspectTel.Parameters.DDD_ptl)
		
        ' The declaration block produced from the parameters goes first, and the DELETE is
        ' appended after it in the same command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
		
		Return cmd

    End Function  	
	#End Region	
	
	#Region "Parameters"
	''' <summary>
	''' The fixed order NumProsp_ptl, Fone_ptl, DDD_ptl, Ramal_ptl, Tipo_ptl, Principal_ptl sets the
	''' column order in the INSERT and the parameter order of the UPDATE.
	''' </summary>
	Private Overloads Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(_ProspectTel.Parameters.NumProsp_ptl)
		cmd.Parameters.Append(_ProspectTel.Parameters.Fone_ptl)
		cmd.Parameters.Append(_ProspectTel.Parameters.DDD_ptl)
		cmd.Parameters.Append(_ProspectTel.Parameters.Ramal_ptl)
		cmd.Parameters.Append(_ProspectTel.Parameters.Tipo_ptl)
		cmd.Parameters.Append(_ProspectTel.Parameters.Principal_ptl)
		
	End Sub
	
		''' <summary>
		''' Shared factories for the ADODB parameter of each column. Each read calls
		''' CriaADODBAParameter again instead of returning a stored object, so every command gets
		''' its own parameter.
		''' </summary>
		<ComVisible(false)>
	Public class Parameters
		
			Public Shared ReadOnly Property NumProsp_ptl() As Parameter
				Get
					' Int and TinyInt are passed a size of 0, while the VarChar columns carry
					' explicit lengths of 11, 4 and 50.
					Return UAUADODBUtil.CriaADODBAParameter("@NumProsp_ptl", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Fone_ptl() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Fone_ptl", System.Data.SqlDbType.VarChar, 11)
				End Get
			End Property

			Public Shared ReadOnly Property DDD_ptl() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DDD_ptl", System.Data.SqlDbType.VarChar, 4)
				End Get
			End Property

			Public Shared ReadOnly Property Ramal_ptl() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Ramal_ptl", System.Data.SqlDbType.VarChar, 50)
				End Get
			End Property

			Public Shared ReadOnly Property Tipo_ptl() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ptl", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Principal_ptl() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Principal_ptl", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property

	End Class

	#End Region	

	''' <summary>
	''' Names the three key columns that the base class uses for key lookups.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"DDD_ptl", "Fone_ptl", "NumProsp_ptl"}
	End Function

	''' <summary>
	''' Moves the cursor to the row at a zero-based Index by rewinding and stepping forward. With
	''' RowCount 5, Index 2 makes two MoveNext calls and lands on the third row. Index 0 or any
	''' negative value stays on the first row. Index 5 or more makes four MoveNext calls.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer

		' With RowCount 0 this branch is also taken for Index 0, and the loop bound of -2 runs no
		' iterations, so the cursor only rewinds.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The bound RowCount - 2 gives RowCount - 1 moves from the first row, which leaves the
			' cursor on the last row.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub

	#Region "Embedded Applied Joins"

	''' <summary>
	''' Wraps one JoinParameter and lets callers read join conditions per column. Like the other
	''' clauses, it caches the first condition it returns for each column.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created lazily around the same JoinParameter, so conditions added here and through the
		''' cached properties land in one JoinConditions dictionary.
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
		''' These only forward to the JoinParameter, so result columns belong to the join rather
		''' than to this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the cached fields together. Otherwise a cached property would
		''' return a condition that is no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumProsp_ptl_J = Nothing
			_Fone_ptl_J = Nothing
			_DDD_ptl_J = Nothing
			_Ramal_ptl_J = Nothing
			_Tipo_ptl_J = Nothing
			_Principal_ptl_J = Nothing
		End Sub

		''' <summary>
		''' With no FromJoinClause the key is the bare column name. Otherwise it is
		''' "[alias].[column]", for example "[T].[Fone_ptl]". Keys in these two forms never collide,
		''' and a repeated call with the same key returns the existing condition. New conditions
		''' are built with Operand, Equal by default.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim j As JoinCondition
			Dim ColumnName As String

			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				j = _joinparameter.JoinConditions(ColumnName)
			Else
				j = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(j)
			End If

			Return j

		End Function

		''' <summary>
		''' Returns the cached condition if there is one. Otherwise it takes the condition from
		''' TearOff, which reuses an existing dictionary entry keyed "NumProsp_ptl" when one is
		''' present.
		''' </summary>
		Public ReadOnly Property NumProsp_ptl() As JoinCondition
			Get
			    If _NumProsp_ptl_J Is Nothing Then
					_NumProsp_ptl_J = TearOff.NumProsp_ptl
				End If
				Return _NumProsp_ptl_J
			End Get
		End Property

		Public ReadOnly Property Fone_ptl() As JoinCondition
			Get
			    If _Fone_ptl_J Is Nothing Then
					_Fone_ptl_J = TearOff.Fone_ptl
				End If
				Return _Fone_ptl_J
			End Get
		End Property

		Public ReadOnly Property DDD_ptl() As JoinCondition
			Get
			    If _DDD_ptl_J Is Nothing Then
					_DDD_ptl_J = TearOff.DDD_ptl
				End If
				Return _DDD_ptl_J
			End Get
		End Property

		Public ReadOnly Property Ramal_ptl() As JoinCondition
			Get
			    If _Ramal_ptl_J Is Nothing Then
					_Ramal_ptl_J = TearOff.Ramal_ptl
				End If
				Return _Ramal_ptl_J
			End Get
		End Property

		Public ReadOnly Property Tipo_ptl() As JoinCondition
			Get
			    If _Tipo_ptl_J Is Nothing Then
					_Tipo_ptl_J = TearOff.Tipo_ptl
				End If
				Return _Tipo_ptl_J
			End Get
		End Property

		Public ReadOnly Property Principal_ptl() As JoinCondition
			Get
			    If _Principal_ptl_J Is Nothing Then
					_Principal_ptl_J = TearOff.Principal_ptl
				End If
				Return _Principal_ptl_J
			End Get
		End Property

		''' <summary>
		''' Builds conditions keyed by the bare column name. Any repeated read, including one from a
		''' new JoinClause wrapper, finds the existing entry and adds no duplicate.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumProsp_ptl() As JoinCondition
				Get
					Dim condicao As JoinCondition

					' A key added earlier through AddJoinCondition with a null FromJoinClause has
					' the same bare form, so that condition is returned here instead of a new one.
					If _clause.JoinConditions.ContainsKey("NumProsp_ptl") Then
						condicao = _clause.JoinConditions("NumProsp_ptl")
					Else
						' New conditions use Equal and pass "ProspectTel" as the last argument,
						' whereas AddJoinCondition passes Nothing there.
						condicao = New JoinCondition("NumProsp_ptl", Parameters.NumProsp_ptl, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectTel")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao

				End Get
			End Property

			Public ReadOnly Property Fone_ptl() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If _clause.JoinConditions.ContainsKey("Fone_ptl") Then
						condicao = _clause.JoinConditions("Fone_ptl")
					Else
						condicao = New JoinCondition("Fone_ptl", Parameters.Fone_ptl, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectTel")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao

				End Get
			End Property

			Public ReadOnly Property DDD_ptl() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If _clause.JoinConditions.ContainsKey("DDD_ptl") Then
						condicao = _clause.JoinConditions("DDD_ptl")
					Else
						condicao = New JoinCondition("DDD_ptl", Parameters.DDD_ptl, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectTel")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao

				End Get
			End Property

			Public ReadOnly Property Ramal_ptl() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If _clause.JoinConditions.ContainsKey("Ramal_ptl") Then
						condicao = _clause.JoinConditions("Ramal_ptl")
					Else
						condicao = New JoinCondition("Ramal_ptl", Parameters.Ramal_ptl, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectTel")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao

				End Get
			End Property

			Public ReadOnly Property Tipo_ptl() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If _clause.JoinConditions.ContainsKey("Tipo_ptl") Then
						condicao = _clause.JoinConditions("Tipo_ptl")
					Else
						condicao = New JoinCondition("Tipo_ptl", Parameters.Tipo_ptl, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectTel")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao

				End Get
			End Property

			Public ReadOnly Property Principal_ptl() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If _clause.JoinConditions.ContainsKey("Principal_ptl") Then
						condicao = _clause.JoinConditions("Principal_ptl")
					Else
						condicao = New JoinCondition("Principal_ptl", Parameters.Principal_ptl, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectTel")
						_clause.AddJoinCondition(condicao)
					End If

					Return condicao

				End Get
			End Property

			Private _clause as JoinParameter
		End Class

		Private _NumProsp_ptl_J As JoinCondition = Nothing
		Private _Fone_ptl_J As JoinCondition = Nothing
		Private _DDD_ptl_J As JoinCondition = Nothing
		Private _Ramal_ptl_J As JoinCondition = Nothing
		Private _Tipo_ptl_J As JoinCondition = Nothing
		Private _Principal_ptl_J As JoinCondition = Nothing

		Private _tearOff As TearOffJoinParameter = Nothing
		Private _joinparameter As JoinParameter
	End Class	

	''' <summary>
	''' Exposes registered joins by alias as JoinClause wrappers over the ListJoinsParameter
	''' entries.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

			Get 
				If MyBase.Contains(JoinedAlias) Then
					' Each lookup builds a new JoinClause, so its cached condition fields do not
					' carry over between reads. The conditions themselves persist in the
					' underlying JoinParameter. An unknown alias returns Nothing, not an error.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else 
					Return Nothing
				End if
			End Get
		End Property	
	End Class	


	''' <summary>
	''' Creates the proxy once and registers it on the Query at that moment. Joins added through the
	''' proxy later are therefore already attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy

		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins

		End Get

	End Property

	Private _joins As JoinsProxy = Nothing
	#End Region	

	''' <summary>
	''' The Catch only rethrows with Throw, which keeps the original stack trace, so callers see
	''' ExceptionValoresInvalidos as it was raised.
	''' </summary>
	Private Sub ValidaDados(ObjProspectTelInfo As ProspectTelInfo)

        Try

            ValidaDadosNotNull(ObjProspectTelInfo)
			
        Catch ex As Exception

            Throw
        End Try

    End Sub
    Private Sub ValidaDELETE(DDD_ptl As String, Fone_ptl As String, NumProsp_ptl As Int32)

    End Sub
    ''' <summary>
    ''' Checks only the two String key columns. NumProsp_ptl is an Int32 and cannot be Nothing, and
    ''' the optional columns may be null.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ObjProspectTelInfo As ProspectTelInfo)

        Dim ColunasSemValor As String = ""

        Try

			' Builds a comma-terminated list of the missing columns. For example, when both are
			' Nothing the message argument is "Fone_ptl,DDD_ptl,".
			If ObjProspectTelInfo.Fone_ptl Is Nothing Then

                ColunasSemValor &= "Fone_ptl,"

            End If

			If ObjProspectTelInfo.DDD_ptl Is Nothing Then

                ColunasSemValor &= "DDD_ptl,"

            End If

            ' The exception is raised only after both checks, so a single throw reports every
            ' missing column at once.
            If ColunasSemValor <> "" Then

                Throw New ExceptionValoresInvalidos("", ColunasSemValor)

            End If

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Adds or updates a row in memory. With no rows loaded it always adds one. Otherwise it looks
    ''' up the key and adds a row only when the lookup ends at EOF, so an existing row with the same
    ''' key is overwritten in place.
    ''' </summary>
    Public Overloads Sub AddNew(objProspectTelInfo As ProspectTelInfo)

        Try

            ValidaDados(objProspectTelInfo)

            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else

                ' Repositions the cursor. When a match is found, the assignments below write into
                ' that row instead of a new one.
                Me.FindByPrimaryKey(objProspectTelInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            End If
           
			' The key columns are always assigned. The three optional columns below copy a null as
			' a null rather than as a zero or empty value.
			Me.NumProsp_ptl = objProspectTelInfo.NumProsp_ptl
			Me.Fone_ptl = objProspectTelInfo.Fone_ptl
			Me.DDD_ptl = objProspectTelInfo.DDD_ptl

			' Checking IsColumnNull on the source object keeps a null Ramal_ptl from being read
			' through the typed getter and stored as a value.
			If objProspectTelInfo.IsColumnNull(objProspectTelInfo.ColumnNames.Ramal_ptl) Then
            	Me.SetColumnNull(objProspectTelInfo.ColumnNames.Ramal_ptl)
			Else
            	Me.Ramal_ptl = objProspectTelInfo.Ramal_ptl
			End If

			If objProspectTelInfo.IsColumnNull(objProspectTelInfo.ColumnNames.Tipo_ptl) Then
            	Me.SetColumnNull(objProspectTelInfo.ColumnNames.Tipo_ptl)
			Else
            	Me.Tipo_ptl = objProspectTelInfo.Tipo_ptl
			End If

			If objProspectTelInfo.IsColumnNull(objProspectTelInfo.ColumnNames.Principal_ptl) Then
            	Me.SetColumnNull(objProspectTelInfo.ColumnNames.Principal_ptl)
			Else
            	Me.Principal_ptl = objProspectTelInfo.Principal_ptl
			End If

        Catch ex As Exception

            Throw
        End Try

    End Sub
	
    ''' <summary>
    ''' Validation runs before the base insert, so a missing Fone_ptl or DDD_ptl stops the call
    ''' before anything is sent.
    ''' </summary>
    Public Sub Insert(objProspectTelInfo As ProspectTelInfo)

        Try

            ValidaDados(objProspectTelInfo)

            MyBase.Insert(objProspectTelInfo)

        Catch ex As Exception

            Throw
        End Try


    End Sub
	
    ''' <summary>
    ''' Same order as Insert: validate first, then the base Alter performs the update.
    ''' </summary>
    Public Sub Alter(objProspectTelInfo As ProspectTelInfo)

        Try

            ValidaDados(objProspectTelInfo)

            MyBase.Alter(objProspectTelInfo)

        Catch ex As Exception

            Throw
        End Try

    End Sub
	
	''' <summary>
	''' Wraps the three key values in a ProspectTelInfo and delegates to the object overload, so
	''' both entry points share the same cleanup of loaded rows.
	''' </summary>
	Public Sub Delete(DDD_ptl As String, Fone_ptl As String, NumProsp_ptl As Int32)

        Try

			ValidaDELETE(DDD_ptl, Fone_ptl, NumProsp_ptl)

			Dim objProspectTelInfo As New ProspectTelInfo()

			objProspectTelInfo.NumProsp_ptl = NumProsp_ptl
			objProspectTelInfo.Fone_ptl = Fone_ptl
			objProspectTelInfo.DDD_ptl = DDD_ptl

			Me.Delete(objProspectTelInfo)

        Catch ex As Exception

            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes through the base class, then, if rows are loaded, removes the matching local row
    ''' while keeping the caller's cursor position and filter.
    ''' </summary>
    Public Sub Delete(objProspectTelInfo As ProspectTelInfo)

		Dim BBLL As New ProspectTel()

        Try

			ValidaDELETE(objProspectTelInfo.DDD_ptl, objProspectTelInfo.Fone_ptl, objProspectTelInfo.NumProsp_ptl)

            MyBase.Delete(objProspectTelInfo)

			' When no rows are loaded there is nothing to remove locally, so the position and
			' filter handling is skipped as well.
			If Me.RowCount <> 0 Then

				' Saved first because FindByPrimaryKey and the local delete move the cursor.
				' RestaurarPosicaoFiltro below puts it back.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objProspectTelKey As New ProspectTelInfo()

				objProspectTelKey.NumProsp_ptl = objProspectTelInfo.NumProsp_ptl
				objProspectTelKey.Fone_ptl = objProspectTelInfo.Fone_ptl
				objProspectTelKey.DDD_ptl = objProspectTelInfo.DDD_ptl
				' Searches using a fresh object that holds only the three key values.
				Me.FindByPrimaryKey(objProspectTelKey)
				
			    If Not Me.DefaultView.EOF Then

				    ' Deletes only the current row found by the key search, then accepts that
				    ' change for the same row.
				    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
	                Me.AcceptChanges(AffectEnum.adAffectCurrent)

	            End If

				' Runs only on the loaded-rows path, after the local removal, and pairs with
				' ArmazenarPosicaoEFiltro.
				MyBase.RestaurarPosicaoFiltro()

			End If
			
        Catch ex As Exception

            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Fills the object only when the cursor is at neither BOF nor EOF, so with no current row
    ''' it returns a new ProspectTelInfo with no values set. Null optional columns are left unset
    ''' on the returned object rather than copied as zero.
    ''' </summary>
    Public Function GetInfoData() As ProspectTelInfo

        Dim objProspectTelInfo As New ProspectTelInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

		    objProspectTelInfo.NumProsp_ptl = Me.NumProsp_ptl
			objProspectTelInfo.Fone_ptl = Me.Fone_ptl
			objProspectTelInfo.DDD_ptl = Me.DDD_ptl

			If Not Me.IsColumnNull("Ramal_ptl") Then
            	objProspectTelInfo.Ramal_ptl = Me.Ramal_ptl
			End If

			If Not Me.IsColumnNull("Tipo_ptl") Then
            	objProspectTelInfo.Tipo_ptl = Me.Tipo_ptl
			End If

			If Not Me.IsColumnNull("Principal_ptl") Then
            	objProspectTelInfo.Principal_ptl = Me.Principal_ptl
			End If

        End If

        Return objProspectTelInfo

    End Function


End Class
