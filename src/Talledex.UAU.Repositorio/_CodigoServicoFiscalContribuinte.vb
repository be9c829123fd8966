' Maps the table named by QuerySource to an entity over an ADO recordset. Typed and string column
' properties read and write the current row through GetField. The nested Where, Aggregate and Join
' clause objects register parameters on the entity's shared Query object, which the base class
' turns into SQL. Writes go through the Info-based AddNew, Insert, Alter and Delete wrappers,
' which validate before calling the base class, and through the Get…Command overrides, whose '?'
' placeholders bind in the order CreateParameters appends parameters. Num_csfc is both the single
' primary key and the identity column, so the database fills it on insert and AddNew never copies
' it from an Info.
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _CodigoServicoFiscalContribuinte
	Inherits SqlClientEntity

	''' <summary>
	''' Holds the ADO Field handles that each column property passes to GetField together with its
	''' column name. There is one instance per entity, shared by all the typed and string
	''' properties.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' Every SQL text built here and every where and join parameter reads QuerySource, so this
		' one assignment fixes the table for all of them.
		Me.QuerySource = "CodigoServicoFiscalContribuinte"
	End Sub

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' The statement has no placeholders, so the parameter list is passed as Nothing.
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_csfc As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim where As String = ""
		parametros.Add(Parameters.Num_csfc, Num_csfc)
		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(query & where, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As CodigoServicoFiscalContribuinteColumnNames
		' A Static local in an instance method keeps one value per entity instance, so the
		' column-name object is created on the first call and reused on every later call.
		Static id As CodigoServicoFiscalContribuinteColumnNames
		If id Is Nothing Then
			id = New CodigoServicoFiscalContribuinteColumnNames()
		End If
		Return id
	End Function

	#Region "Column Properties"

	''' <summary>
	''' Each typed property reads or writes the current recordset row through the base getters and
	''' setters. What happens with no current row or a null column is up to GetInteger and its
	''' siblings.
	''' </summary>
	Public Overridable Property Num_csfc() As Integer 
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_csfc, ColumnNames.Num_csfc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_csfc, ColumnNames.Num_csfc), value)
		End Set
	End Property 

	Public Overridable Property NumCsf_csfc() As Integer 
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCsf_csfc, ColumnNames.NumCsf_csfc))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCsf_csfc, ColumnNames.NumCsf_csfc), value)
		End Set
	End Property 

	''' <summary>
	''' The two percentage columns are Doubles here, and Parameters declares them as adDouble.
	''' </summary>
	Public Overridable Property PorcBaseCalculoISS_csfc() As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoISS_csfc, ColumnNames.PorcBaseCalculoISS_csfc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoISS_csfc, ColumnNames.PorcBaseCalculoISS_csfc), value)
		End Set
	End Property 

	Public Overridable Property PorcISS_csfc() As Double 
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcISS_csfc, ColumnNames.PorcISS_csfc))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcISS_csfc, ColumnNames.PorcISS_csfc), value)
		End Set
	End Property 

	Public Overridable Property DeduzirNfISS_csfc() As Boolean 
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DeduzirNfISS_csfc, ColumnNames.DeduzirNfISS_csfc))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.DeduzirNfISS_csfc, ColumnNames.DeduzirNfISS_csfc), value)
		End Set
	End Property 

	''' <summary>
	''' Empresa_csfc is a Short, matching the SmallInt parameter declared for it in Parameters.
	''' </summary>
	Public Overridable Property Empresa_csfc() As Short 
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_csfc, ColumnNames.Empresa_csfc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_csfc, ColumnNames.Empresa_csfc), value)
		End Set
	End Property 

	#End Region	

	#Region "String Properties"

	Public Overridable Property s_Num_csfc() As String
		Get
			' A null column reads back as String.Empty, so callers cannot tell null from an empty
			' value through the string properties.
			If MyBase.IsColumnNull(ColumnNames.Num_csfc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_csfc, ColumnNames.Num_csfc))
		End Get
		Set
			' In VB, = treats Nothing as equal to String.Empty, so assigning Nothing also stores
			' null. Whitespace such as " " is not empty and goes to the parser.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_csfc)
			Else
				' Non-empty text is parsed by SetIntegerAsString and then stored through the typed
				' Num_csfc property, so the two paths write the same field.
				Me.Num_csfc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
		
	Public Overridable Property s_NumCsf_csfc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCsf_csfc) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCsf_csfc, ColumnNames.NumCsf_csfc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumCsf_csfc)
			Else
				Me.NumCsf_csfc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
		
	Public Overridable Property s_PorcBaseCalculoISS_csfc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PorcBaseCalculoISS_csfc) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcBaseCalculoISS_csfc, ColumnNames.PorcBaseCalculoISS_csfc))
		End Get
		Set
			' Setting s_PorcBaseCalculoISS_csfc to "" stores null, and reading it back then gives
			' "", not "0".
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PorcBaseCalculoISS_csfc)
			Else
				Me.PorcBaseCalculoISS_csfc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
		
	Public Overridable Property s_PorcISS_csfc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PorcISS_csfc) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcISS_csfc, ColumnNames.PorcISS_csfc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PorcISS_csfc)
			Else
				' Text is turned into a Double by SetDoubleAsString before the typed setter runs.
				Me.PorcISS_csfc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
		
	Public Overridable Property s_DeduzirNfISS_csfc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DeduzirNfISS_csfc) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.DeduzirNfISS_csfc, ColumnNames.DeduzirNfISS_csfc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DeduzirNfISS_csfc)
			Else
				' Boolean text is interpreted by SetBooleanAsString. Only the empty string, or
				' Nothing, maps to null.
				Me.DeduzirNfISS_csfc = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
		
	Public Overridable Property s_Empresa_csfc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_csfc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_csfc, ColumnNames.Empresa_csfc))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_csfc)
			Else
				' Parsed text is assigned through Empresa_csfc, so it must fit that property's
				' Short type.
				Me.Empresa_csfc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	#End Region	

	#Region "Where Clause"
	''' <summary>
	''' Gives each column a WhereParameter registered on the entity's Query. The parameter is
	''' created on first access and cached, so reading Where.PorcISS_csfc twice adds one condition,
	''' not two.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per WhereClause and shares its entity reference through
		''' _clause.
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
		''' Unlike the cached properties of WhereClause, each read here builds and registers a new
		''' Equal parameter. Reading TearOff.Num_csfc twice therefore adds two conditions on
		''' Num_csfc.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_csfc, Parameters.Num_csfc, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource as its table,
					' with Equal as the starting operand.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCsf_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCsf_csfc, Parameters.NumCsf_csfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcBaseCalculoISS_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoISS_csfc, Parameters.PorcBaseCalculoISS_csfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcISS_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcISS_csfc, Parameters.PorcISS_csfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfISS_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfISS_csfc, Parameters.DeduzirNfISS_csfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_csfc, Parameters.Empresa_csfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Num_csfc() As WhereParameter 
			Get
				If _Num_csfc_W Is Nothing Then
					_Num_csfc_W = TearOff.Num_csfc
				End If
				Return _Num_csfc_W
			End Get
		End Property

		Public ReadOnly Property NumCsf_csfc() As WhereParameter 
			Get
				If _NumCsf_csfc_W Is Nothing Then
					_NumCsf_csfc_W = TearOff.NumCsf_csfc
				End If
				Return _NumCsf_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoISS_csfc() As WhereParameter 
			Get
				If _PorcBaseCalculoISS_csfc_W Is Nothing Then
					_PorcBaseCalculoISS_csfc_W = TearOff.PorcBaseCalculoISS_csfc
				End If
				Return _PorcBaseCalculoISS_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcISS_csfc() As WhereParameter 
			Get
				If _PorcISS_csfc_W Is Nothing Then
					_PorcISS_csfc_W = TearOff.PorcISS_csfc
				End If
				Return _PorcISS_csfc_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfISS_csfc() As WhereParameter 
			Get
				If _DeduzirNfISS_csfc_W Is Nothing Then
					_DeduzirNfISS_csfc_W = TearOff.DeduzirNfISS_csfc
				End If
				Return _DeduzirNfISS_csfc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_csfc() As WhereParameter 
			Get
				If _Empresa_csfc_W Is Nothing Then
					_Empresa_csfc_W = TearOff.Empresa_csfc
				End If
				Return _Empresa_csfc_W
			End Get
		End Property

		''' <summary>
		''' These caches are filled on first property read and cleared only by WhereClauseReset.
		''' </summary>
		Private _Num_csfc_W As WhereParameter = Nothing
		Private _NumCsf_csfc_W As WhereParameter = Nothing
		Private _PorcBaseCalculoISS_csfc_W As WhereParameter = Nothing
		Private _PorcISS_csfc_W As WhereParameter = Nothing
		Private _DeduzirNfISS_csfc_W As WhereParameter = Nothing
		Private _Empresa_csfc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cache and the Query's where list together. Clearing only the cache would
		''' leave conditions in the query that the properties no longer reach. Clearing only the
		''' query would leave properties returning parameters the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_csfc_W = Nothing
			_NumCsf_csfc_W = Nothing
			_PorcBaseCalculoISS_csfc_W = Nothing
			_PorcISS_csfc_W = Nothing
			_DeduzirNfISS_csfc_W = Nothing
			_Empresa_csfc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	Public ReadOnly Property Where() As WhereClause
		Get
			' One WhereClause per entity, bound to it, so Where.X from any caller shares the same
			' cache and Query.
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
	''' Same pattern as WhereClause, but for aggregate parameters. AddAggregateParameter is not
	''' given QuerySource, unlike AddWhereParemeter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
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
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Each read appends a new aggregate parameter. Use the cached AggregateClause
			''' properties to add a column only once.
			''' </summary>
			Public ReadOnly Property Num_csfc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_csfc, Parameters.Num_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCsf_csfc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCsf_csfc, Parameters.NumCsf_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcBaseCalculoISS_csfc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoISS_csfc, Parameters.PorcBaseCalculoISS_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcISS_csfc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcISS_csfc, Parameters.PorcISS_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfISS_csfc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfISS_csfc, Parameters.DeduzirNfISS_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_csfc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_csfc, Parameters.Empresa_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_csfc() As AggregateParameter 
			Get
				If _Num_csfc_W Is Nothing Then
					_Num_csfc_W = TearOff.Num_csfc
				End If
				Return _Num_csfc_W 
			End Get
		End Property

		Public ReadOnly Property NumCsf_csfc() As AggregateParameter 
			Get
				If _NumCsf_csfc_W Is Nothing Then
					_NumCsf_csfc_W = TearOff.NumCsf_csfc
				End If
				Return _NumCsf_csfc_W 
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoISS_csfc() As AggregateParameter 
			Get
				If _PorcBaseCalculoISS_csfc_W Is Nothing Then
					_PorcBaseCalculoISS_csfc_W = TearOff.PorcBaseCalculoISS_csfc
				End If
				Return _PorcBaseCalculoISS_csfc_W 
			End Get
		End Property

		Public ReadOnly Property PorcISS_csfc() As AggregateParameter 
			Get
				If _PorcISS_csfc_W Is Nothing Then
					_PorcISS_csfc_W = TearOff.PorcISS_csfc
				End If
				Return _PorcISS_csfc_W 
			End Get
		End Property

		Public ReadOnly Property DeduzirNfISS_csfc() As AggregateParameter 
			Get
				If _DeduzirNfISS_csfc_W Is Nothing Then
					_DeduzirNfISS_csfc_W = TearOff.DeduzirNfISS_csfc
				End If
				Return _DeduzirNfISS_csfc_W 
			End Get
		End Property

		Public ReadOnly Property Empresa_csfc() As AggregateParameter 
			Get
				If _Empresa_csfc_W Is Nothing Then
					_Empresa_csfc_W = TearOff.Empresa_csfc
				End If
				Return _Empresa_csfc_W 
			End Get
		End Property

		Private _Num_csfc_W As AggregateParameter = Nothing
		Private _NumCsf_csfc_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoISS_csfc_W As AggregateParameter = Nothing
		Private _PorcISS_csfc_W As AggregateParameter = Nothing
		Private _DeduzirNfISS_csfc_W As AggregateParameter = Nothing
		Private _Empresa_csfc_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cached parameters and flushes the Query's aggregate list at the same time,
		''' for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_csfc_W = Nothing
			_NumCsf_csfc_W = Nothing
			_PorcBaseCalculoISS_csfc_W = Nothing
			_PorcISS_csfc_W = Nothing
			_DeduzirNfISS_csfc_W = Nothing
			_Empresa_csfc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created lazily, once per entity.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing	
	#End Region	

	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim names As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		Dim p As Parameter
		' Every parameter except Num_csfc becomes a bracketed column name with its leading @
		' removed, plus one '?' placeholder. For example, @PorcISS_csfc gives [PorcISS_csfc] and
		' one '?'.
		For Each p In cmd.Parameters
			If p.Name <> _CodigoServicoFiscalContribuinte.Parameters.Num_csfc.Name Then
				names.Append("[")
				names.Append(p.Name.Replace("@",""))
				names.Append("],")
				values.Append("?,")
			End If
		Next
		Dim p2 As Parameter = New Parameter
		' Num_csfc is not inserted. It is marked as an output so that the trailing SELECT ? =
		' SCOPE_IDENTITY() returns the identity the database generated for the new row.
		cmd.Parameters(Parameters.Num_csfc.Name).Direction = ParameterDirectionEnum.adParamOutput
	
		' ToString(0, Length - 1) drops the trailing comma from both lists. The text has five
		' column placeholders followed by the output placeholder. Because '?' binds by position,
		' this matches CreateParameters appending the five data columns first and Num_csfc last.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", _
						  Me.QuerySource, _
						  names.ToString(0, names.Length - 1), _
						  values.ToString(0, values.Length - 1), _
						  "?")

		Return cmd	
	
	End Function
	
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Uses the same parameter set and order as the insert command, key included, and leaves
		' the statement text to GetSQLUpdate.
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd	

	End Function
	
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim q As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is appended. The declaration text from CriaDeclaracaoParametros
		' comes first, followed by the DELETE with the base class's primary-key WHERE.
		cmd.Parameters.Append(_CodigoServicoFiscalContribuinte.Parameters.Num_csfc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey() 
		Return cmd

	End Function
	
	''' <summary>
	''' GetInsertCommand relies on this order. The five data columns produce the names and
	''' placeholders in sequence, and Num_csfc must stay last to meet the final '?' of the SELECT. A
	''' new column belongs before Num_csfc.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumCsf_csfc)
		cmd.Parameters.Append(Parameters.PorcBaseCalculoISS_csfc)
		cmd.Parameters.Append(Parameters.PorcISS_csfc)
		cmd.Parameters.Append(Parameters.DeduzirNfISS_csfc)
		cmd.Parameters.Append(Parameters.Empresa_csfc)
		cmd.Parameters.Append(Parameters.Num_csfc)
	
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' list(0) declares an array with upper bound 0, so the key has exactly one column.
		Dim list(0) As String 
		list(0) = ColumnNames.Num_csfc
		Return list
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		' The identity column is the same column as the key. That is why CreateParameters puts it
		' last, the insert marks it as an output, and AddNew skips it.
		Return ColumnNames.Num_csfc
	End Function

	''' <summary>
	''' Each call rewinds first and then steps forward, so the cost grows with Index. Index 3 lands
	''' on the fourth row. Index 0 or less stays on the first row. Index of RowCount or more steps
	''' to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With RowCount 5 and Index 7, the loop runs i = 0 to 3, four moves, ending on the fifth
		' row. With RowCount 0, the bounds 0 to -2 make no move, so only Rewind runs.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If
		MyBase.Rewind()
		' Index 2 gives i = 0 to 1, two moves from the first row, which lands on the third row.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created on first access and handed once to Query.SetJoins, so later reads return the
			' same proxy the query already holds.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	Private Sub ValidaDados(ByVal objCodigoServicoFiscalContribuinteInfo As CodigoServicoFiscalContribuinteInfo)
		Try
			' Throw with no argument rethrows the same exception with its original stack trace, so
			' this Try/Catch does not change what callers see.
			ValidaDadosNotNull(objCodigoServicoFiscalContribuinteInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_csfc As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objCodigoServicoFiscalContribuinteInfo As CodigoServicoFiscalContribuinteInfo)
		Dim strErro As String = ""
		Try
			If strErro <> "" Then
				Throw New ExceptionValoresInvalidos("", strErro)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Updates the matching loaded row in place, or else appends a row. FindByPrimaryKey is given
	''' the Info, and EOF afterwards means no match, which leads to a new row. Otherwise the current
	''' row is overwritten. With no rows loaded, the search is skipped.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCodigoServicoFiscalContribuinteInfo As CodigoServicoFiscalContribuinteInfo)
		Try
			ValidaDados(objCodigoServicoFiscalContribuinteInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objCodigoServicoFiscalContribuinteInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Num_csfc is not copied because it is the identity column, assigned by the database
			' on insert.
			Me.NumCsf_csfc = objCodigoServicoFiscalContribuinteInfo.NumCsf_csfc
			Me.PorcBaseCalculoISS_csfc = objCodigoServicoFiscalContribuinteInfo.PorcBaseCalculoISS_csfc
			Me.PorcISS_csfc = objCodigoServicoFiscalContribuinteInfo.PorcISS_csfc
			Me.DeduzirNfISS_csfc = objCodigoServicoFiscalContribuinteInfo.DeduzirNfISS_csfc
			Me.Empresa_csfc = objCodigoServicoFiscalContribuinteInfo.Empresa_csfc
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Function Insert(ByVal objCodigoServicoFiscalContribuinteInfo As CodigoServicoFiscalContribuinteInfo) As Integer
		Try
			ValidaDados(objCodigoServicoFiscalContribuinteInfo)
			' The value returned is the Num_csfc the Info holds after MyBase.Insert has run with
			' it.
			MyBase.Insert(objCodigoServicoFiscalContribuinteInfo)
			Return objCodigoServicoFiscalContribuinteInfo.Num_csfc
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Overloads Sub Alter(ByVal objCodigoServicoFiscalContribuinteInfo As CodigoServicoFiscalContribuinteInfo)
		Try
			ValidaDados(objCodigoServicoFiscalContribuinteInfo)
			' Validation runs before the base update, so a validation exception leaves the
			' database untouched.
			MyBase.Alter(objCodigoServicoFiscalContribuinteInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal Num_csfc As Integer)
		Try
			ValidaDELETE(Num_csfc)
			' Builds an Info that carries only the key and delegates to the Info overload, so both
			' paths share the same database and local-row handling.
			Dim objInfo As CodigoServicoFiscalContribuinteInfo = New CodigoServicoFiscalContribuinteInfo()
			objInfo.Num_csfc = Num_csfc
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objCodigoServicoFiscalContribuinteInfo As CodigoServicoFiscalContribuinteInfo)
		Dim objEntidade As CodigoServicoFiscalContribuinte = New CodigoServicoFiscalContribuinte()
		Try
			ValidaDELETE(objCodigoServicoFiscalContribuinteInfo.Num_csfc)
			MyBase.Delete(objCodigoServicoFiscalContribuinteInfo)
			' After the database delete, the same row is also removed from the loaded recordset if
			' it is present. The search is bracketed by ArmazenarPosicaoEFiltro and
			' RestaurarPosicaoFiltro.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh Info with only the key drives the local search, so the other fields of
				' the caller's Info play no part in it.
				Dim objInfo As CodigoServicoFiscalContribuinteInfo = New CodigoServicoFiscalContribuinteInfo()
				objInfo.Num_csfc = objCodigoServicoFiscalContribuinteInfo.Num_csfc
				MyBase.FindByPrimaryKey(objInfo)
				If Not Me.DefaultView.EOF Then
					' Delete and AcceptChanges both use adAffectCurrent, so they act only on the
					' row FindByPrimaryKey positioned on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As CodigoServicoFiscalContribuinteInfo
		Dim objInfo As CodigoServicoFiscalContribuinteInfo = New CodigoServicoFiscalContribuinteInfo()
		' The condition is false when the recordset is at BOF or EOF, which means it has no
		' current row. In that case an info with default field values is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objInfo.Num_csfc = Me.Num_csfc
			objInfo.NumCsf_csfc = Me.NumCsf_csfc
			objInfo.PorcBaseCalculoISS_csfc = Me.PorcBaseCalculoISS_csfc
			objInfo.PorcISS_csfc = Me.PorcISS_csfc
			objInfo.DeduzirNfISS_csfc = Me.DeduzirNfISS_csfc
			objInfo.Empresa_csfc = Me.Empresa_csfc
		End If
		Return objInfo
	End Function

	''' <summary>
	''' Each property calls the helper again on every access, so each command builds its parameters
	''' from fresh calls. The names carry the @ prefix that GetInsertCommand and AddJoinCondition
	''' strip to get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
		
		Public Shared ReadOnly Property Num_csfc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_csfc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCsf_csfc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCsf_csfc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcBaseCalculoISS_csfc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoISS_csfc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcISS_csfc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcISS_csfc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DeduzirNfISS_csfc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DeduzirNfISS_csfc", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_csfc As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_csfc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class

	#Region "ColumnNames"

	''' <summary>
	''' Instance-property form of the ColumnNames constants, returned by ColumnNamesCOM. Its strings
	''' must stay equal to those constants.
	''' </summary>
	<ComClass()>
	Public Class CodigoServicoFiscalContribuinteColumnNames
	
		Public ReadOnly Property Num_csfc() As String
			Get
				Return "Num_csfc"
			End Get
		End Property

		Public ReadOnly Property NumCsf_csfc() As String
			Get
				Return "NumCsf_csfc"
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoISS_csfc() As String
			Get
				Return "PorcBaseCalculoISS_csfc"
			End Get
		End Property

		Public ReadOnly Property PorcISS_csfc() As String
			Get
				Return "PorcISS_csfc"
			End Get
		End Property

		Public ReadOnly Property DeduzirNfISS_csfc() As String
			Get
				Return "DeduzirNfISS_csfc"
			End Get
		End Property

		Public ReadOnly Property Empresa_csfc() As String
			Get
				Return "Empresa_csfc"
			End Get
		End Property

	End Class
	
	''' <summary>
	''' The recordset accessors, IsColumnNull, and the where, aggregate and join tear-offs all key
	''' on these names. Renaming one here changes the column every one of them targets.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
	
		Public Const Num_csfc As String = "Num_csfc"

		Public Const NumCsf_csfc As String = "NumCsf_csfc"

		Public Const PorcBaseCalculoISS_csfc As String = "PorcBaseCalculoISS_csfc"

		Public Const PorcISS_csfc As String = "PorcISS_csfc"

		Public Const DeduzirNfISS_csfc As String = "DeduzirNfISS_csfc"

		Public Const Empresa_csfc As String = "Empresa_csfc"

	End Class
	#End Region	

	''' <summary>
	''' Each auto-property starts as Nothing and is passed to GetField with its column name by the
	''' matching column property.
	''' </summary>
	Private Class MyFields
		
		Public Property Num_csfc() As UAUADODB.Field

		Public Property NumCsf_csfc() As UAUADODB.Field

		Public Property PorcBaseCalculoISS_csfc() As UAUADODB.Field

		Public Property PorcISS_csfc() As UAUADODB.Field

		Public Property DeduzirNfISS_csfc() As UAUADODB.Field

		Public Property Empresa_csfc() As UAUADODB.Field
	End Class

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. Its JoinConditions dictionary, keyed by column text, is the single
	''' store shared by the cached properties, the tear-off and AddJoinCondition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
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
		''' Clears the dictionary and the cached conditions together. Otherwise a cached property
		''' would return a condition no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_csfc_J = Nothing
			Me._NumCsf_csfc_J = Nothing
			Me._PorcBaseCalculoISS_csfc_J = Nothing
			Me._PorcISS_csfc_J = Nothing
			Me._DeduzirNfISS_csfc_J = Nothing
			Me._Empresa_csfc_J = Nothing
		End Sub		

		Public Function AddJoinCondition(
						ByVal FromJoinClause As JoinClause,
						ByVal ColumnParameter As UAUADODB.Parameter,
						Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim joinCondition As JoinCondition
			Dim columnName As String

			' Without a source clause the key is the bare column, so @Num_csfc gives Num_csfc.
			' With a source clause aliased c it gives [c].[Num_csfc].
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@","")
			Else
				columnName = String.Format("[{0}].[{1}]", _
										   FromJoinClause._joinparameter.JoinedAlias, _
										   ColumnParameter.Name.Replace("@",""))
			End If

			' An existing condition under the same key is returned as it is. A second call for the
			' same column therefore ignores the new Operand and does not add a duplicate.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				joinCondition = Me._joinparameter.JoinConditions(columnName)
			Else
				joinCondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinCondition)
			End If
			Return joinCondition
		End Function	
			
		Public ReadOnly Property Num_csfc() As JoinCondition 
			Get
				If _Num_csfc_J Is Nothing Then
					_Num_csfc_J = TearOff.Num_csfc
				End If
				Return _Num_csfc_J
			End Get
		End Property

		Public ReadOnly Property NumCsf_csfc() As JoinCondition 
			Get
				If _NumCsf_csfc_J Is Nothing Then
					_NumCsf_csfc_J = TearOff.NumCsf_csfc
				End If
				Return _NumCsf_csfc_J
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoISS_csfc() As JoinCondition 
			Get
				If _PorcBaseCalculoISS_csfc_J Is Nothing Then
					_PorcBaseCalculoISS_csfc_J = TearOff.PorcBaseCalculoISS_csfc
				End If
				Return _PorcBaseCalculoISS_csfc_J
			End Get
		End Property

		Public ReadOnly Property PorcISS_csfc() As JoinCondition 
			Get
				If _PorcISS_csfc_J Is Nothing Then
					_PorcISS_csfc_J = TearOff.PorcISS_csfc
				End If
				Return _PorcISS_csfc_J
			End Get
		End Property

		Public ReadOnly Property DeduzirNfISS_csfc() As JoinCondition 
			Get
				If _DeduzirNfISS_csfc_J Is Nothing Then
					_DeduzirNfISS_csfc_J = TearOff.DeduzirNfISS_csfc
				End If
				Return _DeduzirNfISS_csfc_J
			End Get
		End Property

		Public ReadOnly Property Empresa_csfc() As JoinCondition 
			Get
				If _Empresa_csfc_J Is Nothing Then
					_Empresa_csfc_J = TearOff.Empresa_csfc
				End If
				Return _Empresa_csfc_J
			End Get
		End Property

		Private _Num_csfc_J As JoinCondition = Nothing
		Private _NumCsf_csfc_J As JoinCondition = Nothing
		Private _PorcBaseCalculoISS_csfc_J As JoinCondition = Nothing
		Private _PorcISS_csfc_J As JoinCondition = Nothing
		Private _DeduzirNfISS_csfc_J As JoinCondition = Nothing
		Private _Empresa_csfc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
		#Region "TearOff's"
		''' <summary>
		''' Unlike the where tear-off, each property here first looks up the plain column name and
		''' adds a condition only when that name is absent. Repeated reads, even through different
		''' JoinClause wrappers, return the same condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
					
			Public ReadOnly Property Num_csfc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_csfc) Then
						Return Me._clause.JoinConditions(ColumnNames.Num_csfc)
					Else
						' These keys are plain column names. Conditions added through
						' AddJoinCondition with a source clause use the [alias].[column] form, so
						' the two kinds do not collide.
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_csfc, Parameters.Num_csfc, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalContribuinte")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		
			Public ReadOnly Property NumCsf_csfc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCsf_csfc) Then
						Return Me._clause.JoinConditions(ColumnNames.NumCsf_csfc)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.NumCsf_csfc, Parameters.NumCsf_csfc, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalContribuinte")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		
			Public ReadOnly Property PorcBaseCalculoISS_csfc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcBaseCalculoISS_csfc) Then
						Return Me._clause.JoinConditions(ColumnNames.PorcBaseCalculoISS_csfc)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.PorcBaseCalculoISS_csfc, Parameters.PorcBaseCalculoISS_csfc, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalContribuinte")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		
			Public ReadOnly Property PorcISS_csfc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcISS_csfc) Then
						Return Me._clause.JoinConditions(ColumnNames.PorcISS_csfc)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.PorcISS_csfc, Parameters.PorcISS_csfc, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalContribuinte")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		
			Public ReadOnly Property DeduzirNfISS_csfc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DeduzirNfISS_csfc) Then
						Return Me._clause.JoinConditions(ColumnNames.DeduzirNfISS_csfc)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.DeduzirNfISS_csfc, Parameters.DeduzirNfISS_csfc, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalContribuinte")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
		
			Public ReadOnly Property Empresa_csfc() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_csfc) Then
						Return Me._clause.JoinConditions(ColumnNames.Empresa_csfc)
					Else
						Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_csfc, Parameters.Empresa_csfc, "", WhereParameter.Operand.Equal, False, Nothing, "CodigoServicoFiscalContribuinte")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
	
			Private _clause As JoinParameter
		End Class
		#End Region	
	End Class	

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Shadows hides the base indexer when the object is used as JoinsProxy. An alias that is
		''' not present gives Nothing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every read, so its cached condition
					' fields are not shared between reads. The tear-off lookup still returns the
					' conditions already stored in the JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	#End Region	

End Class
