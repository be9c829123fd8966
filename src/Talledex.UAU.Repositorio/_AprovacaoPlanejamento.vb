' Maps the AprovacaoPlanejamento table onto an SqlClientEntity. Typed and string properties read
' and write the current row's columns, and the load methods fill the entity through LoadFromSql.
' The nested Parameters, ColumnNames and AprovacaoPlanejamentoColumnNames classes give each of the
' seven columns one parameter definition and one name, and the where, aggregate and join builders
' reuse them. WhereClause and AggregateClause register parameters on the entity's Query through
' tear-off objects and cache the first one per column until reset. JoinsProxy hands out JoinClause
' wrappers over the query's join parameters, and those wrappers find or add join conditions keyed
' by column text.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so only a derived class is ever instantiated. The other partial parts add
''' command building, validation and mapping to and from AprovacaoPlanejamentoInfo objects.
''' </summary>
Public MustInherit Class _AprovacaoPlanejamento
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by every generated statement. LoadAll,
		' LoadByPrimaryKey, the insert, update and delete texts, and every where tear-off read it,
		' so it must be set before any of them runs.
		Me.QuerySource = "AprovacaoPlanejamento"
	End Sub

#Region "Métodos"
	''' <summary>
	''' Adds no steps of its own. Because it is declared Overrides, a derived class can still
	''' override it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim params As ListDictionary
		params = Nothing

		' With params left as Nothing and no WHERE, every row of the table is loaded. The Boolean
		' comes straight from LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_ApPlan As Integer) As Boolean

		Dim params As ListDictionary
		params = New ListDictionary()
		Dim pk As String = ""

		' The dictionary is keyed by the parameter object and maps it to the key value.
		' CriaDeclaracaoParametros turns this dictionary into the declaration text placed before
		' the SELECT.
		params.Add(_AprovacaoPlanejamento.Parameters.Num_ApPlan, Num_ApPlan)

		Dim cmd As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(params)
		' pk is still empty at this point, so this line ends with "WHERE " and nothing after it.
		' The key condition is appended in the LoadFromSql call, once GetWherePrimaryKey has
		' filled pk.
		cmd = cmd & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & pk
		pk = MyBase.GetWherePrimaryKey()

		' The final text is the declarations, then SELECT * FROM [AprovacaoPlanejamento] WHERE,
		' then the primary-key condition. It runs with the same params dictionary that produced
		' the declarations.
		Return MyBase.LoadFromSql(cmd & pk, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Objeto usado para obter o nome das colunas do Business Entity utilizado nas classes de negócio.
	''' Obs: Este objeto é intencionalmente instanciado para uso dos componentes COM, os projetos .NET e WEB usam o shared da classe ColumnNames
	''' </summary>
	''' <returns>root--um objeto AprovacaoPlanejamentoColumnNames que contém o nome de todas as colunas do Business Entity</returns>
	''' <remarks>
	''' </remarks>
	Public Function ColumnNamesCOM() As AprovacaoPlanejamentoColumnNames
		' cb is created on the first call and reused afterwards, so each entity hands COM callers
		' one shared names object.
		If cb Is Nothing Then
			cb = New AprovacaoPlanejamentoColumnNames()
		End If
		Return cb
	End Function

	''' <summary>
	''' Backing store for ColumnNamesCOM. It stays Nothing until that method is first called.
	''' </summary>
	Private cb As AprovacaoPlanejamentoColumnNames
#End Region

#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes the current row through the base GetField, passing this
	''' column's slot in fields together with the column name. The six other typed properties below
	''' follow the same pattern with their own getter and setter pair.
	''' </summary>
	Public Overridable Property NumSap_ApPlan As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSap_ApPlan, "NumSap_ApPlan"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumSap_ApPlan, "NumSap_ApPlan"), value)
		End Set
	End Property

	Public Overridable Property UsrAprov_ApPlan As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_ApPlan, "UsrAprov_ApPlan"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAprov_ApPlan, "UsrAprov_ApPlan"), value)
		End Set
	End Property

	''' <summary>
	''' ValidaDadosNotNull reports this column as missing when its value equals CDate("#12:00:00
	''' AM#"). That is the default Date value, so an AprovacaoPlanejamentoInfo whose date was never
	''' set fails validation.
	''' </summary>
	Public Overridable Property DataAprov_ApPlan As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_ApPlan, "DataAprov_ApPlan"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_ApPlan, "DataAprov_ApPlan"), value)
		End Set
	End Property

	Public Overridable Property CodCargo_ApPlan As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCargo_ApPlan, "CodCargo_ApPlan"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCargo_ApPlan, "CodCargo_ApPlan"), value)
		End Set
	End Property

	Public Overridable Property CodDep_ApPlan As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodDep_ApPlan, "CodDep_ApPlan"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodDep_ApPlan, "CodDep_ApPlan"), value)
		End Set
	End Property

	Public Overridable Property NumJusAprov_ApPlan As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumJusAprov_ApPlan, "NumJusAprov_ApPlan"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumJusAprov_ApPlan, "NumJusAprov_ApPlan"), value)
		End Set
	End Property

	''' <summary>
	''' This is the identity and primary-key column. GetInsertCommand leaves it out of the column
	''' list and binds its parameter as output next to SCOPE_IDENTITY.
	''' </summary>
	Public Overridable Property Num_ApPlan As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ApPlan, "Num_ApPlan"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_ApPlan, "Num_ApPlan"), value)
		End Set
	End Property

	''' <summary>
	''' String mirror of the typed property. The getter returns String.Empty for a null column
	''' before any conversion is tried. The setter turns String.Empty into SetColumnNull. For
	''' example, setting "" nulls NumSap_ApPlan, while "15" goes through SetIntegerAsString and then
	''' the typed NumSap_ApPlan setter.
	''' </summary>
	Public Overridable Property s_NumSap_ApPlan As String
		Get
			If Me.IsColumnNull("NumSap_ApPlan") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSap_ApPlan, "NumSap_ApPlan"))
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column. Only an exactly empty string takes this branch; a string of
			' spaces goes to the conversion instead.
			If String.Empty = value Then
				MyBase.SetColumnNull("NumSap_ApPlan")
			Else
				Me.NumSap_ApPlan = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text columns take the same path, using GetStringAsString and SetStringAsString in place of
	''' the integer conversions.
	''' </summary>
	Public Overridable Property s_UsrAprov_ApPlan As String
		Get
			If Me.IsColumnNull("UsrAprov_ApPlan") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_ApPlan, "UsrAprov_ApPlan"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrAprov_ApPlan")
			Else
				Me.UsrAprov_ApPlan = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates follow the same null rule. Any non-empty text is converted by SetDateTimeAsString,
	''' which decides which formats are accepted.
	''' </summary>
	Public Overridable Property s_DataAprov_ApPlan As String
		Get
			If Me.IsColumnNull("DataAprov_ApPlan") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_ApPlan, "DataAprov_ApPlan"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataAprov_ApPlan")
			Else
				Me.DataAprov_ApPlan = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCargo_ApPlan As String
		Get
			If Me.IsColumnNull("CodCargo_ApPlan") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_ApPlan, "CodCargo_ApPlan"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodCargo_ApPlan")
			Else
				Me.CodCargo_ApPlan = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodDep_ApPlan As String
		Get
			If Me.IsColumnNull("CodDep_ApPlan") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_ApPlan, "CodDep_ApPlan"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodDep_ApPlan")
			Else
				Me.CodDep_ApPlan = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumJusAprov_ApPlan As String
		Get
			If Me.IsColumnNull("NumJusAprov_ApPlan") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJusAprov_ApPlan, "NumJusAprov_ApPlan"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumJusAprov_ApPlan")
			Else
				Me.NumJusAprov_ApPlan = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text access to the key column. An empty string nulls it like any other column.
	''' </summary>
	Public Overridable Property s_Num_ApPlan As String
		Get
			If Me.IsColumnNull("Num_ApPlan") Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ApPlan, "Num_ApPlan"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_ApPlan")
			Else
				Me.Num_ApPlan = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created on first read with a reference to this entity, so every where parameter is
	''' registered on this entity's Query. The same WhereClause, and its cached parameters, are
	''' reused on every later read.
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
	''' Same lazy creation as Where. Aggregate parameters are registered on this entity's Query.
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

#Region "Parameters"
	''' <summary>
	''' Each getter calls CriaADODBAParameter on every read. It passes "@" plus the column name, the
	''' column's SqlDbType and a size: 0 for the Int and DateTime columns, 8 for UsrAprov_ApPlan and
	''' 5 for the two code columns. GetInsertCommand and JoinClause.AddJoinCondition strip the "@"
	''' to get column names, so the rest of each name must match the table column exactly.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class Parameters

		Public Shared ReadOnly Property NumSap_ApPlan As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSap_ApPlan", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprov_ApPlan As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_ApPlan", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprov_ApPlan As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_ApPlan", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodCargo_ApPlan As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_ApPlan", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodDep_ApPlan As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodDep_ApPlan", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumJusAprov_ApPlan As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_ApPlan", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' The key parameter is used by GetDeleteCommand, LoadByPrimaryKey and CreateParameters,
		''' and by the where, aggregate and join tear-offs.
		''' </summary>
		Public Shared ReadOnly Property Num_ApPlan As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ApPlan", SqlDbType.Int, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Objeto usado para obter o nome das colunas do Business Entity utilizado pelos componentes COM
	''' similar para poder ser enviados para pacotes binários que não tenha acesso ao código fonte.
	''' </summary>
	''' <remarks>
	''' Ex:.NET
	'''     ColumnNames.NumSap_ApPlan
	'''     ColumnNames.UsrAprov_ApPlan
	'''     ColumnNames.DataAprov_ApPlan
	'''     ColumnNames.CodCargo_ApPlan
	'''     ColumnNames.CodDep_ApPlan
	'''     ColumnNames.NumJusAprov_ApPlan
	'''     ColumnNames.Num_ApPlan
	''' 
	''' Ex:VB6
	'''     AprovacaoPlanejamento.NumSap_ApPlan
	'''     AprovacaoPlanejamento.UsrAprov_ApPlan
	'''     AprovacaoPlanejamento.DataAprov_ApPlan
	'''     AprovacaoPlanejamento.CodCargo_ApPlan
	'''     AprovacaoPlanejamento.CodDep_ApPlan
	'''     AprovacaoPlanejamento.NumJusAprov_ApPlan
	'''     AprovacaoPlanejamento.Num_ApPlan
	''' </remarks>
	<ComClass()>
	Public Class AprovacaoPlanejamentoColumnNames

		''' <summary>
		''' Each instance property returns the same text as the matching ColumnNames constant.
		''' ColumnNamesCOM hands out this instance form, and ComClass exposes it to COM.
		''' </summary>
		Public ReadOnly Property NumSap_ApPlan() As String
			Get
				Return "NumSap_ApPlan"
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApPlan() As String
			Get
				Return "UsrAprov_ApPlan"
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApPlan() As String
			Get
				Return "DataAprov_ApPlan"
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApPlan() As String
			Get
				Return "CodCargo_ApPlan"
			End Get
		End Property

		Public ReadOnly Property CodDep_ApPlan() As String
			Get
				Return "CodDep_ApPlan"
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApPlan() As String
			Get
				Return "NumJusAprov_ApPlan"
			End Get
		End Property

		Public ReadOnly Property Num_ApPlan() As String
			Get
				Return "Num_ApPlan"
			End Get
		End Property

	End Class

	''' <summary>
	''' Compile-time constants, hidden from COM. AggregateClause and the join tear-offs use them as
	''' column names and dictionary keys, so changing one here changes those keys too.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class ColumnNames

		''' <summary>Member Name: NumSap_ApPlan.
		''' Data Type: Int.
		''' </summary>
		Public Const NumSap_ApPlan As String = "NumSap_ApPlan"
		''' <summary>Member Name: UsrAprov_ApPlan.
		''' Data Type: VarChar.
		''' </summary>
		Public Const UsrAprov_ApPlan As String = "UsrAprov_ApPlan"
		''' <summary>Member Name: DataAprov_ApPlan.
		''' Data Type: DateTime.
		''' </summary>
		Public Const DataAprov_ApPlan As String = "DataAprov_ApPlan"
		''' <summary>Member Name: CodCargo_ApPlan.
		''' Data Type: VarChar.
		''' </summary>
		Public Const CodCargo_ApPlan As String = "CodCargo_ApPlan"
		''' <summary>Member Name: CodDep_ApPlan.
		''' Data Type: VarChar.
		''' </summary>
		Public Const CodDep_ApPlan As String = "CodDep_ApPlan"
		''' <summary>Member Name: NumJusAprov_ApPlan.
		''' Data Type: Int.
		''' </summary>
		Public Const NumJusAprov_ApPlan As String = "NumJusAprov_ApPlan"
		''' <summary>Member Name: Num_ApPlan.
		''' Data Type: Int.
		''' </summary>
		Public Const Num_ApPlan As String = "Num_ApPlan"

	End Class
#End Region

	''' <summary>
	''' Holds one Field slot per column, and every slot starts as Nothing. The typed properties pass
	''' these slots to GetField together with the column name.
	''' </summary>
	Private Class MyFields
		Public Property NumSap_ApPlan As UAUADODB.Field
		Public Property UsrAprov_ApPlan As UAUADODB.Field
		Public Property DataAprov_ApPlan As UAUADODB.Field
		Public Property CodCargo_ApPlan As UAUADODB.Field
		Public Property CodDep_ApPlan As UAUADODB.Field
		Public Property NumJusAprov_ApPlan As UAUADODB.Field
		Public Property Num_ApPlan As UAUADODB.Field
	End Class

#Region "Where Clause"
	''' <summary>
	''' Gives one WhereParameter per column. Each is created through TearOff on first access and
	''' then cached, so reading Where.NumSap_ApPlan twice registers one condition, not two.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per WhereClause and keeps a reference back to it, which is
		''' how it reaches the entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	#Region "TearOff's"
		''' <summary>
		''' Each property read builds a new EQUAL WhereParameter and adds it to the entity's Query
		''' under QuerySource. Reading the same tear-off property twice therefore registers two
		''' conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumSap_ApPlan() As WhereParameter
				Get
					' The literal column name here matches ColumnNames.NumSap_ApPlan. The
					' parameter definition comes from the Parameters class.
					Dim where As WhereParameter = New WhereParameter("NumSap_ApPlan", Parameters.NumSap_ApPlan, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApPlan() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrAprov_ApPlan", Parameters.UsrAprov_ApPlan, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApPlan() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAprov_ApPlan", Parameters.DataAprov_ApPlan, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApPlan() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodCargo_ApPlan", Parameters.CodCargo_ApPlan, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_ApPlan() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodDep_ApPlan", Parameters.CodDep_ApPlan, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApPlan() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumJusAprov_ApPlan", Parameters.NumJusAprov_ApPlan, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_ApPlan() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Num_ApPlan", Parameters.Num_ApPlan, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
	#End Region

		''' <summary>
		''' The first read calls TearOff and stores the result. Later reads return the stored
		''' parameter until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property NumSap_ApPlan() As WhereParameter
			Get
				If _NumSap_ApPlan_W Is Nothing Then
					_NumSap_ApPlan_W = TearOff.NumSap_ApPlan
				End If
				Return _NumSap_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApPlan() As WhereParameter
			Get
				If _UsrAprov_ApPlan_W Is Nothing Then
					_UsrAprov_ApPlan_W = TearOff.UsrAprov_ApPlan
				End If
				Return _UsrAprov_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApPlan() As WhereParameter
			Get
				If _DataAprov_ApPlan_W Is Nothing Then
					_DataAprov_ApPlan_W = TearOff.DataAprov_ApPlan
				End If
				Return _DataAprov_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApPlan() As WhereParameter
			Get
				If _CodCargo_ApPlan_W Is Nothing Then
					_CodCargo_ApPlan_W = TearOff.CodCargo_ApPlan
				End If
				Return _CodCargo_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property CodDep_ApPlan() As WhereParameter
			Get
				If _CodDep_ApPlan_W Is Nothing Then
					_CodDep_ApPlan_W = TearOff.CodDep_ApPlan
				End If
				Return _CodDep_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApPlan() As WhereParameter
			Get
				If _NumJusAprov_ApPlan_W Is Nothing Then
					_NumJusAprov_ApPlan_W = TearOff.NumJusAprov_ApPlan
				End If
				Return _NumJusAprov_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property Num_ApPlan() As WhereParameter
			Get
				If _Num_ApPlan_W Is Nothing Then
					_Num_ApPlan_W = TearOff.Num_ApPlan
				End If
				Return _Num_ApPlan_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches behind the where properties. Nothing means that column has not been
		''' registered since the last reset.
		''' </summary>
		Private _NumSap_ApPlan_W As WhereParameter = Nothing
		Private _UsrAprov_ApPlan_W As WhereParameter = Nothing
		Private _DataAprov_ApPlan_W As WhereParameter = Nothing
		Private _CodCargo_ApPlan_W As WhereParameter = Nothing
		Private _CodDep_ApPlan_W As WhereParameter = Nothing
		Private _NumJusAprov_ApPlan_W As WhereParameter = Nothing
		Private _Num_ApPlan_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Clears both sides together. Clearing only the caches would leave the old conditions in
		''' the Query. Flushing only the Query would leave cached parameters that later reads return
		''' without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumSap_ApPlan_W = Nothing
			_UsrAprov_ApPlan_W = Nothing
			_DataAprov_ApPlan_W = Nothing
			_CodCargo_ApPlan_W = Nothing
			_CodDep_ApPlan_W = Nothing
			_NumJusAprov_ApPlan_W = Nothing
			_Num_ApPlan_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Uses the same caching scheme as WhereClause, but for AggregateParameter. Each parameter is
	''' built from the ColumnNames constant and the column's parameter, then added with
	''' AddAggregateParameter, which takes no table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per AggregateClause, like the where tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read registers a new aggregate parameter. Only the cached properties of
			''' AggregateClause prevent duplicates.
			''' </summary>
			Public ReadOnly Property NumSap_ApPlan() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSap_ApPlan, Parameters.NumSap_ApPlan)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApPlan() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_ApPlan, Parameters.UsrAprov_ApPlan)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApPlan() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_ApPlan, Parameters.DataAprov_ApPlan)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApPlan() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_ApPlan, Parameters.CodCargo_ApPlan)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodDep_ApPlan() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_ApPlan, Parameters.CodDep_ApPlan)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApPlan() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_ApPlan, Parameters.NumJusAprov_ApPlan)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_ApPlan() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ApPlan, Parameters.Num_ApPlan)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
	#End Region

		''' <summary>
		''' The first read registers through TearOff. Later reads return the cached parameter until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumSap_ApPlan() As AggregateParameter
			Get
				If _NumSap_ApPlan_W Is Nothing Then
					_NumSap_ApPlan_W = TearOff.NumSap_ApPlan
				End If
				Return _NumSap_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApPlan() As AggregateParameter
			Get
				If _UsrAprov_ApPlan_W Is Nothing Then
					_UsrAprov_ApPlan_W = TearOff.UsrAprov_ApPlan
				End If
				Return _UsrAprov_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApPlan() As AggregateParameter
			Get
				If _DataAprov_ApPlan_W Is Nothing Then
					_DataAprov_ApPlan_W = TearOff.DataAprov_ApPlan
				End If
				Return _DataAprov_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApPlan() As AggregateParameter
			Get
				If _CodCargo_ApPlan_W Is Nothing Then
					_CodCargo_ApPlan_W = TearOff.CodCargo_ApPlan
				End If
				Return _CodCargo_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property CodDep_ApPlan() As AggregateParameter
			Get
				If _CodDep_ApPlan_W Is Nothing Then
					_CodDep_ApPlan_W = TearOff.CodDep_ApPlan
				End If
				Return _CodDep_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApPlan() As AggregateParameter
			Get
				If _NumJusAprov_ApPlan_W Is Nothing Then
					_NumJusAprov_ApPlan_W = TearOff.NumJusAprov_ApPlan
				End If
				Return _NumJusAprov_ApPlan_W
			End Get
		End Property

		Public ReadOnly Property Num_ApPlan() As AggregateParameter
			Get
				If _Num_ApPlan_W Is Nothing Then
					_Num_ApPlan_W = TearOff.Num_ApPlan
				End If
				Return _Num_ApPlan_W
			End Get
		End Property

		Private _NumSap_ApPlan_W As AggregateParameter = Nothing
		Private _UsrAprov_ApPlan_W As AggregateParameter = Nothing
		Private _DataAprov_ApPlan_W As AggregateParameter = Nothing
		Private _CodCargo_ApPlan_W As AggregateParameter = Nothing
		Private _CodDep_ApPlan_W As AggregateParameter = Nothing
		Private _NumJusAprov_ApPlan_W As AggregateParameter = Nothing
		Private _Num_ApPlan_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' The caches and the Query's aggregate parameters must be cleared together, for the same
		''' reason as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumSap_ApPlan_W = Nothing
			_UsrAprov_ApPlan_W = Nothing
			_DataAprov_ApPlan_W = Nothing
			_CodCargo_ApPlan_W = Nothing
			_CodDep_ApPlan_W = Nothing
			_NumJusAprov_ApPlan_W = Nothing
			_Num_ApPlan_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	End Class
#End Region

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter. The per-column caches and TearOff live only as long as this
	''' wrapper, while the conditions themselves stay in the JoinParameter's JoinConditions
	''' dictionary.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Forwards to the JoinParameter, which chooses which columns of the joined table appear in
		''' the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the condition dictionary and the per-column caches together. A later property
		''' read then creates and adds a new condition instead of returning one that is no longer in
		''' the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumSap_ApPlan_J = Nothing
			Me._UsrAprov_ApPlan_J = Nothing
			Me._DataAprov_ApPlan_J = Nothing
			Me._CodCargo_ApPlan_J = Nothing
			Me._CodDep_ApPlan_J = Nothing
			Me._NumJusAprov_ApPlan_J = Nothing
			Me._Num_ApPlan_J = Nothing
		End Sub

		''' <summary>
		''' Builds the key from the parameter name without "@". With no FromJoinClause the key is
		''' the bare name, for example "CodDep_ApPlan". With a FromJoinClause it is qualified by
		''' that clause's alias, so alias "P" gives "[P].[CodDep_ApPlan]". If a condition with that
		''' key already exists it is returned unchanged, and a different Operand on the second call
		''' has no effect.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
			Dim Jcondition As JoinCondition
			Dim ColParam As String
			If FromJoinClause Is Nothing Then
				ColParam = ColumnParameter.Name.Replace("@", "")
			Else
				ColParam = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(ColParam) Then
				Jcondition = Me._joinparameter.JoinConditions(ColParam)
			Else
				' New conditions made here pass Nothing as the last argument, where the tear-off
				' conditions pass "AprovacaoPlanejamento".
				Jcondition = New JoinCondition(ColParam, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(Jcondition)
			End If
			Return Jcondition
		End Function

		''' <summary>
		''' Cached per wrapper. Because JoinsProxy returns a new JoinClause on each index, this
		''' cache is empty for every new wrapper, and the TearOff lookup finds the existing
		''' condition by key.
		''' </summary>
		Public ReadOnly Property NumSap_ApPlan() As JoinCondition
			Get
				If _NumSap_ApPlan_J Is Nothing Then
					_NumSap_ApPlan_J = TearOff.NumSap_ApPlan
				End If
				Return _NumSap_ApPlan_J
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApPlan() As JoinCondition
			Get
				If _UsrAprov_ApPlan_J Is Nothing Then
					_UsrAprov_ApPlan_J = TearOff.UsrAprov_ApPlan
				End If
				Return _UsrAprov_ApPlan_J
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApPlan() As JoinCondition
			Get
				If _DataAprov_ApPlan_J Is Nothing Then
					_DataAprov_ApPlan_J = TearOff.DataAprov_ApPlan
				End If
				Return _DataAprov_ApPlan_J
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApPlan() As JoinCondition
			Get
				If _CodCargo_ApPlan_J Is Nothing Then
					_CodCargo_ApPlan_J = TearOff.CodCargo_ApPlan
				End If
				Return _CodCargo_ApPlan_J
			End Get
		End Property

		Public ReadOnly Property CodDep_ApPlan() As JoinCondition
			Get
				If _CodDep_ApPlan_J Is Nothing Then
					_CodDep_ApPlan_J = TearOff.CodDep_ApPlan
				End If
				Return _CodDep_ApPlan_J
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApPlan() As JoinCondition
			Get
				If _NumJusAprov_ApPlan_J Is Nothing Then
					_NumJusAprov_ApPlan_J = TearOff.NumJusAprov_ApPlan
				End If
				Return _NumJusAprov_ApPlan_J
			End Get
		End Property

		Public ReadOnly Property Num_ApPlan() As JoinCondition
			Get
				If _Num_ApPlan_J Is Nothing Then
					_Num_ApPlan_J = TearOff.Num_ApPlan
				End If
				Return _Num_ApPlan_J
			End Get
		End Property

		''' <summary>
		''' Per-column condition caches. ClearJoinConditions sets them back to Nothing.
		''' </summary>
		Private _NumSap_ApPlan_J As JoinCondition = Nothing
		Private _UsrAprov_ApPlan_J As JoinCondition = Nothing
		Private _DataAprov_ApPlan_J As JoinCondition = Nothing
		Private _CodCargo_ApPlan_J As JoinCondition = Nothing
		Private _CodDep_ApPlan_J As JoinCondition = Nothing
		Private _NumJusAprov_ApPlan_J As JoinCondition = Nothing
		Private _Num_ApPlan_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	#Region "TearOff's"
		''' <summary>
		''' Keys conditions by the ColumnNames constant. That is the same text AddJoinCondition
		''' produces with no FromJoinClause, so both paths find and share one condition per column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumSap_ApPlan() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSap_ApPlan) Then
						joincond = Me._clause.JoinConditions(ColumnNames.NumSap_ApPlan)
					Else
						' An existing entry with this key is returned as is. Otherwise an EQUAL
						' condition tagged with this table name is created and added.
						joincond = New JoinCondition(ColumnNames.NumSap_ApPlan, Parameters.NumSap_ApPlan, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoPlanejamento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApPlan() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_ApPlan) Then
						joincond = Me._clause.JoinConditions(ColumnNames.UsrAprov_ApPlan)
					Else
						joincond = New JoinCondition(ColumnNames.UsrAprov_ApPlan, Parameters.UsrAprov_ApPlan, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoPlanejamento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApPlan() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_ApPlan) Then
						joincond = Me._clause.JoinConditions(ColumnNames.DataAprov_ApPlan)
					Else
						joincond = New JoinCondition(ColumnNames.DataAprov_ApPlan, Parameters.DataAprov_ApPlan, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoPlanejamento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApPlan() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_ApPlan) Then
						joincond = Me._clause.JoinConditions(ColumnNames.CodCargo_ApPlan)
					Else
						joincond = New JoinCondition(ColumnNames.CodCargo_ApPlan, Parameters.CodCargo_ApPlan, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoPlanejamento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property CodDep_ApPlan() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDep_ApPlan) Then
						joincond = Me._clause.JoinConditions(ColumnNames.CodDep_ApPlan)
					Else
						joincond = New JoinCondition(ColumnNames.CodDep_ApPlan, Parameters.CodDep_ApPlan, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoPlanejamento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApPlan() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumJusAprov_ApPlan) Then
						joincond = Me._clause.JoinConditions(ColumnNames.NumJusAprov_ApPlan)
					Else
						joincond = New JoinCondition(ColumnNames.NumJusAprov_ApPlan, Parameters.NumJusAprov_ApPlan, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoPlanejamento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property Num_ApPlan() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ApPlan) Then
						joincond = Me._clause.JoinConditions(ColumnNames.Num_ApPlan)
					Else
						joincond = New JoinCondition(ColumnNames.Num_ApPlan, Parameters.Num_ApPlan, "", WhereParameter.Operand.EQUAL, False, Nothing, "AprovacaoPlanejamento")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class
	#End Region

		''' <summary>
		''' Created once per JoinClause over the wrapped JoinParameter, not over the JoinClause
		''' itself.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' The indexer returns a new JoinClause over the stored join parameter on every call. It
	''' returns Nothing for an alias that is not in the list, so callers must check for Nothing
	''' before using it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Default Overloads Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' fields is created with the entity and passed to every GetField call. The three fields below
	''' start as Nothing and are built on first use by Where, Aggregate and the Joins property,
	''' which also hands its proxy to Query.SetJoins.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

End Class
