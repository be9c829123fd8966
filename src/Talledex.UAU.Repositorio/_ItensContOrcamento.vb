' Maps the ItensContOrcamento table onto the SqlClientEntity base. Typed and string properties
' read and write the seven columns of the current recordset row. Nested classes build where,
' aggregate and join conditions into the base Query. All seven columns form the primary key, and
' the Parameters class is the one place that defines the parameter names, SQL types and sizes used
' by LoadByPrimaryKey, the insert, update and delete commands, and the condition builders. AddNew,
' Insert and Alter validate an ItensContOrcamentoInfo first, and Delete also removes the matching
' row from the loaded recordset. Where, Aggregate and Joins are created on first use and cached,
' so conditions build up until the matching reset.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so it is used through a derived class; every member works on the recordset and
''' Query inherited from SqlClientEntity.
''' </summary>
Public MustInherit Class _ItensContOrcamento
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the insert and delete
		' commands, and every where parameter read it, so it must be set before any of them run.
		Me.QuerySource = "ItensContOrcamento"
	End Sub

	''' <summary>
	''' Adds an empty row through the base with no validation. The overload that takes an
	''' ItensContOrcamentoInfo validates first and reuses a loaded row that has the same key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub 'AddNew 

#Region " LoadAll "

	Public Function LoadAll() As Boolean

		' Loads every row of the table into the recordset. Here the table name is not wrapped in
		' brackets, unlike in LoadByPrimaryKey and the generated commands.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function

#End Region

#Region "LoadByPrimaryKey"

	''' <summary>
	''' Loads the rows that match all seven key values. The signature takes them in alphabetical
	''' order, but they go into parms in table column order, the same order CreateParameters and
	''' GetDeleteCommand use.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Contrato_icorc As Integer, ByVal Empresa_icorc As Int16, ByVal ItemCont_icorc As Int16, ByVal Item_icorc As String, ByVal NumOrca_icorc As Integer, ByVal Obra_icorc As String, ByVal Serv_icorc As String) As Boolean

		' parms maps each ADODB Parameter from the Parameters class to its value. It is used
		' twice: to build the declaration text that goes in front of the SELECT, and again as the
		' values passed to LoadFromSql.
		Dim parms As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		parms.Add(_ItensContOrcamento.Parameters.Empresa_icorc, Empresa_icorc)
		parms.Add(_ItensContOrcamento.Parameters.Obra_icorc, Obra_icorc)
		parms.Add(_ItensContOrcamento.Parameters.NumOrca_icorc, NumOrca_icorc)
		parms.Add(_ItensContOrcamento.Parameters.Item_icorc, Item_icorc)
		parms.Add(_ItensContOrcamento.Parameters.Serv_icorc, Serv_icorc)
		parms.Add(_ItensContOrcamento.Parameters.ItemCont_icorc, ItemCont_icorc)
		parms.Add(_ItensContOrcamento.Parameters.Contrato_icorc, Contrato_icorc)

		'Cria declaração de parametros para o SQL 
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' wherePrimaryKey is still empty here, so the text ends right after the WHERE keyword. The
		' key condition is filled in on the next step and appended in the LoadFromSql call, so the
		' final text is the declarations, then SELECT ... WHERE, then the base-built condition.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		wherePrimaryKey = Me.GetWherePrimaryKey

		Return MyBase.LoadFromSql(strSQL + wherePrimaryKey, parms)

	End Function

#End Region

	''' <summary>
	''' Cache for the COM-facing column-name object; it stays Nothing until ColumnNamesCOM is first
	''' called and is reused after that.
	''' </summary>
	Private _ItensContOrcamentoColumnNamesCOM As ItensContOrcamentoColumnNames

	''' <summary>
	''' ColumnNames is marked ComVisible(False), so COM callers cannot read its constants. This
	''' instance exposes the same names to them as read-only properties and is created once per
	''' entity.
	''' </summary>
	Public Overloads Function ColumnNamesCOM() As ItensContOrcamentoColumnNames
		If _ItensContOrcamentoColumnNamesCOM Is Nothing Then
			_ItensContOrcamentoColumnNamesCOM = New ItensContOrcamentoColumnNames
		End If
		Return _ItensContOrcamentoColumnNamesCOM
	End Function

#Region "ColumnNames"
	''' <summary>
	''' The keys used by the where, aggregate and join builders. Each value equals both the database
	''' column name and the Parameters name without its leading @.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_icorc As String = "Empresa_icorc"
		Public Const Obra_icorc As String = "Obra_icorc"
		Public Const NumOrca_icorc As String = "NumOrca_icorc"
		Public Const Item_icorc As String = "Item_icorc"
		Public Const Serv_icorc As String = "Serv_icorc"
		Public Const ItemCont_icorc As String = "ItemCont_icorc"
		Public Const Contrato_icorc As String = "Contrato_icorc"
	End Class

	''' <summary>
	''' ComClass exposes this class to COM. Each property returns the same text as the ColumnNames
	''' constant of the same name, so the two must be changed together.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ItensContOrcamentoColumnNames

		Public ReadOnly Property Empresa_icorc() As String
			Get
				Return "Empresa_icorc"
			End Get
		End Property

		Public ReadOnly Property Obra_icorc() As String
			Get
				Return "Obra_icorc"
			End Get
		End Property

		Public ReadOnly Property NumOrca_icorc() As String
			Get
				Return "NumOrca_icorc"
			End Get
		End Property

		Public ReadOnly Property Item_icorc() As String
			Get
				Return "Item_icorc"
			End Get
		End Property

		Public ReadOnly Property Serv_icorc() As String
			Get
				Return "Serv_icorc"
			End Get
		End Property

		Public ReadOnly Property ItemCont_icorc() As String
			Get
				Return "ItemCont_icorc"
			End Get
		End Property

		Public ReadOnly Property Contrato_icorc() As String
			Get
				Return "Contrato_icorc"
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' One Field slot per column. Each typed property passes its slot, together with the column
	''' name, to the base GetField on every read and write.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_icorc() As Field
			Get
				Return Me._Empresa_icorc
			End Get
			Set(ByVal Value As Field)
				Me._Empresa_icorc = Value
			End Set
		End Property
		Private _Empresa_icorc As Field
		Public Property Obra_icorc() As Field
			Get
				Return Me._Obra_icorc
			End Get
			Set(ByVal Value As Field)
				Me._Obra_icorc = Value
			End Set
		End Property
		Private _Obra_icorc As Field
		Public Property NumOrca_icorc() As Field
			Get
				Return Me._NumOrca_icorc
			End Get
			Set(ByVal Value As Field)
				Me._NumOrca_icorc = Value
			End Set
		End Property
		Private _NumOrca_icorc As Field
		Public Property Item_icorc() As Field
			Get
				Return Me._Item_icorc
			End Get
			Set(ByVal Value As Field)
				Me._Item_icorc = Value
			End Set
		End Property
		Private _Item_icorc As Field
		Public Property Serv_icorc() As Field
			Get
				Return Me._Serv_icorc
			End Get
			Set(ByVal Value As Field)
				Me._Serv_icorc = Value
			End Set
		End Property
		Private _Serv_icorc As Field
		Public Property ItemCont_icorc() As Field
			Get
				Return Me._ItemCont_icorc
			End Get
			Set(ByVal Value As Field)
				Me._ItemCont_icorc = Value
			End Set
		End Property
		Private _ItemCont_icorc As Field
		Public Property Contrato_icorc() As Field
			Get
				Return Me._Contrato_icorc
			End Get
			Set(ByVal Value As Field)
				Me._Contrato_icorc = Value
			End Set
		End Property
		Private _Contrato_icorc As Field
	End Class

	''' <summary>
	''' A single MyFields instance per entity, shared by the typed and the string properties below.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' The typed accessors read and write the current row through GetField and the base Get and Set
	''' helpers. The .NET types follow the SQL types in Parameters: SmallInt is Int16, Int is
	''' Integer and VarChar is String.
	''' </summary>
	Public Overridable Property Empresa_icorc() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_icorc, "Empresa_icorc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_icorc, "Empresa_icorc"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns have their lengths set in Parameters: 5 for Obra_icorc, 50 for Item_icorc and
	''' 10 for Serv_icorc.
	''' </summary>
	Public Overridable Property Obra_icorc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_icorc, "Obra_icorc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_icorc, "Obra_icorc"), Value)
		End Set
	End Property

	''' <summary>
	''' NumOrca_icorc is an Int column, so it uses GetInteger and SetInteger.
	''' </summary>
	Public Overridable Property NumOrca_icorc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumOrca_icorc, "NumOrca_icorc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumOrca_icorc, "NumOrca_icorc"), Value)
		End Set
	End Property

	''' <summary>
	''' Item_icorc is a VarChar key column; it is one of the three that ValidaDadosNotNull rejects
	''' when Nothing.
	''' </summary>
	Public Overridable Property Item_icorc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Item_icorc, "Item_icorc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Item_icorc, "Item_icorc"), Value)
		End Set
	End Property

	''' <summary>
	''' Serv_icorc is also a VarChar key column checked for Nothing by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property Serv_icorc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_icorc, "Serv_icorc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Serv_icorc, "Serv_icorc"), Value)
		End Set
	End Property

	''' <summary>
	''' ItemCont_icorc is SmallInt like Empresa_icorc, so both use GetShort and SetShort.
	''' </summary>
	Public Overridable Property ItemCont_icorc() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.ItemCont_icorc, "ItemCont_icorc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.ItemCont_icorc, "ItemCont_icorc"), Value)
		End Set
	End Property

	''' <summary>
	''' Contrato_icorc is Int like NumOrca_icorc and goes through the integer helpers.
	''' </summary>
	Public Overridable Property Contrato_icorc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_icorc, "Contrato_icorc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_icorc, "Contrato_icorc"), Value)
		End Set
	End Property

	''' <summary>
	''' String view of Empresa_icorc. A null column reads as String.Empty. Assigning String.Empty
	''' sets the column to null instead of storing zero; any other text is converted by
	''' SetShortAsString and then stored through the typed setter.
	''' </summary>
	Public Overridable Property s_Empresa_icorc() As String
		Get
			If Me.IsColumnNull("Empresa_icorc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_icorc, "Empresa_icorc"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column. A single space is not treated as empty and goes on to the
			' conversion.
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_icorc")
			Else
				' The converted value goes through the typed Empresa_icorc setter, so it lands in
				' the same Field slot as a direct assignment.
				Me.Empresa_icorc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this string column, the empty-string rule means an empty Obra_icorc cannot be stored
	''' through this property: assigning String.Empty sets the column to null.
	''' </summary>
	Public Overridable Property s_Obra_icorc() As String
		Get
			If Me.IsColumnNull("Obra_icorc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_icorc, "Obra_icorc"))
			End If
		End Get
		Set(ByVal Value As String)
			' Nothing and String.Empty both take this branch, for the same reason as in
			' s_Empresa_icorc.
			If String.Empty = value Then
				Me.SetColumnNull("Obra_icorc")
			Else
				Me.Obra_icorc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer version of the same pattern: null reads as empty text, and empty text writes null.
	''' </summary>
	Public Overridable Property s_NumOrca_icorc() As String
		Get
			If Me.IsColumnNull("NumOrca_icorc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumOrca_icorc, "NumOrca_icorc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumOrca_icorc")
			Else
				' Non-empty text is converted by SetIntegerAsString before it reaches the typed
				' NumOrca_icorc setter.
				Me.NumOrca_icorc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Item_icorc follows the same rule as Obra_icorc: empty text cannot be stored and becomes a
	''' null column.
	''' </summary>
	Public Overridable Property s_Item_icorc() As String
		Get
			If Me.IsColumnNull("Item_icorc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_icorc, "Item_icorc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Item_icorc")
			Else
				Me.Item_icorc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Serv_icorc follows the same string rule; a null column reads back as String.Empty.
	''' </summary>
	Public Overridable Property s_Serv_icorc() As String
		Get
			If Me.IsColumnNull("Serv_icorc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_icorc, "Serv_icorc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Serv_icorc")
			Else
				Me.Serv_icorc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' SmallInt version of the pattern, using GetShortAsString and SetShortAsString as
	''' s_Empresa_icorc does.
	''' </summary>
	Public Overridable Property s_ItemCont_icorc() As String
		Get
			If Me.IsColumnNull("ItemCont_icorc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.ItemCont_icorc, "ItemCont_icorc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ItemCont_icorc")
			Else
				Me.ItemCont_icorc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Int version of the pattern, matching s_NumOrca_icorc.
	''' </summary>
	Public Overridable Property s_Contrato_icorc() As String
		Get
			If Me.IsColumnNull("Contrato_icorc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_icorc, "Contrato_icorc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Contrato_icorc")
			Else
				Me.Contrato_icorc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created on the first read of Where and then reused, so conditions obtained through it stay
	''' registered on Query until WhereClauseReset runs.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Each column property returns one WhereParameter, cached in its _W field. Repeated reads of
	''' the same column give back the same object, and it is added to the Query only once. TearOff
	''' instead adds a new parameter on every read, which lets one column appear in more than one
	''' condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each read creates a new WhereParameter with the Equal operand, built from the
		''' ColumnNames key and a Parameter from the Parameters class. It is registered on the
		''' entity's Query under QuerySource before it is returned.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

		
			Public ReadOnly Property Empresa_icorc() As WhereParameter
				Get
					' Reading this property has a side effect: the condition is added to the query
					' even if the caller discards the result.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_icorc, Parameters.Empresa_icorc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_icorc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_icorc, Parameters.Obra_icorc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_icorc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_icorc, Parameters.NumOrca_icorc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_icorc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_icorc, Parameters.Item_icorc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_icorc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_icorc, Parameters.Serv_icorc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemCont_icorc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemCont_icorc, Parameters.ItemCont_icorc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_icorc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_icorc, Parameters.Contrato_icorc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' The first read goes through TearOff and so registers the condition; later reads return
		''' the cached object and add nothing.
		''' </summary>
		Public ReadOnly Property Empresa_icorc() As WhereParameter
			Get
				If _Empresa_icorc_W Is Nothing Then
					_Empresa_icorc_W = TearOff.Empresa_icorc
				End If
				Return _Empresa_icorc_W
			End Get
		End Property

		Public ReadOnly Property Obra_icorc() As WhereParameter
			Get
				If _Obra_icorc_W Is Nothing Then
					_Obra_icorc_W = TearOff.Obra_icorc
				End If
				Return _Obra_icorc_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_icorc() As WhereParameter
			Get
				If _NumOrca_icorc_W Is Nothing Then
					_NumOrca_icorc_W = TearOff.NumOrca_icorc
				End If
				Return _NumOrca_icorc_W
			End Get
		End Property

		Public ReadOnly Property Item_icorc() As WhereParameter
			Get
				If _Item_icorc_W Is Nothing Then
					_Item_icorc_W = TearOff.Item_icorc
				End If
				Return _Item_icorc_W
			End Get
		End Property

		Public ReadOnly Property Serv_icorc() As WhereParameter
			Get
				If _Serv_icorc_W Is Nothing Then
					_Serv_icorc_W = TearOff.Serv_icorc
				End If
				Return _Serv_icorc_W
			End Get
		End Property

		Public ReadOnly Property ItemCont_icorc() As WhereParameter
			Get
				If _ItemCont_icorc_W Is Nothing Then
					_ItemCont_icorc_W = TearOff.ItemCont_icorc
				End If
				Return _ItemCont_icorc_W
			End Get
		End Property

		Public ReadOnly Property Contrato_icorc() As WhereParameter
			Get
				If _Contrato_icorc_W Is Nothing Then
					_Contrato_icorc_W = TearOff.Contrato_icorc
				End If
				Return _Contrato_icorc_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column; Nothing means this clause has not yet registered a condition
		''' for that column.
		''' </summary>
		Private _Empresa_icorc_W As WhereParameter = Nothing
		Private _Obra_icorc_W As WhereParameter = Nothing
		Private _NumOrca_icorc_W As WhereParameter = Nothing
		Private _Item_icorc_W As WhereParameter = Nothing
		Private _Serv_icorc_W As WhereParameter = Nothing
		Private _ItemCont_icorc_W As WhereParameter = Nothing
		Private _Contrato_icorc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter, then asks the Query to flush its where parameters,
		''' including any added through TearOff.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_icorc_W = Nothing
		_Obra_icorc_W = Nothing
		_NumOrca_icorc_W = Nothing
		_Item_icorc_W = Nothing
		_Serv_icorc_W = Nothing
		_ItemCont_icorc_W = Nothing
		_Contrato_icorc_W = Nothing
				' Both steps are needed. Clearing only the fields would leave the old conditions
				' in the Query. Flushing only the Query would leave the cache returning parameters
				' that are no longer registered, and later reads would never add them back.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class


	''' <summary>
	''' Same lazy pattern as Where: one AggregateClause per entity, created on first read.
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

	''' <summary>
	''' Same design as WhereClause, for aggregate parameters. Cached column properties register
	''' once, TearOff registers on every read, and AggregateClauseReset clears both the cache and
	''' the Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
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

		''' <summary>
		''' Each read creates an AggregateParameter from the column key and its Parameter, adds it
		''' to the Query and returns it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_icorc() As AggregateParameter
			Get
				' Unlike the where path, AddAggregateParameter is given no table name, and no
				' operand is set.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_icorc, Parameters.Empresa_icorc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_icorc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_icorc, Parameters.Obra_icorc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumOrca_icorc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_icorc, Parameters.NumOrca_icorc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_icorc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_icorc, Parameters.Item_icorc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_icorc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_icorc, Parameters.Serv_icorc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemCont_icorc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemCont_icorc, Parameters.ItemCont_icorc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_icorc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_icorc, Parameters.Contrato_icorc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Cached the same way as the where columns: the first read registers the parameter through
		''' TearOff, and later reads reuse it.
		''' </summary>
		Public ReadOnly Property Empresa_icorc() As AggregateParameter
			Get
				If _Empresa_icorc_W Is Nothing Then
					_Empresa_icorc_W = TearOff.Empresa_icorc
				End If
				Return _Empresa_icorc_W
			End Get
		End Property

		Public ReadOnly Property Obra_icorc() As AggregateParameter
			Get
				If _Obra_icorc_W Is Nothing Then
					_Obra_icorc_W = TearOff.Obra_icorc
				End If
				Return _Obra_icorc_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_icorc() As AggregateParameter
			Get
				If _NumOrca_icorc_W Is Nothing Then
					_NumOrca_icorc_W = TearOff.NumOrca_icorc
				End If
				Return _NumOrca_icorc_W
			End Get
		End Property

		Public ReadOnly Property Item_icorc() As AggregateParameter
			Get
				If _Item_icorc_W Is Nothing Then
					_Item_icorc_W = TearOff.Item_icorc
				End If
				Return _Item_icorc_W
			End Get
		End Property

		Public ReadOnly Property Serv_icorc() As AggregateParameter
			Get
				If _Serv_icorc_W Is Nothing Then
					_Serv_icorc_W = TearOff.Serv_icorc
				End If
				Return _Serv_icorc_W
			End Get
		End Property

		Public ReadOnly Property ItemCont_icorc() As AggregateParameter
			Get
				If _ItemCont_icorc_W Is Nothing Then
					_ItemCont_icorc_W = TearOff.ItemCont_icorc
				End If
				Return _ItemCont_icorc_W
			End Get
		End Property

		Public ReadOnly Property Contrato_icorc() As AggregateParameter
			Get
				If _Contrato_icorc_W Is Nothing Then
					_Contrato_icorc_W = TearOff.Contrato_icorc
				End If
				Return _Contrato_icorc_W
			End Get
		End Property

		''' <summary>
		''' One aggregate cache slot per column; Nothing means this clause has not registered that
		''' column yet.
		''' </summary>
		Private _Empresa_icorc_W As AggregateParameter = Nothing
		Private _Obra_icorc_W As AggregateParameter = Nothing
		Private _NumOrca_icorc_W As AggregateParameter = Nothing
		Private _Item_icorc_W As AggregateParameter = Nothing
		Private _Serv_icorc_W As AggregateParameter = Nothing
		Private _ItemCont_icorc_W As AggregateParameter = Nothing
		Private _Contrato_icorc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the aggregate cache and then flushes the Query's aggregate parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_icorc_W = Nothing
			_Obra_icorc_W = Nothing
			_NumOrca_icorc_W = Nothing
			_Item_icorc_W = Nothing
			_Serv_icorc_W = Nothing
			_ItemCont_icorc_W = Nothing
			_Contrato_icorc_W = Nothing
				' This flush is required for the reason given in WhereClauseReset: otherwise the
				' cleared fields and the registered parameters would disagree.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Builds an INSERT with one bracketed column and one ? marker for each parameter, in
	''' CreateParameters order. For the seven parameters the result is INSERT INTO
	''' [ItensContOrcamento] ([Empresa_icorc],...,[Contrato_icorc]) VALUES (?,?,?,?,?,?,?). The
	''' markers are positional, so the values must be bound in that same order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = new Command()
		Dim col As New StringBuilder()
		Dim val As New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		Dim param As Parameter
		' Column names are the parameter names with the @ removed, so each Parameters name must
		' match its column exactly.
		For Each param In cmd.Parameters
			col.Append("[")
			col.Append(param.Name.Replace("@", ""))
			col.Append("],")
			val.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. An empty list would
		' make the length -1, but CreateParameters always appends seven parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, col.ToString(0, col.Length - 1), val.ToString(0, val.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same seven parameters as the insert. The SQL text comes from the base GetSQLUpdate,
	''' which is given the command's parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = new Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Appends the key parameters in the same column order as CreateParameters. The text is then
	''' the declaration block from CriaDeclaracaoParametros, followed by DELETE ... WHERE and the
	''' base key condition, the same layout LoadByPrimaryKey uses for its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim cmd As Command = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Empresa_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Obra_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.NumOrca_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Item_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Serv_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.ItemCont_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Contrato_icorc)

		'Cria declaração de parametros para o SQL 
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()

		return cmd

	End Function

	''' <summary>
	''' Fixes the parameter order shared by the insert and update commands. Each read of a
	''' Parameters property calls CriaADODBAParameter again.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)

		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Empresa_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Obra_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.NumOrca_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Item_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Serv_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.ItemCont_icorc)
		cmd.Parameters.Append(_ItensContOrcamento.Parameters.Contrato_icorc)

	End Sub

	''' <summary>
	''' Lists the key columns in alphabetical order, the order of the LoadByPrimaryKey, ValidaDELETE
	''' and Delete signatures, while the parameters are built in table column order. All seven
	''' columns are part of the key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() { _
				"Contrato_icorc", _
				"Empresa_icorc", _
				"ItemCont_icorc", _
				"Item_icorc", _
				"NumOrca_icorc", _
				"Obra_icorc", _
				"Serv_icorc" _
		}

	End Function

	''' <summary>
	''' Moves the recordset cursor to row Index, counting from zero, by rewinding and stepping
	''' forward. For example, with RowCount 3 and Index 2 it makes two MoveNext calls and stops on
	''' the third row. Any Index at or above RowCount makes RowCount - 1 moves and leaves the
	''' cursor on the last row. Index 0 or below leaves it on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer
		' With RowCount 3 and Index 5, the loop runs twice, so the cursor ends on the last row.
		If Index >= MyBase.RowCount Then
			' On an empty recordset RowCount is 0, so even Index 0 takes this branch. The loop
			' then runs from 0 to -2, makes no move, and only Rewind has an effect.
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' With Index 1 and RowCount 3, the loop runs from 0 to 0, makes one MoveNext, and
			' stops on the second row.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created on first read and given to Query.SetJoins only once. Because _joins is
	''' never reset, the Query keeps this same JoinsProxy for the life of the entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Only the not-null check runs here. The Catch rethrows with a bare Throw, so callers receive
	''' ExceptionValoresInvalidos as it was raised.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensContOrcamentoInfo As ItensContOrcamentoInfo)

		Try
			ValidaDadosNotNull(objItensContOrcamentoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Contrato_icorc As Integer, ByVal Empresa_icorc As Int16, ByVal ItemCont_icorc As Int16, ByVal Item_icorc As String, ByVal NumOrca_icorc As Integer, ByVal Obra_icorc As String, ByVal Serv_icorc As String)

	End Sub

	''' <summary>
	''' Collects the names of the three string key columns that are Nothing, each followed by a
	''' comma, and throws once with the whole list. For example, if Obra_icorc and Serv_icorc are
	''' Nothing, strCampos is "Obra_icorc,Serv_icorc,". The numeric columns are not checked, and an
	''' empty string passes because only Nothing is tested.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensContOrcamentoInfo As ItensContOrcamentoInfo)

		Dim strCampos As String = ""
		Try
			If objItensContOrcamentoInfo.Obra_icorc Is Nothing Then
				strCampos &= "Obra_icorc,"
			End If
			If objItensContOrcamentoInfo.Item_icorc Is Nothing Then
				strCampos &= "Item_icorc,"
			End If
			If objItensContOrcamentoInfo.Serv_icorc Is Nothing Then
				strCampos &= "Serv_icorc,"
			End If
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates first, then picks the row that receives the values. If rows are loaded,
	''' FindByPrimaryKey looks for a row with the same key, and a new row is added only when none is
	''' found (EOF). If no rows are loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensContOrcamentoInfo As ItensContOrcamentoInfo)

		Try
			ValidaDados(objItensContOrcamentoInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItensContOrcamentoInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The seven fields are written to whichever row is current, so a matching loaded row
			' is updated in memory instead of duplicated.
			Me.Empresa_icorc = objItensContOrcamentoInfo.Empresa_icorc
			Me.Obra_icorc = objItensContOrcamentoInfo.Obra_icorc
			Me.NumOrca_icorc = objItensContOrcamentoInfo.NumOrca_icorc
			Me.Item_icorc = objItensContOrcamentoInfo.Item_icorc
			Me.Serv_icorc = objItensContOrcamentoInfo.Serv_icorc
			Me.ItemCont_icorc = objItensContOrcamentoInfo.ItemCont_icorc
			Me.Contrato_icorc = objItensContOrcamentoInfo.Contrato_icorc
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Runs the same not-null validation as AddNew, then hands the info object to the base Insert.
	''' </summary>
	Public Overloads Sub Insert(ByVal objItensContOrcamentoInfo As ItensContOrcamentoInfo)

		Try
			ValidaDados(objItensContOrcamentoInfo)
			MyBase.Insert(objItensContOrcamentoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates in the same way, then passes the info object to the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objItensContOrcamentoInfo As ItensContOrcamentoInfo)

		Try
			ValidaDados(objItensContOrcamentoInfo)
			MyBase.Alter(objItensContOrcamentoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Packs the seven key values into a new ItensContOrcamentoInfo and calls the Info overload, so
	''' both Delete paths share the database delete and the in-memory cleanup.
	''' </summary>
	Public Overloads Sub Delete(ByVal Contrato_icorc As Integer, ByVal Empresa_icorc As Int16, ByVal ItemCont_icorc As Int16, ByVal Item_icorc As String, ByVal NumOrca_icorc As Integer, ByVal Obra_icorc As String, ByVal Serv_icorc As String)

		Try
			ValidaDELETE(Contrato_icorc, Empresa_icorc, ItemCont_icorc, Item_icorc, NumOrca_icorc, Obra_icorc, Serv_icorc)
			Dim objInfo As New ItensContOrcamentoInfo()
			objInfo.Empresa_icorc = Empresa_icorc
			objInfo.Obra_icorc = Obra_icorc
			objInfo.NumOrca_icorc = NumOrca_icorc
			objInfo.Item_icorc = Item_icorc
			objInfo.Serv_icorc = Serv_icorc
			objInfo.ItemCont_icorc = ItemCont_icorc
			objInfo.Contrato_icorc = Contrato_icorc
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base first. Then, if rows are loaded, it looks up the same key in the
	''' recordset, deletes and accepts that single row when found, and restores the saved position
	''' and filter. This keeps the loaded rows in line with the delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal objItensContOrcamentoInfo As ItensContOrcamentoInfo)

		Dim objItensContOrcamento As New ItensContOrcamento()
		Try
			ValidaDELETE(objItensContOrcamentoInfo.Contrato_icorc, objItensContOrcamentoInfo.Empresa_icorc, objItensContOrcamentoInfo.ItemCont_icorc, objItensContOrcamentoInfo.Item_icorc, objItensContOrcamentoInfo.NumOrca_icorc, objItensContOrcamentoInfo.Obra_icorc, objItensContOrcamentoInfo.Serv_icorc)
			MyBase.Delete(objItensContOrcamentoInfo)
			If MyBase.RowCount <> 0 Then
				' The position and filter are saved before FindByPrimaryKey moves the cursor and
				' restored afterwards, so the caller's current row and filter are put back after
				' the search.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As New ItensContOrcamentoInfo()
				objInfo.Empresa_icorc = objItensContOrcamentoInfo.Empresa_icorc
				objInfo.Obra_icorc = objItensContOrcamentoInfo.Obra_icorc
				objInfo.NumOrca_icorc = objItensContOrcamentoInfo.NumOrca_icorc
				objInfo.Item_icorc = objItensContOrcamentoInfo.Item_icorc
				objInfo.Serv_icorc = objItensContOrcamentoInfo.Serv_icorc
				objInfo.ItemCont_icorc = objItensContOrcamentoInfo.ItemCont_icorc
				objInfo.Contrato_icorc = objItensContOrcamentoInfo.Contrato_icorc
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' adAffectCurrent limits both the recordset delete and AcceptChanges to the
					' row that was found, leaving pending changes on other rows alone.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the row was found, but only when RowCount was non-zero; with
				' an empty recordset nothing was saved, so nothing is restored.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the seven columns of the current row into a new info object through the typed
	''' getters, so AddNew, Insert or Delete can take it back.
	''' </summary>
	Public Function GetInfoData() As ItensContOrcamentoInfo

		Dim objInfo As New ItensContOrcamentoInfo()
		' The condition is false when there is no current row, that is, when EOF or BOF is set. In
		' that case a blank info object with default values is returned instead of failing on the
		' field reads.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objInfo.Empresa_icorc = Me.Empresa_icorc
			objInfo.Obra_icorc = Me.Obra_icorc
			objInfo.NumOrca_icorc = Me.NumOrca_icorc
			objInfo.Item_icorc = Me.Item_icorc
			objInfo.Serv_icorc = Me.Serv_icorc
			objInfo.ItemCont_icorc = Me.ItemCont_icorc
			objInfo.Contrato_icorc = Me.Contrato_icorc
		End If
		Return objInfo

	End Function

	'<Issue 1325 - Incluído Atributo ComVisible />
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters 
		
		''' <summary>
		''' Each property calls CriaADODBAParameter with @ plus the column name, the SQL type and a
		''' size. The numeric types pass a size of 0, and the VarChar ones pass their column length.
		''' </summary>
		Public Shared ReadOnly Property Empresa_icorc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_icorc", SqlDbType.SmallInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property Obra_icorc() As Parameter
			Get
				' Obra_icorc is VarChar of length 5. GetInsertCommand and AddJoinCondition remove
				' the @ from this name to get the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_icorc", SqlDbType.VarChar, 5)
			End Get
		End Property
				
		Public Shared ReadOnly Property NumOrca_icorc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_icorc", SqlDbType.Int, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property Item_icorc() As Parameter
			Get
				' Item_icorc is VarChar of length 50, the widest of the three string keys.
				Return UAUADODBUtil.CriaADODBAParameter("@Item_icorc", SqlDbType.VarChar, 50)
			End Get
		End Property
				
		Public Shared ReadOnly Property Serv_icorc() As Parameter
			Get
				' Serv_icorc is VarChar of length 10.
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_icorc", SqlDbType.VarChar, 10)
			End Get
		End Property
				
		Public Shared ReadOnly Property ItemCont_icorc() As Parameter
			Get
				' ItemCont_icorc is SmallInt, matching the Int16 type of its property.
				Return UAUADODBUtil.CriaADODBAParameter("@ItemCont_icorc", SqlDbType.SmallInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property Contrato_icorc() As Parameter
			Get
				' Contrato_icorc is Int, matching the Integer type of its property.
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_icorc", SqlDbType.Int, 0)
			End Get
		End Property
				
	End Class

	''' <summary>
	''' Wraps one JoinParameter from the query's join list, obtained through JoinsProxy by alias.
	''' Its column properties cache the JoinCondition for this table's columns, and AddJoinCondition
	''' links a column of another joined table by naming it through that table's alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

#Region "JoinClause TearOff's"

		''' <summary>
		''' Unlike the where tear-off, each property first looks up the column name in the
		''' JoinParameter's JoinConditions and returns an existing condition if there is one. A
		''' column therefore gets at most one condition per join, even across separate JoinClause
		''' instances.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
			Public ReadOnly Property Empresa_icorc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_icorc) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_icorc)
					Else
						' A new condition uses the Equal operand and passes the literal table name
						' ItensContOrcamento as its last argument, then is added to the join
						' parameter.
						where = New JoinCondition(ColumnNames.Empresa_icorc, Parameters.Empresa_icorc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContOrcamento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_icorc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_icorc) Then
						where = _clause.JoinConditions(ColumnNames.Obra_icorc)
					Else
						where = New JoinCondition(ColumnNames.Obra_icorc, Parameters.Obra_icorc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContOrcamento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_icorc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumOrca_icorc) Then
						where = _clause.JoinConditions(ColumnNames.NumOrca_icorc)
					Else
						where = New JoinCondition(ColumnNames.NumOrca_icorc, Parameters.NumOrca_icorc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContOrcamento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_icorc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Item_icorc) Then
						where = _clause.JoinConditions(ColumnNames.Item_icorc)
					Else
						where = New JoinCondition(ColumnNames.Item_icorc, Parameters.Item_icorc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContOrcamento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_icorc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_icorc) Then
						where = _clause.JoinConditions(ColumnNames.Serv_icorc)
					Else
						where = New JoinCondition(ColumnNames.Serv_icorc, Parameters.Serv_icorc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContOrcamento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemCont_icorc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ItemCont_icorc) Then
						where = _clause.JoinConditions(ColumnNames.ItemCont_icorc)
					Else
						where = New JoinCondition(ColumnNames.ItemCont_icorc, Parameters.ItemCont_icorc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContOrcamento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_icorc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_icorc) Then
						where = _clause.JoinConditions(ColumnNames.Contrato_icorc)
					Else
						where = New JoinCondition(ColumnNames.Contrato_icorc, Parameters.Contrato_icorc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContOrcamento")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

#End Region	

		''' <summary>
		''' Stores the JoinParameter that the tear-off and every method below act on.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is built over the same JoinParameter, not over this JoinClause, so its
		''' lookups see conditions added by any wrapper.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Delegates to the JoinParameter's result-column list for the joined table;
		''' ClearResultColumn empties that same list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions on the JoinParameter and the cached fields together. Without
		''' clearing the fields, the cache would keep returning conditions that are no longer in
		''' JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_icorc_J = Nothing
			Me._Obra_icorc_J = Nothing
			Me._NumOrca_icorc_J = Nothing
			Me._Item_icorc_J = Nothing
			Me._Serv_icorc_J = Nothing
			Me._ItemCont_icorc_J = Nothing
			Me._Contrato_icorc_J = Nothing
		End Sub

		''' <summary>
		''' Builds the key from the parameter name without its @. With no FromJoinClause the key is
		''' the bare column name, such as Empresa_icorc. With a FromJoinClause whose alias is O, it
		''' becomes [O].[Empresa_icorc].
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumName As String
            If FromJoinClause Is Nothing Then
                ColumName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If


            Dim joinCondition As JoinCondition
            ' If a condition with this key already exists it is returned instead of adding a
            ' second one. A bare key is the same one the column properties look up, so both can
            ' return the same condition. New conditions use the given operand (default Equal) and
            ' no table name.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumName) Then
                joinCondition = Me._joinparameter.JoinConditions(ColumName)
            Else
                joinCondition = New JoinCondition(ColumName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCondition)
            End If
            Return joinCondition
        End Function

		''' <summary>
		''' Per-instance cache for this table's join conditions; it is emptied by
		''' ClearJoinConditions.
		''' </summary>
		Private _Empresa_icorc_J As JoinCondition = Nothing
		Private _Obra_icorc_J As JoinCondition = Nothing
		Private _NumOrca_icorc_J As JoinCondition = Nothing
		Private _Item_icorc_J As JoinCondition = Nothing
		Private _Serv_icorc_J As JoinCondition = Nothing
		Private _ItemCont_icorc_J As JoinCondition = Nothing
		Private _Contrato_icorc_J As JoinCondition = Nothing

		''' <summary>
		''' The first read goes through TearOff, which may return a condition already in the join;
		''' the result is then cached only in this JoinClause.
		''' </summary>
		Public ReadOnly Property Empresa_icorc() As JoinCondition
			Get
				If Me._Empresa_icorc_J Is Nothing Then
					Me._Empresa_icorc_J = Me.TearOff.Empresa_icorc
				End If
				Return Me._Empresa_icorc_J
			End Get
		End Property

		Public ReadOnly Property Obra_icorc() As JoinCondition
			Get
				If Me._Obra_icorc_J Is Nothing Then
					Me._Obra_icorc_J = Me.TearOff.Obra_icorc
				End If
				Return Me._Obra_icorc_J
			End Get
		End Property

		Public ReadOnly Property NumOrca_icorc() As JoinCondition
			Get
				If Me._NumOrca_icorc_J Is Nothing Then
					Me._NumOrca_icorc_J = Me.TearOff.NumOrca_icorc
				End If
				Return Me._NumOrca_icorc_J
			End Get
		End Property

		Public ReadOnly Property Item_icorc() As JoinCondition
			Get
				If Me._Item_icorc_J Is Nothing Then
					Me._Item_icorc_J = Me.TearOff.Item_icorc
				End If
				Return Me._Item_icorc_J
			End Get
		End Property

		Public ReadOnly Property Serv_icorc() As JoinCondition
			Get
				If Me._Serv_icorc_J Is Nothing Then
					Me._Serv_icorc_J = Me.TearOff.Serv_icorc
				End If
				Return Me._Serv_icorc_J
			End Get
		End Property

		Public ReadOnly Property ItemCont_icorc() As JoinCondition
			Get
				If Me._ItemCont_icorc_J Is Nothing Then
					Me._ItemCont_icorc_J = Me.TearOff.ItemCont_icorc
				End If
				Return Me._ItemCont_icorc_J
			End Get
		End Property

		Public ReadOnly Property Contrato_icorc() As JoinCondition
			Get
				If Me._Contrato_icorc_J Is Nothing Then
					Me._Contrato_icorc_J = Me.TearOff.Contrato_icorc
				End If
				Return Me._Contrato_icorc_J
			End Get
		End Property

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' The indexer hides the base one and wraps the stored JoinParameter in a new JoinClause on
	''' every read. Cached conditions in one wrapper are not seen by the next, but the shared
	''' JoinConditions lookups keep them from being duplicated.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An alias that is not in the list returns Nothing instead of throwing, so callers
				' must check the result before using it.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

End Class
