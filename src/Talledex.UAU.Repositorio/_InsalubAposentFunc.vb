' Maps one database table, named by QuerySource, onto a record-set entity built on
' SqlClientEntity. Typed and string properties read and write fields of the current row. Nested
' builders add WHERE, aggregate and join conditions to the entity's Query, and overrides supply
' the INSERT, UPDATE and DELETE commands that the base class runs. Callers load rows with LoadAll
' or LoadByPrimaryKey, move with Item, and copy the current row out with GetInfoData. AddNew,
' Insert and Alter take an InsalubAposentFuncInfo and check its required values before handing it
' to the base class. Num_InsApFunc is both the primary key and the identity field.
#Region "Usings"
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' Declared MustInherit, so it is used through a derived class. Its state is the rows held by the
''' base entity, the fields slots, and the Where, Aggregate and Joins helpers, which are each built
''' on first use and then kept.
''' </summary>
Public MustInherit Class _InsalubAposentFunc
	Inherits SqlClientEntity

	Public Sub New()
		' Every SQL string in this class is built from QuerySource, including the bracketed table
		' name in loads, inserts and deletes. This constructor is the only place in the class that
		' sets it, so it is in place before any load or command is built.
		Me.QuerySource = "InsalubAposentFunc"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew. Overloads Overrides lets it sit beside the AddNew overload
	''' below that takes an info object.
	''' </summary>
	Public Overloads Overrides Sub AddNew()

		MyBase.AddNew()

	End Sub

	Public Function LoadAll() As Boolean

  		' The query has no parameters, so Nothing is passed as the list. Every row and column of
  		' the table is loaded, and the Boolean comes straight from LoadFromSql.
  		Dim paramList As System.Collections.Specialized.ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_InsApFunc As Integer) As Boolean

		' The list carries the key value under the Num_InsApFunc parameter. It is used both to
		' build the text placed before the SELECT and as the parameter list handed to LoadFromSql.
		Dim paramList As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
		Dim wherePrimaryKey As String = ""

		paramList.Add(_InsalubAposentFunc.Parameters.Num_InsApFunc, Num_InsApFunc)

		Dim command As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' wherePrimaryKey is still empty when this line concatenates it, so command ends with
		' "WHERE ". The key condition is added in the LoadFromSql call below, which appends the
		' text from GetWherePrimaryKey.
		command &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey
		' The key condition comes from GetWherePrimaryKey, which the base class builds.
		' GetPrimaryKeyFields below names the single key column that this depends on.
		Return MyBase.LoadFromSql(command & wherePrimaryKey, paramList, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' pg is created on the first ColumnNamesCOM call and reused afterwards. It exposes the column
	''' names as instance properties of a ComClass type, while ColumnNames holds them as constants
	''' in a class marked ComVisible(False).
	''' </summary>
	Private pg As InsalubAposentFuncColumnNames
	Public Function ColumnNamesCOM() As InsalubAposentFuncColumnNames
		If (pg Is Nothing) Then
			pg = New InsalubAposentFuncColumnNames()
		End If
		Return pg
	End Function

#Region "Where Clause"
	''' <summary>
	''' Builds equality WHERE conditions on the owning entity's Query. Each column property hands
	''' out at most one cached WhereParameter between resets. The TearOff object creates and
	''' registers a fresh parameter on every read, so reading TearOff directly is how a second
	''' condition on the same column gets added.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The entity whose Query receives the parameters and whose QuerySource names the table in
		''' each condition. It is set once, by the constructor.
		''' </summary>
		Private _entity As BusinessEntity 'IBusinessEntity

		Private _tearOff As TearOffWhereParameter
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' The tear-off keeps only the WhereClause. It reaches the entity through the clause's
			''' private _entity field, which the nested class can read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Private _clause as WhereClause

			Public ReadOnly Property Num_InsApFunc() As WhereParameter
				Get
					' Every read builds a new equality parameter and adds it to the Query under
					' QuerySource. Reading this property twice therefore adds two conditions on
					' Num_InsApFunc. The getters below follow the same pattern for their own
					' columns.
					Dim result As WhereParameter = New WhereParameter(ColumnNames.Num_InsApFunc, Parameters.Num_InsApFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, result)
					Return result
				End Get
			End Property

			Public ReadOnly Property DataInicio_InsApFunc() As WhereParameter
				Get
					Dim result As WhereParameter = New WhereParameter(ColumnNames.DataInicio_InsApFunc, Parameters.DataInicio_InsApFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, result)
					Return result
				End Get
			End Property

			Public ReadOnly Property DataTermino_InsApFunc() As WhereParameter
				Get
					Dim result As WhereParameter = New WhereParameter(ColumnNames.DataTermino_InsApFunc, Parameters.DataTermino_InsApFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, result)
					Return result
				End Get
			End Property

			Public ReadOnly Property Anexos_InsApFunc() As WhereParameter
				Get
					Dim result As WhereParameter = New WhereParameter(ColumnNames.Anexos_InsApFunc, Parameters.Anexos_InsApFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, result)
					Return result
				End Get
			End Property

			Public ReadOnly Property InsalPeric_InsApFunc() As WhereParameter
				Get
					Dim result As WhereParameter = New WhereParameter(ColumnNames.InsalPeric_InsApFunc, Parameters.InsalPeric_InsApFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, result)
					Return result
				End Get
			End Property

			Public ReadOnly Property AposentEsp_InsApFunc() As WhereParameter
				Get
					Dim result As WhereParameter = New WhereParameter(ColumnNames.AposentEsp_InsApFunc, Parameters.AposentEsp_InsApFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, result)
					Return result
				End Get
			End Property

			Public ReadOnly Property DataAlt_InsApFunc() As WhereParameter
				Get
					Dim result As WhereParameter = New WhereParameter(ColumnNames.DataAlt_InsApFunc, Parameters.DataAlt_InsApFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, result)
					Return result
				End Get
			End Property

			Public ReadOnly Property UsrAlt_InsApFunc() As WhereParameter
				Get
					Dim result As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_InsApFunc, Parameters.UsrAlt_InsApFunc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, result)
					Return result
				End Get
			End Property


		End Class

		''' <summary>
		''' Created on the first read and reused afterwards. Each WhereClause has one tear-off, tied
		''' back to that clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached property. Only the first read after construction or after WhereClauseReset goes
		''' through TearOff and so registers a condition. Later reads return that same object and
		''' add nothing to the Query.
		''' </summary>
		Public ReadOnly Property Num_InsApFunc() As WhereParameter
			Get
				If _Num_InsApFunc_W Is Nothing Then
					_Num_InsApFunc_W = TearOff.Num_InsApFunc
				End If
				Return _Num_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_InsApFunc() As WhereParameter
			Get
				If _DataInicio_InsApFunc_W Is Nothing Then
					_DataInicio_InsApFunc_W = TearOff.DataInicio_InsApFunc
				End If
				Return _DataInicio_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_InsApFunc() As WhereParameter
			Get
				If _DataTermino_InsApFunc_W Is Nothing Then
					_DataTermino_InsApFunc_W = TearOff.DataTermino_InsApFunc
				End If
				Return _DataTermino_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_InsApFunc() As WhereParameter
			Get
				If _Anexos_InsApFunc_W Is Nothing Then
					_Anexos_InsApFunc_W = TearOff.Anexos_InsApFunc
				End If
				Return _Anexos_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property InsalPeric_InsApFunc() As WhereParameter
			Get
				If _InsalPeric_InsApFunc_W Is Nothing Then
					_InsalPeric_InsApFunc_W = TearOff.InsalPeric_InsApFunc
				End If
				Return _InsalPeric_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property AposentEsp_InsApFunc() As WhereParameter
			Get
				If _AposentEsp_InsApFunc_W Is Nothing Then
					_AposentEsp_InsApFunc_W = TearOff.AposentEsp_InsApFunc
				End If
				Return _AposentEsp_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_InsApFunc() As WhereParameter
			Get
				If _DataAlt_InsApFunc_W Is Nothing Then
					_DataAlt_InsApFunc_W = TearOff.DataAlt_InsApFunc
				End If
				Return _DataAlt_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_InsApFunc() As WhereParameter
			Get
				If _UsrAlt_InsApFunc_W Is Nothing Then
					_UsrAlt_InsApFunc_W = TearOff.UsrAlt_InsApFunc
				End If
				Return _UsrAlt_InsApFunc_W
			End Get
		End Property


		''' <summary>
		''' One cache slot per column, filled by the matching property and emptied by
		''' WhereClauseReset. A slot that is not Nothing means its parameter has already been added
		''' to the Query.
		''' </summary>
		Private _Num_InsApFunc_W As WhereParameter = Nothing
		Private _DataInicio_InsApFunc_W As WhereParameter = Nothing
		Private _DataTermino_InsApFunc_W As WhereParameter = Nothing
		Private _Anexos_InsApFunc_W As WhereParameter = Nothing
		Private _InsalPeric_InsApFunc_W As WhereParameter = Nothing
		Private _AposentEsp_InsApFunc_W As WhereParameter = Nothing
		Private _DataAlt_InsApFunc_W As WhereParameter = Nothing
		Private _UsrAlt_InsApFunc_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the slots would leave the old conditions in the
		''' Query. Flushing only the Query would leave the properties returning parameters that are
		''' no longer in it, and those properties would never register again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_InsApFunc_W = Nothing
			_DataInicio_InsApFunc_W = Nothing
			_DataTermino_InsApFunc_W = Nothing
			_Anexos_InsApFunc_W = Nothing
			_InsalPeric_InsApFunc_W = Nothing
			_AposentEsp_InsApFunc_W = Nothing
			_DataAlt_InsApFunc_W = Nothing
			_UsrAlt_InsApFunc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

	End Class

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same shape as WhereClause, but for aggregate parameters. The cached column properties add
	''' one AggregateParameter each until AggregateClauseReset. Reading the TearOff object directly
	''' adds a new one on every read.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity As BusinessEntity 'IBusinessEntity

		Private _tearOff As TearOffAggregateParameter
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Private _clause as AggregateClause

			Public ReadOnly Property Num_InsApFunc() As AggregateParameter
				Get
					' An AggregateParameter is built from the column name and the parameter only,
					' with no operand. AddAggregateParameter takes no table name, unlike
					' AddWhereParemeter.
					Dim result As AggregateParameter = New AggregateParameter(ColumnNames.Num_InsApFunc, Parameters.Num_InsApFunc)
					Me._clause._entity.Query.AddAggregateParameter(result)
					Return result
				End Get
			End Property

			Public ReadOnly Property DataInicio_InsApFunc() As AggregateParameter
				Get
					Dim result As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_InsApFunc, Parameters.DataInicio_InsApFunc)
					Me._clause._entity.Query.AddAggregateParameter(result)
					Return result
				End Get
			End Property

			Public ReadOnly Property DataTermino_InsApFunc() As AggregateParameter
				Get
					Dim result As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_InsApFunc, Parameters.DataTermino_InsApFunc)
					Me._clause._entity.Query.AddAggregateParameter(result)
					Return result
				End Get
			End Property

			Public ReadOnly Property Anexos_InsApFunc() As AggregateParameter
				Get
					Dim result As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_InsApFunc, Parameters.Anexos_InsApFunc)
					Me._clause._entity.Query.AddAggregateParameter(result)
					Return result
				End Get
			End Property

			Public ReadOnly Property InsalPeric_InsApFunc() As AggregateParameter
				Get
					Dim result As AggregateParameter = New AggregateParameter(ColumnNames.InsalPeric_InsApFunc, Parameters.InsalPeric_InsApFunc)
					Me._clause._entity.Query.AddAggregateParameter(result)
					Return result
				End Get
			End Property

			Public ReadOnly Property AposentEsp_InsApFunc() As AggregateParameter
				Get
					Dim result As AggregateParameter = New AggregateParameter(ColumnNames.AposentEsp_InsApFunc, Parameters.AposentEsp_InsApFunc)
					Me._clause._entity.Query.AddAggregateParameter(result)
					Return result
				End Get
			End Property

			Public ReadOnly Property DataAlt_InsApFunc() As AggregateParameter
				Get
					Dim result As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_InsApFunc, Parameters.DataAlt_InsApFunc)
					Me._clause._entity.Query.AddAggregateParameter(result)
					Return result
				End Get
			End Property

			Public ReadOnly Property UsrAlt_InsApFunc() As AggregateParameter
				Get
					Dim result As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_InsApFunc, Parameters.UsrAlt_InsApFunc)
					Me._clause._entity.Query.AddAggregateParameter(result)
					Return result
				End Get
			End Property


		End Class

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached like the WHERE properties. Only the first read since the last reset adds an
		''' aggregate entry to the Query.
		''' </summary>
		Public ReadOnly Property Num_InsApFunc() As AggregateParameter
			Get
				If _Num_InsApFunc_W Is Nothing Then
					_Num_InsApFunc_W = TearOff.Num_InsApFunc
				End If
				Return _Num_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_InsApFunc() As AggregateParameter
			Get
				If _DataInicio_InsApFunc_W Is Nothing Then
					_DataInicio_InsApFunc_W = TearOff.DataInicio_InsApFunc
				End If
				Return _DataInicio_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_InsApFunc() As AggregateParameter
			Get
				If _DataTermino_InsApFunc_W Is Nothing Then
					_DataTermino_InsApFunc_W = TearOff.DataTermino_InsApFunc
				End If
				Return _DataTermino_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_InsApFunc() As AggregateParameter
			Get
				If _Anexos_InsApFunc_W Is Nothing Then
					_Anexos_InsApFunc_W = TearOff.Anexos_InsApFunc
				End If
				Return _Anexos_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property InsalPeric_InsApFunc() As AggregateParameter
			Get
				If _InsalPeric_InsApFunc_W Is Nothing Then
					_InsalPeric_InsApFunc_W = TearOff.InsalPeric_InsApFunc
				End If
				Return _InsalPeric_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property AposentEsp_InsApFunc() As AggregateParameter
			Get
				If _AposentEsp_InsApFunc_W Is Nothing Then
					_AposentEsp_InsApFunc_W = TearOff.AposentEsp_InsApFunc
				End If
				Return _AposentEsp_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_InsApFunc() As AggregateParameter
			Get
				If _DataAlt_InsApFunc_W Is Nothing Then
					_DataAlt_InsApFunc_W = TearOff.DataAlt_InsApFunc
				End If
				Return _DataAlt_InsApFunc_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_InsApFunc() As AggregateParameter
			Get
				If _UsrAlt_InsApFunc_W Is Nothing Then
					_UsrAlt_InsApFunc_W = TearOff.UsrAlt_InsApFunc
				End If
				Return _UsrAlt_InsApFunc_W
			End Get
		End Property


		Private _Num_InsApFunc_W As AggregateParameter = Nothing
		Private _DataInicio_InsApFunc_W As AggregateParameter = Nothing
		Private _DataTermino_InsApFunc_W As AggregateParameter = Nothing
		Private _Anexos_InsApFunc_W As AggregateParameter = Nothing
		Private _InsalPeric_InsApFunc_W As AggregateParameter = Nothing
		Private _AposentEsp_InsApFunc_W As AggregateParameter = Nothing
		Private _DataAlt_InsApFunc_W As AggregateParameter = Nothing
		Private _UsrAlt_InsApFunc_W As AggregateParameter = Nothing

		''' <summary>
		''' The slots and the Query's aggregate list are cleared together, for the same reason as in
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_InsApFunc_W = Nothing
		_DataInicio_InsApFunc_W = Nothing
		_DataTermino_InsApFunc_W = Nothing
		_Anexos_InsApFunc_W = Nothing
		_InsalPeric_InsApFunc_W = Nothing
		_AposentEsp_InsApFunc_W = Nothing
		_DataAlt_InsApFunc_W = Nothing
		_UsrAlt_InsApFunc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	End Class

#End Region	

#Region "Fields Methods"

	''' <summary>
	''' Each typed property reads or writes the current row through GetField. GetField receives this
	''' column's slot in fields together with the column name. The setter hands the value to
	''' SetInteger, and the getter returns whatever GetInteger makes of the field.
	''' </summary>
	Public Overridable Property Num_InsApFunc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_InsApFunc, ColumnNames.Num_InsApFunc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_InsApFunc, ColumnNames.Num_InsApFunc), Value)
		End Set
	End Property

	Public Overridable Property DataInicio_InsApFunc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_InsApFunc, ColumnNames.DataInicio_InsApFunc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_InsApFunc, ColumnNames.DataInicio_InsApFunc), Value)
		End Set
	End Property

	Public Overridable Property DataTermino_InsApFunc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_InsApFunc, ColumnNames.DataTermino_InsApFunc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_InsApFunc, ColumnNames.DataTermino_InsApFunc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt type that Parameters declares for this column, so values run from 0
	''' to 255. InsalPeric_InsApFunc and AposentEsp_InsApFunc use the same mapping.
	''' </summary>
	Public Overridable Property Anexos_InsApFunc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_InsApFunc, ColumnNames.Anexos_InsApFunc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_InsApFunc, ColumnNames.Anexos_InsApFunc), Value)
		End Set
	End Property

	Public Overridable Property InsalPeric_InsApFunc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.InsalPeric_InsApFunc, ColumnNames.InsalPeric_InsApFunc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.InsalPeric_InsApFunc, ColumnNames.InsalPeric_InsApFunc), Value)
		End Set
	End Property

	Public Overridable Property AposentEsp_InsApFunc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AposentEsp_InsApFunc, ColumnNames.AposentEsp_InsApFunc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AposentEsp_InsApFunc, ColumnNames.AposentEsp_InsApFunc), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_InsApFunc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_InsApFunc, ColumnNames.DataAlt_InsApFunc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_InsApFunc, ColumnNames.DataAlt_InsApFunc), Value)
		End Set
	End Property

	''' <summary>
	''' The parameter for this column is VarChar with size 8. Values pass to SetString unchanged; no
	''' length check is made here.
	''' </summary>
	Public Overridable Property UsrAlt_InsApFunc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_InsApFunc, ColumnNames.UsrAlt_InsApFunc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_InsApFunc, ColumnNames.UsrAlt_InsApFunc), Value)
		End Set
	End Property


#End Region

#Region "String Property Methods"

	''' <summary>
	''' An empty string stands for NULL in both directions. A NULL column reads back as
	''' String.Empty, and assigning String.Empty calls SetColumnNull instead of converting. Because
	''' VB string "=" treats Nothing as equal to String.Empty, assigning Nothing also nulls the
	''' column. Any other text is converted by SetIntegerAsString and stored through the typed
	''' setter.
	''' </summary>
	Public Overridable Property s_Num_InsApFunc As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_InsApFunc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_InsApFunc, ColumnNames.Num_InsApFunc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_InsApFunc)
			Else
				Me.Num_InsApFunc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text is converted by SetDateTimeAsString and stored through DataInicio_InsApFunc.
	''' An empty string or Nothing sets the column to NULL.
	''' </summary>
	Public Overridable Property s_DataInicio_InsApFunc As String
		Get
			If Me.IsColumnNull(ColumnNames.DataInicio_InsApFunc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_InsApFunc, ColumnNames.DataInicio_InsApFunc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataInicio_InsApFunc)
			Else
				Me.DataInicio_InsApFunc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataTermino_InsApFunc As String
		Get
			If Me.IsColumnNull(ColumnNames.DataTermino_InsApFunc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_InsApFunc, ColumnNames.DataTermino_InsApFunc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataTermino_InsApFunc)
			Else
				Me.DataTermino_InsApFunc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text goes through SetByteAsString and then the Byte setter. The range limit of
	''' that setter therefore applies to the converted value.
	''' </summary>
	Public Overridable Property s_Anexos_InsApFunc As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_InsApFunc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_InsApFunc, ColumnNames.Anexos_InsApFunc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_InsApFunc)
			Else
				Me.Anexos_InsApFunc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsalPeric_InsApFunc As String
		Get
			If Me.IsColumnNull(ColumnNames.InsalPeric_InsApFunc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.InsalPeric_InsApFunc, ColumnNames.InsalPeric_InsApFunc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.InsalPeric_InsApFunc)
			Else
				Me.InsalPeric_InsApFunc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AposentEsp_InsApFunc As String
		Get
			If Me.IsColumnNull(ColumnNames.AposentEsp_InsApFunc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AposentEsp_InsApFunc, ColumnNames.AposentEsp_InsApFunc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.AposentEsp_InsApFunc)
			Else
				Me.AposentEsp_InsApFunc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_InsApFunc As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_InsApFunc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_InsApFunc, ColumnNames.DataAlt_InsApFunc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_InsApFunc)
			Else
				Me.DataAlt_InsApFunc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because of the empty-string rule, a non-empty user value is stored, but an empty one can
	''' never be stored through this property: it always becomes NULL.
	''' </summary>
	Public Overridable Property s_UsrAlt_InsApFunc As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_InsApFunc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_InsApFunc, ColumnNames.UsrAlt_InsApFunc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_InsApFunc)
			Else
				Me.UsrAlt_InsApFunc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region	

#Region "Quick Access Methods"
	''' <summary>
	''' Each call returns the same WhereClause for this entity. Cached conditions therefore persist
	''' across calls until WhereClauseReset is called on it.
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
	''' Lazily built like Where. It is shared by all callers of this entity until its own reset is
	''' called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Fields Collection"
	''' <summary>
	''' One UAUADODB.Field slot per column. The typed properties hand each slot to GetField together
	''' with the column name. The auto-properties start as Nothing.
	''' </summary>
	Private Class MyFields

		Public Property Num_InsApFunc As UAUADODB.Field
		Public Property DataInicio_InsApFunc As UAUADODB.Field
		Public Property DataTermino_InsApFunc As UAUADODB.Field
		Public Property Anexos_InsApFunc As UAUADODB.Field
		Public Property InsalPeric_InsApFunc As UAUADODB.Field
		Public Property AposentEsp_InsApFunc As UAUADODB.Field
		Public Property DataAlt_InsApFunc As UAUADODB.Field
		Public Property UsrAlt_InsApFunc As UAUADODB.Field
	End Class

#End Region

#Region "Dynamic Select Query"

	''' <summary>
	''' The single MyFields instance used by every typed property in this entity.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list. Unlike the WHERE tear-off, the join
	''' tear-off first looks up an existing condition in JoinConditions, keyed by column name. It
	''' creates and adds one only when that key is missing, so repeated reads never add duplicate
	''' conditions for a column.
	''' </summary>
	<ComVisible(false)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The wrapped JoinParameter owns the conditions and result columns. This wrapper only
		''' caches references to its conditions.
		''' </summary>
		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' The tear-off holds the JoinParameter itself, not the JoinClause, because every
			''' lookup and add goes to the parameter's JoinConditions.
			''' </summary>
			Public Sub New(ByVal Jclause As JoinParameter)
				Me._clause = Jclause
			End Sub

			Private _clause As JoinParameter

			Public ReadOnly Property Num_InsApFunc() As JoinCondition
				Get
					Dim result As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_InsApFunc) Then
						result = _clause.JoinConditions(ColumnNames.Num_InsApFunc)
					Else
						' New conditions use equality, and their last argument is the literal
						' table name. This nested class holds no entity, so it has no QuerySource
						' to read.
						result = New JoinCondition(ColumnNames.Num_InsApFunc, Parameters.Num_InsApFunc, "", WhereParameter.Operand.Equal, False, Nothing, "InsalubAposentFunc")
						_clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property DataInicio_InsApFunc() As JoinCondition
				Get
					Dim result As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_InsApFunc) Then
						result = _clause.JoinConditions(ColumnNames.DataInicio_InsApFunc)
					Else
						result = New JoinCondition(ColumnNames.DataInicio_InsApFunc, Parameters.DataInicio_InsApFunc, "", WhereParameter.Operand.Equal, False, Nothing, "InsalubAposentFunc")
						_clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property DataTermino_InsApFunc() As JoinCondition
				Get
					Dim result As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_InsApFunc) Then
						result = _clause.JoinConditions(ColumnNames.DataTermino_InsApFunc)
					Else
						result = New JoinCondition(ColumnNames.DataTermino_InsApFunc, Parameters.DataTermino_InsApFunc, "", WhereParameter.Operand.Equal, False, Nothing, "InsalubAposentFunc")
						_clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property Anexos_InsApFunc() As JoinCondition
				Get
					Dim result As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_InsApFunc) Then
						result = _clause.JoinConditions(ColumnNames.Anexos_InsApFunc)
					Else
						result = New JoinCondition(ColumnNames.Anexos_InsApFunc, Parameters.Anexos_InsApFunc, "", WhereParameter.Operand.Equal, False, Nothing, "InsalubAposentFunc")
						_clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property InsalPeric_InsApFunc() As JoinCondition
				Get
					Dim result As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.InsalPeric_InsApFunc) Then
						result = _clause.JoinConditions(ColumnNames.InsalPeric_InsApFunc)
					Else
						result = New JoinCondition(ColumnNames.InsalPeric_InsApFunc, Parameters.InsalPeric_InsApFunc, "", WhereParameter.Operand.Equal, False, Nothing, "InsalubAposentFunc")
						_clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property AposentEsp_InsApFunc() As JoinCondition
				Get
					Dim result As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.AposentEsp_InsApFunc) Then
						result = _clause.JoinConditions(ColumnNames.AposentEsp_InsApFunc)
					Else
						result = New JoinCondition(ColumnNames.AposentEsp_InsApFunc, Parameters.AposentEsp_InsApFunc, "", WhereParameter.Operand.Equal, False, Nothing, "InsalubAposentFunc")
						_clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property DataAlt_InsApFunc() As JoinCondition
				Get
					Dim result As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_InsApFunc) Then
						result = _clause.JoinConditions(ColumnNames.DataAlt_InsApFunc)
					Else
						result = New JoinCondition(ColumnNames.DataAlt_InsApFunc, Parameters.DataAlt_InsApFunc, "", WhereParameter.Operand.Equal, False, Nothing, "InsalubAposentFunc")
						_clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property UsrAlt_InsApFunc() As JoinCondition
				Get
					Dim result As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_InsApFunc) Then
						result = _clause.JoinConditions(ColumnNames.UsrAlt_InsApFunc)
					Else
						result = New JoinCondition(ColumnNames.UsrAlt_InsApFunc, Parameters.UsrAlt_InsApFunc, "", WhereParameter.Operand.Equal, False, Nothing, "InsalubAposentFunc")
						_clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property


		End Class

		''' <summary>
		''' Created on the first read and built from the same JoinParameter as the clause, so both
		''' see the same conditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Both result-column methods forward to the JoinParameter. The change is therefore seen by
		''' every JoinClause that wraps the same parameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Empties the JoinParameter's conditions and the cached _J slots together. If the slots
		''' were not cleared, the column properties would keep returning conditions that were
		''' removed. It is Protected, so only code in a derived join clause can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_InsApFunc_J = Nothing
			Me._DataInicio_InsApFunc_J = Nothing
			Me._DataTermino_InsApFunc_J = Nothing
			Me._Anexos_InsApFunc_J = Nothing
			Me._InsalPeric_InsApFunc_J = Nothing
			Me._AposentEsp_InsApFunc_J = Nothing
			Me._DataAlt_InsApFunc_J = Nothing
			Me._UsrAlt_InsApFunc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, _
				ByVal ColumnParameter as UAUADODB.Parameter,  _
				Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

			Dim columnName as String
			If FromJoinClause Is Nothing then
				columnName = ColumnParameter.Name.Replace("@","")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","")  + "]"
			End If

			Dim oper As JoinCondition

			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				oper = Me._joinparameter.JoinConditions(columnName)
			Else
				' Here the last argument is Nothing, while the column properties pass the table
				' name literal. The Operand given by the caller is used only for this first
				' creation.
				oper = new JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(oper)
			End If
			Return oper
		End Function
		''' <summary>
		''' Cached for this JoinClause instance only. Another JoinClause for the same alias starts
		''' with empty slots, but it finds the condition through the JoinConditions lookup.
		''' </summary>
		Public ReadOnly Property Num_InsApFunc() As JoinCondition
			Get
				If _Num_InsApFunc_J Is Nothing Then
					_Num_InsApFunc_J = TearOff.Num_InsApFunc
				End If
				Return _Num_InsApFunc_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_InsApFunc() As JoinCondition
			Get
				If _DataInicio_InsApFunc_J Is Nothing Then
					_DataInicio_InsApFunc_J = TearOff.DataInicio_InsApFunc
				End If
				Return _DataInicio_InsApFunc_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_InsApFunc() As JoinCondition
			Get
				If _DataTermino_InsApFunc_J Is Nothing Then
					_DataTermino_InsApFunc_J = TearOff.DataTermino_InsApFunc
				End If
				Return _DataTermino_InsApFunc_J
			End Get
		End Property

		Public ReadOnly Property Anexos_InsApFunc() As JoinCondition
			Get
				If _Anexos_InsApFunc_J Is Nothing Then
					_Anexos_InsApFunc_J = TearOff.Anexos_InsApFunc
				End If
				Return _Anexos_InsApFunc_J
			End Get
		End Property

		Public ReadOnly Property InsalPeric_InsApFunc() As JoinCondition
			Get
				If _InsalPeric_InsApFunc_J Is Nothing Then
					_InsalPeric_InsApFunc_J = TearOff.InsalPeric_InsApFunc
				End If
				Return _InsalPeric_InsApFunc_J
			End Get
		End Property

		Public ReadOnly Property AposentEsp_InsApFunc() As JoinCondition
			Get
				If _AposentEsp_InsApFunc_J Is Nothing Then
					_AposentEsp_InsApFunc_J = TearOff.AposentEsp_InsApFunc
				End If
				Return _AposentEsp_InsApFunc_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_InsApFunc() As JoinCondition
			Get
				If _DataAlt_InsApFunc_J Is Nothing Then
					_DataAlt_InsApFunc_J = TearOff.DataAlt_InsApFunc
				End If
				Return _DataAlt_InsApFunc_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_InsApFunc() As JoinCondition
			Get
				If _UsrAlt_InsApFunc_J Is Nothing Then
					_UsrAlt_InsApFunc_J = TearOff.UsrAlt_InsApFunc
				End If
				Return _UsrAlt_InsApFunc_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches of the conditions handed out. They are cleared only by
		''' ClearJoinConditions.
		''' </summary>
		Private _Num_InsApFunc_J As JoinCondition = Nothing
		Private _DataInicio_InsApFunc_J As JoinCondition = Nothing
		Private _DataTermino_InsApFunc_J As JoinCondition = Nothing
		Private _Anexos_InsApFunc_J As JoinCondition = Nothing
		Private _InsalPeric_InsApFunc_J As JoinCondition = Nothing
		Private _AposentEsp_InsApFunc_J As JoinCondition = Nothing
		Private _DataAlt_InsApFunc_J As JoinCondition = Nothing
		Private _UsrAlt_InsApFunc_J As JoinCondition = Nothing

	End Class

	''' <summary>
	''' The indexer builds a new JoinClause on every read, so each wrapper's _J caches are not seen
	''' by the next one. The conditions themselves persist in the JoinParameter held by the list. An
	''' alias that is not in the list gives Nothing, so callers must check before use.
	''' </summary>
	<ComVisible(false)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		Default Public ReadOnly Property JC(ByVal JoinedAlias as String) as JoinClause
			Get
				If MyBase.Contains(JoinedAlias)  Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

#Region "Override in Base Classes"

	''' <summary>
	''' Lists every parameter except the key as a bracketed column with a "?" placeholder, in
	''' CreateParameters order. The "@" prefix is stripped from each name, and ToString(0, Length -
	''' 1) drops the trailing comma. The seven columns give
	''' "[DataInicio_InsApFunc],...,[UsrAlt_InsApFunc]" and "?,?,?,?,?,?,?".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim strSql As New System.Text.StringBuilder
		Dim strValues As New System.Text.StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_InsApFunc.Name Then
				strSql.Append("[")
				strSql.Append(p.Name.Replace("@", ""))
				strSql.Append("],")
				strValues.Append("?,")
			End If
		Next

		Dim p1 As New UAUADODB.Parameter
		' The key parameter is fetched by name from cmd.Parameters, so the output direction is set
		' on the one CreateParameters appended. The assignment replaces the object made on the
		' line above.
		p1 = cmd.Parameters(Parameters.Num_InsApFunc.Name)
		p1.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' Positional "?" markers bind in parameter order. The seven inserted values fill the
		' VALUES list, and the final "?" in the SELECT matches the key, which CreateParameters
		' appends last. That key receives SCOPE_IDENTITY(), the identity the INSERT just generated
		' in this scope.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			Me.QuerySource, _
			strSql.ToString(0, strSql.Length - 1), _
			strValues.ToString(0, strValues.Length - 1), _
			"?")

		Return cmd

	End Function

	''' <summary>
	''' All eight parameters, key included, are appended, and the base GetSQLUpdate builds the text
	''' from them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended. Its declaration text comes first, then a DELETE whose
	''' condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strSql As New System.Text.StringBuilder
		Dim deleteCmd As UAUADODB.Command = New UAUADODB.Command
		deleteCmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		deleteCmd.Parameters.Append(Parameters.Num_InsApFunc)

		deleteCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(deleteCmd)

		With deleteCmd
			.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		End With

		Return deleteCmd

	End Function

	''' <summary>
	''' The order is relied upon: GetInsertCommand needs Num_InsApFunc last so that the trailing "?"
	''' of its SELECT binds to it. Each Parameters property calls CriaADODBAParameter on every read.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

	cmd.Parameters.Append(Parameters.DataInicio_InsApFunc)
	cmd.Parameters.Append(Parameters.DataTermino_InsApFunc)
	cmd.Parameters.Append(Parameters.Anexos_InsApFunc)
	cmd.Parameters.Append(Parameters.InsalPeric_InsApFunc)
	cmd.Parameters.Append(Parameters.AposentEsp_InsApFunc)
	cmd.Parameters.Append(Parameters.DataAlt_InsApFunc)
	cmd.Parameters.Append(Parameters.UsrAlt_InsApFunc)
	cmd.Parameters.Append(Parameters.Num_InsApFunc)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The single key column. It must agree with GetIdentityField, LoadByPrimaryKey and
		' GetDeleteCommand, which all treat Num_InsApFunc as the key.
		Dim primaryKey() as String = {"Num_InsApFunc"}
		
		Return primaryKey

	End Function

	''' <summary>
	''' The same column as the key, so the database assigns it. GetInsertCommand therefore leaves it
	''' out of the column list and reads it back.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_InsApFunc"
	End Function

	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' Positions are zero-based and counted from the first row after Rewind. Index 2 on a
		' 5-row set moves twice and lands on the third row. An Index at or above RowCount
		' moves RowCount - 1 times. Zero or a negative Index stays on the first row.
		If (Index >= Me.RowCount) Then 'Não Permiti ultrapassar o limite da Lista
			Me.Rewind()

			' With no rows loaded, any Index of zero or more takes this branch. The loop from 0 to
			' -2 then runs no times, so only Rewind is called.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next

		ElseIf (Index <= 0) Then 'Volta para o Inicio
			Me.Rewind()
		Else

			Me.Rewind()

			' Runs Index times. Index 1 calls MoveNext once, landing on the second row.
			For i = 0 To Index - 1
				Me.MoveNext()
			Next

		End If
	End Sub
#End Region

#Region "Joins proxy"
	''' <summary>
	''' Created and handed to Query.SetJoins only on the first read. Joins added to the list later
	''' stay attached to the Query without a second SetJoins call.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
#End Region

#Region "Validação Padrão"

	Private Sub ValidaDados(ByVal objInsalubAposentFuncInfo As InsalubAposentFuncInfo)
		Try
			' The bare Throw rethrows the same exception with its original stack trace, so
			' wrapping the call in Try adds no handling.
			ValidaDadosNotNull(objInsalubAposentFuncInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_InsApFunc As Integer)
		Try
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Collects the names of the unset required values, each followed by a comma, and throws one
	''' ExceptionValoresInvalidos that lists them all. With both dates unset, this gives
	''' "DataInicio_InsApFunc,DataAlt_InsApFunc,". A date counts as unset when it equals the CDate
	''' midnight value. The user value counts as unset only when it is Nothing, so an empty string
	''' passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objInsalubAposentFuncInfo As InsalubAposentFuncInfo)
		Dim ColunasNulas As String = ""
		Try
			If objInsalubAposentFuncInfo.DataInicio_InsApFunc = CDate("#12:00:00 AM#") Then
				ColunasNulas = ColunasNulas & "DataInicio_InsApFunc,"
			End If
			If objInsalubAposentFuncInfo.DataAlt_InsApFunc = CDate("#12:00:00 AM#") Then
				ColunasNulas = ColunasNulas & "DataAlt_InsApFunc,"
			End If
			If objInsalubAposentFuncInfo.UsrAlt_InsApFunc Is Nothing Then
				ColunasNulas = ColunasNulas & "UsrAlt_InsApFunc,"
			End If

			If (ColunasNulas <> "") Then
				Throw New ExceptionValoresInvalidos("", ColunasNulas)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "Métodos Padrões"

	Public Overloads Sub AddNew(ByVal objInsalubAposentFuncInfo As InsalubAposentFuncInfo)
		Try

			' Validation comes first, so an info that fails adds no row and changes no field.
			Me.ValidaDados(objInsalubAposentFuncInfo)

			' With rows loaded, FindByPrimaryKey is called with the info, and a new row is added
			' only when the view then reports EOF. Otherwise the assignments below are made on the
			' current row. With no rows loaded, a new row is always added. Num_InsApFunc is never
			' copied from the info.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objInsalubAposentFuncInfo)
				If Me.DefaultView.EOF() Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.DataInicio_InsApFunc = objInsalubAposentFuncInfo.DataInicio_InsApFunc

			' The two optional columns copy NULL across when the info holds NULL. The other
			' columns are assigned directly from the info.
			If objInsalubAposentFuncInfo.IsColumnNull(objInsalubAposentFuncInfo.ColumnNames().DataTermino_InsApFunc) Then
				Me.SetColumnNull(objInsalubAposentFuncInfo.ColumnNames().DataTermino_InsApFunc)
			Else
				Me.DataTermino_InsApFunc = objInsalubAposentFuncInfo.DataTermino_InsApFunc
			End If

			If objInsalubAposentFuncInfo.IsColumnNull(objInsalubAposentFuncInfo.ColumnNames().Anexos_InsApFunc) Then
				Me.SetColumnNull(objInsalubAposentFuncInfo.ColumnNames().Anexos_InsApFunc)
			Else
				Me.Anexos_InsApFunc = objInsalubAposentFuncInfo.Anexos_InsApFunc
			End If

			Me.InsalPeric_InsApFunc = objInsalubAposentFuncInfo.InsalPeric_InsApFunc

			Me.AposentEsp_InsApFunc = objInsalubAposentFuncInfo.AposentEsp_InsApFunc

			Me.DataAlt_InsApFunc = objInsalubAposentFuncInfo.DataAlt_InsApFunc

			Me.UsrAlt_InsApFunc = objInsalubAposentFuncInfo.UsrAlt_InsApFunc

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function Insert(ByVal objInsalubAposentFuncInfo As InsalubAposentFuncInfo) As Integer
		Try

			Me.ValidaDados(objInsalubAposentFuncInfo)

			' The base Insert receives the info after validation. The key returned below is read
			' from that same info object.
			MyBase.Insert(objInsalubAposentFuncInfo)

			' Returns the info's Num_InsApFunc as it stands after MyBase.Insert. The generated
			' identity is returned only if that call wrote it back into the info.
			Return objInsalubAposentFuncInfo.Num_InsApFunc

		Catch e As Exception
			Throw
		End Try
	End Function

	Public Sub Alter(ByVal objInsalubAposentFuncInfo As InsalubAposentFuncInfo)
		Try

			Me.ValidaDados(objInsalubAposentFuncInfo)

			' Runs the same required-value checks as Insert before the base Alter.
			MyBase.Alter(objInsalubAposentFuncInfo)

		Catch e As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal Num_InsApFunc As Integer)
		Try

			Me.ValidaDELETE(Num_InsApFunc)

			' Builds an info that holds only the key and passes it to the overload below.
			Dim objInsalubAposentFuncInfo As New InsalubAposentFuncInfo()

			objInsalubAposentFuncInfo.Num_InsApFunc = Num_InsApFunc

			Me.Delete(objInsalubAposentFuncInfo)

		Catch e As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objInsalubAposentFuncInfo As InsalubAposentFuncInfo)

		Dim objInsalubAposentFunc As New InsalubAposentFunc()

		Try

			Me.ValidaDELETE(objInsalubAposentFuncInfo.Num_InsApFunc)

			' After the base Delete, the loaded rows are brought in line. If rows are held,
			' ArmazenarPosicaoEFiltro is called, the deleted key is searched with a fresh info
			' holding only that key, and a found row is removed from the view with its change
			' accepted. RestaurarPosicaoFiltro is called afterwards, whether or not the row was
			' found.
			MyBase.Delete(objInsalubAposentFuncInfo)

			If (Me.RowCount <> 0) Then
				Me.ArmazenarPosicaoEFiltro()
				Dim pkInfo As New InsalubAposentFuncInfo()
				pkInfo.Num_InsApFunc = objInsalubAposentFuncInfo.Num_InsApFunc
				Me.FindByPrimaryKey(pkInfo)

				If (Me.DefaultView.EOF() = False) Then
					' Deleting and accepting only the current row removes it from the local set.
					' The surrounding calls then leave the cursor where RestaurarPosicaoFiltro
					' puts it.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub


   	Public Function GetInfoData() As InsalubAposentFuncInfo

		Dim objInsalubAposentFuncInfo AS New InsalubAposentFuncInfo()
		' Fields are copied unless the view is at BOF or EOF, where there is no current row.
		' In that case the info is returned with its defaults.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objInsalubAposentFuncInfo.Num_InsApFunc = Me.Num_InsApFunc
			objInsalubAposentFuncInfo.DataInicio_InsApFunc = Me.DataInicio_InsApFunc

			' Nullable columns are copied only when not NULL, so a NULL leaves the info's own
			' default value in place.
			If Not Me.IsColumnNull(ColumnNames.DataTermino_InsApFunc) Then
				objInsalubAposentFuncInfo.DataTermino_InsApFunc = Me.DataTermino_InsApFunc
			End If
			If Not Me.IsColumnNull(ColumnNames.Anexos_InsApFunc) Then
				objInsalubAposentFuncInfo.Anexos_InsApFunc = Me.Anexos_InsApFunc
			End If
			objInsalubAposentFuncInfo.InsalPeric_InsApFunc = Me.InsalPeric_InsApFunc
			objInsalubAposentFuncInfo.AposentEsp_InsApFunc = Me.AposentEsp_InsApFunc
			objInsalubAposentFuncInfo.DataAlt_InsApFunc = Me.DataAlt_InsApFunc
			objInsalubAposentFuncInfo.UsrAlt_InsApFunc = Me.UsrAlt_InsApFunc
		End If
		Return objInsalubAposentFuncInfo
   	End Function

#End Region

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, passing the "@" name, the SQL type
	''' and a size. The size is 0 for every type except the VarChar user column, which has size 8.
	''' GetInsertCommand and AddJoinCondition strip the "@" to get the column name.
	''' </summary>
	<ComVisible(false)> _
	Public class Parameters 

		Public Shared ReadOnly Property Num_InsApFunc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_InsApFunc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataInicio_InsApFunc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_InsApFunc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataTermino_InsApFunc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_InsApFunc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_InsApFunc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_InsApFunc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property InsalPeric_InsApFunc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InsalPeric_InsApFunc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AposentEsp_InsApFunc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AposentEsp_InsApFunc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_InsApFunc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_InsApFunc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_InsApFunc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_InsApFunc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property


	End Class
#End Region

#Region "Column Names"
	''' <summary>
	''' Constants with the same strings that InsalubAposentFuncColumnNames returns. The two classes
	''' must be changed together, or COM callers and .NET callers will see different names.
	''' </summary>
	<ComVisible(false)> _
	Public class ColumnNames

		Public Const Num_InsApFunc As String = "Num_InsApFunc"
		Public Const DataInicio_InsApFunc As String = "DataInicio_InsApFunc"
		Public Const DataTermino_InsApFunc As String = "DataTermino_InsApFunc"
		Public Const Anexos_InsApFunc As String = "Anexos_InsApFunc"
		Public Const InsalPeric_InsApFunc As String = "InsalPeric_InsApFunc"
		Public Const AposentEsp_InsApFunc As String = "AposentEsp_InsApFunc"
		Public Const DataAlt_InsApFunc As String = "DataAlt_InsApFunc"
		Public Const UsrAlt_InsApFunc As String = "UsrAlt_InsApFunc"

	End Class
	''' <summary>
	''' The ComClass attribute makes these read-only properties reachable from COM. ColumnNamesCOM
	''' above returns a single cached instance.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class InsalubAposentFuncColumnNames

		Public ReadOnly Property Num_InsApFunc As String
			Get
				Return "Num_InsApFunc"
			End Get
		End Property

		Public ReadOnly Property DataInicio_InsApFunc As String
			Get
				Return "DataInicio_InsApFunc"
			End Get
		End Property

		Public ReadOnly Property DataTermino_InsApFunc As String
			Get
				Return "DataTermino_InsApFunc"
			End Get
		End Property

		Public ReadOnly Property Anexos_InsApFunc As String
			Get
				Return "Anexos_InsApFunc"
			End Get
		End Property

		Public ReadOnly Property InsalPeric_InsApFunc As String
			Get
				Return "InsalPeric_InsApFunc"
			End Get
		End Property

		Public ReadOnly Property AposentEsp_InsApFunc As String
			Get
				Return "AposentEsp_InsApFunc"
			End Get
		End Property

		Public ReadOnly Property DataAlt_InsApFunc As String
			Get
				Return "DataAlt_InsApFunc"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_InsApFunc As String
			Get
				Return "UsrAlt_InsApFunc"
			End Get
		End Property


	End Class
#End Region

End Class
