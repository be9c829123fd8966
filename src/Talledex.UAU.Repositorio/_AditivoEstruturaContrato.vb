' Maps one row of the AditivoEstruturaContrato table onto an ADO-style data entity that can load
' rows, edit the current row and build INSERT, UPDATE and DELETE commands. The primary key has six
' columns: Contrato, Empresa, Item, NumAditivo, Sequencia and Serv. Typed properties read and
' write the current row, and the s_ properties wrap them so that an empty string stands for a
' database null. The Where, Aggregate and Joins helpers each register parameters with the
' inherited Query object, and each keeps a cache so that one column is registered once until its
' reset method runs. The Info-based methods validate a transfer object and then copy it into the
' current row or pass it to the base Insert, Alter or Delete. Delete also removes the matching row
' from the loaded recordset.
Imports System.Collections.Specialized

''' <summary>
''' Being MustInherit, this class is used through a subclass such as AditivoEstruturaContrato, which
''' Delete instantiates. Every SQL-producing member here reads the table name from QuerySource.
''' </summary>
Public MustInherit Class _AditivoEstruturaContrato
	Inherits UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one ADODB Field slot per column. Each typed property hands its slot to GetField
	''' together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until the Where property is first read. From then on the same WhereClause and
	''' its cached parameters belong to this entity instance.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created lazily by the Aggregate property, in the same way as _whereClause. The aggregate
	''' parameters it caches remain registered until AggregateClauseReset runs.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on the first read of Joins, which also hands it to Query.SetJoins. Later reads
	''' return this instance and do not register it again.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands
	''' and every where-parameter registration use. A subclass that changes it moves all of them to
	''' another source at once.
	''' </summary>
	Public Sub New() ' Por default QuerySource deve ser o nome da tabela
		Me.QuerySource = "AditivoEstruturaContrato"
	End Sub

#Region "Methods"

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Runs an unfiltered SELECT with no parameter list. It returns the Boolean that LoadFromSql
	''' returns, and the loaded rows become the entity's recordset.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads at most the rows that match all six key values. The column order here (Contrato,
	''' Empresa, Item, NumAditivo, Sequencia, Serv) is the same order that GetPrimaryKeyFields and
	''' GetDeleteCommand use.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( _
                ByVal Contrato_AdEst As Integer, _
                ByVal Empresa_AdEst As Short, _
                ByVal Item_AdEst As Short, _
                ByVal NumAditivo_AdEst As Integer, _
                ByVal Sequencia_AdEst As String, _
                ByVal Serv_AdEst As String) As Boolean


		Dim parameters As ListDictionary = New ListDictionary
		Dim sqlWhere As String = String.Empty


		' Each key is stored under the parameter object that Parameters creates. That object
		' carries the @-prefixed name and the SQL type for the declaration text built next.
		parameters.Add(_AditivoEstruturaContrato.Parameters.Contrato_AdEst, Contrato_AdEst)
		parameters.Add(_AditivoEstruturaContrato.Parameters.Empresa_AdEst, Empresa_AdEst)
		parameters.Add(_AditivoEstruturaContrato.Parameters.Item_AdEst, Item_AdEst)
		parameters.Add(_AditivoEstruturaContrato.Parameters.NumAditivo_AdEst, NumAditivo_AdEst)
		parameters.Add(_AditivoEstruturaContrato.Parameters.Sequencia_AdEst, Sequencia_AdEst)
		parameters.Add(_AditivoEstruturaContrato.Parameters.Serv_AdEst, Serv_AdEst)


		' CriaDeclaracaoParametros turns the filled dictionary into a text prefix. The SELECT is
		' appended to that prefix, so the final command is one batch of declarations followed by
		' the query.
		Dim prmts As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' sqlWhere is still empty when this line runs, so prmts ends with "WHERE ". The key
		' condition is only attached on the return line, where sqlWhere is appended after it is
		' assigned on the next line.
		prmts += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
		' The key predicate comes from the base class, not from the local dictionary. The
		' dictionary supplies only the values.
		sqlWhere = MyBase.GetWherePrimaryKey

		' The text that runs is the parameter declarations, then "SELECT * FROM
		' [AditivoEstruturaContrato] WHERE ", then the predicate from GetWherePrimaryKey.
		Return MyBase.LoadFromSql(prmts + sqlWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

#End Region

#Region "ColumnNames"

	''' <summary>
	''' Cache for ColumnNamesCOM. It is created once per entity instance and then reused.
	''' </summary>
	Dim bc As AditivoEstruturaContratoColumnNames

	''' <summary>
	''' Returns the COM-visible wrapper around the column-name constants and creates it on the first
	''' call. Repeated calls hand back the same object.
	''' </summary>
	Public Function ColumnNamesCOM() As AditivoEstruturaContratoColumnNames
		If (bc Is Nothing) Then
			bc = New AditivoEstruturaContratoColumnNames()
		End If
		Return bc
	End Function

	''' <summary>
	''' Maps to AditivoEstruturaContrato.Empresa_AdEst
	''' </summary>
	Public Overridable Property Empresa_AdEst() As Short
		Get
			' Every typed getter and setter follows this pattern. The column's MyFields slot and
			' its name go to GetField, and the typed Get/Set helper for the column's SQL type
			' reads or writes the current row.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_AdEst, ColumnNames.Empresa_AdEst))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_AdEst, ColumnNames.Empresa_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.Contrato_AdEst
	''' </summary>
	Public Overridable Property Contrato_AdEst() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_AdEst, ColumnNames.Contrato_AdEst))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_AdEst, ColumnNames.Contrato_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.NumAditivo_AdEst
	''' </summary>
	Public Overridable Property NumAditivo_AdEst() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAditivo_AdEst, ColumnNames.NumAditivo_AdEst))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumAditivo_AdEst, ColumnNames.NumAditivo_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.Serv_AdEst
	''' </summary>
	Public Overridable Property Serv_AdEst() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_AdEst, ColumnNames.Serv_AdEst))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Serv_AdEst, ColumnNames.Serv_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.Sequencia_AdEst
	''' </summary>
	Public Overridable Property Sequencia_AdEst() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Sequencia_AdEst, ColumnNames.Sequencia_AdEst))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Sequencia_AdEst, ColumnNames.Sequencia_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.Tipo_AdEst
	''' </summary>
	Public Overridable Property Tipo_AdEst() As Byte
		Get
			' Byte matches the TinyInt parameter type declared for Tipo_AdEst. StatusItem_AdEst
			' uses the same pairing.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_AdEst, ColumnNames.Tipo_AdEst))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_AdEst, ColumnNames.Tipo_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.CodItem_AdEst
	''' </summary>
	Public Overridable Property CodItem_AdEst() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodItem_AdEst, ColumnNames.CodItem_AdEst))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodItem_AdEst, ColumnNames.CodItem_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.Qtde_AdEst
	''' </summary>
	Public Overridable Property Qtde_AdEst() As Double
		Get
			' Qtde_AdEst and QtdeMedida_AdEst are the two Double columns. Their parameters use
			' adDouble, not a SqlDbType.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_AdEst, ColumnNames.Qtde_AdEst))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_AdEst, ColumnNames.Qtde_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.Item_AdEst
	''' </summary>
	Public Overridable Property Item_AdEst() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Item_AdEst, ColumnNames.Item_AdEst))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Item_AdEst, ColumnNames.Item_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.QtdeMedida_AdEst
	''' </summary>
	Public Overridable Property QtdeMedida_AdEst() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeMedida_AdEst, ColumnNames.QtdeMedida_AdEst))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeMedida_AdEst, ColumnNames.QtdeMedida_AdEst), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AditivoEstruturaContrato.StatusItem_AdEst
	''' </summary>
	Public Overridable Property StatusItem_AdEst() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.StatusItem_AdEst, ColumnNames.StatusItem_AdEst))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.StatusItem_AdEst, ColumnNames.StatusItem_AdEst), Value)
		End Set
	End Property


#End Region

#Region "String Properties"

#Region "Empresa_AdEst"

	''' <summary>
	''' Each s_ property works the same way. Reading a null column returns String.Empty instead of
	''' letting the typed getter see a null. Any other value is formatted by the base GetXAsString
	''' helper for the column's type.
	''' </summary>
	Public Overridable Property s_Empresa_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_AdEst) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_AdEst, ColumnNames.Empresa_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning String.Empty stores a database null, not a zero or an empty value. For
			' example, s_Empresa_AdEst = "" nulls the column, and reading it again gives "".
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_AdEst)
			Else
				' A non-empty string is converted by SetShortAsString and then goes through the
				' typed Empresa_AdEst setter. The stored value therefore follows the same GetField
				' path as a direct typed assignment.
				Me.Empresa_AdEst = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Contrato_AdEst"

	Public Overridable Property s_Contrato_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_AdEst) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_AdEst, ColumnNames.Contrato_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Contrato_AdEst)
			Else
				Me.Contrato_AdEst = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "NumAditivo_AdEst"

	Public Overridable Property s_NumAditivo_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAditivo_AdEst) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAditivo_AdEst, ColumnNames.NumAditivo_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumAditivo_AdEst)
			Else
				Me.NumAditivo_AdEst = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Serv_AdEst"

	Public Overridable Property s_Serv_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.Serv_AdEst) Then
				Return String.Empty
			Else
				' For string columns, an empty stored value and a null both read back as "".
				' Writing "" always produces null, so s_ properties cannot write an empty string.
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_AdEst, ColumnNames.Serv_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Serv_AdEst)
			Else
				Me.Serv_AdEst = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Sequencia_AdEst"

	Public Overridable Property s_Sequencia_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.Sequencia_AdEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Sequencia_AdEst, ColumnNames.Sequencia_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Sequencia_AdEst)
			Else
				Me.Sequencia_AdEst = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Tipo_AdEst"

	Public Overridable Property s_Tipo_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_AdEst) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_AdEst, ColumnNames.Tipo_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Tipo_AdEst)
			Else
				Me.Tipo_AdEst = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "CodItem_AdEst"

	Public Overridable Property s_CodItem_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodItem_AdEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodItem_AdEst, ColumnNames.CodItem_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodItem_AdEst)
			Else
				Me.CodItem_AdEst = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Qtde_AdEst"

	Public Overridable Property s_Qtde_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.Qtde_AdEst) Then
				Return String.Empty
			Else
				' Double values are formatted by GetDoubleAsString and parsed back by
				' SetDoubleAsString. Both conversions belong to the base class.
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_AdEst, ColumnNames.Qtde_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Qtde_AdEst)
			Else
				Me.Qtde_AdEst = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Item_AdEst"

	Public Overridable Property s_Item_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_AdEst) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Item_AdEst, ColumnNames.Item_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Item_AdEst)
			Else
				Me.Item_AdEst = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "QtdeMedida_AdEst"

	Public Overridable Property s_QtdeMedida_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.QtdeMedida_AdEst) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QtdeMedida_AdEst, ColumnNames.QtdeMedida_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.QtdeMedida_AdEst)
			Else
				Me.QtdeMedida_AdEst = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "StatusItem_AdEst"

	Public Overridable Property s_StatusItem_AdEst() As String
		Get
			If Me.IsColumnNull(ColumnNames.StatusItem_AdEst) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.StatusItem_AdEst, ColumnNames.StatusItem_AdEst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.StatusItem_AdEst)
			Else
				Me.StatusItem_AdEst = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


#End Region

#End Region

#Region "Where Clause"
	''' <summary>
	''' Creates the WhereClause on first access and binds it to this entity. Its column properties
	''' register filters on this entity's Query.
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
	''' This inner Class is used for simulating
	''' a C++ Friend Class and protect the
	''' protected methods from mis-use.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause
		''' <summary>
		''' You should instantiate the WhereClause class
		''' with a valid BusinessEntity instance.
		''' </summary>
		Public Sub New(ByVal entity As UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' One TearOffWhereParameter is created per WhereClause. Its properties create and register
		''' a new parameter on every read.
		''' </summary>
		Public ReadOnly Property TearOff() As WhereClause.TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New WhereClause.TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' Caching the tear-off result means repeated reads of Where.Empresa_AdEst give back the
		''' same registered parameter. Without the cache, each read would add another Equal filter
		''' to the query. The other column properties repeat this pattern.
		''' </summary>
		Public ReadOnly Property Empresa_AdEst() As UAU.DAL.WhereParameter
			Get
				If _Empresa_AdEst_W Is Nothing Then
					_Empresa_AdEst_W = TearOff.Empresa_AdEst
				End If
				Return _Empresa_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AdEst() As UAU.DAL.WhereParameter
			Get
				If _Contrato_AdEst_W Is Nothing Then
					_Contrato_AdEst_W = TearOff.Contrato_AdEst
				End If
				Return _Contrato_AdEst_W
			End Get
		End Property

		Public ReadOnly Property NumAditivo_AdEst() As UAU.DAL.WhereParameter
			Get
				If _NumAditivo_AdEst_W Is Nothing Then
					_NumAditivo_AdEst_W = TearOff.NumAditivo_AdEst
				End If
				Return _NumAditivo_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Serv_AdEst() As UAU.DAL.WhereParameter
			Get
				If _Serv_AdEst_W Is Nothing Then
					_Serv_AdEst_W = TearOff.Serv_AdEst
				End If
				Return _Serv_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_AdEst() As UAU.DAL.WhereParameter
			Get
				If _Sequencia_AdEst_W Is Nothing Then
					_Sequencia_AdEst_W = TearOff.Sequencia_AdEst
				End If
				Return _Sequencia_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Tipo_AdEst() As UAU.DAL.WhereParameter
			Get
				If _Tipo_AdEst_W Is Nothing Then
					_Tipo_AdEst_W = TearOff.Tipo_AdEst
				End If
				Return _Tipo_AdEst_W
			End Get
		End Property

		Public ReadOnly Property CodItem_AdEst() As UAU.DAL.WhereParameter
			Get
				If _CodItem_AdEst_W Is Nothing Then
					_CodItem_AdEst_W = TearOff.CodItem_AdEst
				End If
				Return _CodItem_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Qtde_AdEst() As UAU.DAL.WhereParameter
			Get
				If _Qtde_AdEst_W Is Nothing Then
					_Qtde_AdEst_W = TearOff.Qtde_AdEst
				End If
				Return _Qtde_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Item_AdEst() As UAU.DAL.WhereParameter
			Get
				If _Item_AdEst_W Is Nothing Then
					_Item_AdEst_W = TearOff.Item_AdEst
				End If
				Return _Item_AdEst_W
			End Get
		End Property

		Public ReadOnly Property QtdeMedida_AdEst() As UAU.DAL.WhereParameter
			Get
				If _QtdeMedida_AdEst_W Is Nothing Then
					_QtdeMedida_AdEst_W = TearOff.QtdeMedida_AdEst
				End If
				Return _QtdeMedida_AdEst_W
			End Get
		End Property

		Public ReadOnly Property StatusItem_AdEst() As UAU.DAL.WhereParameter
			Get
				If _StatusItem_AdEst_W Is Nothing Then
					_StatusItem_AdEst_W = TearOff.StatusItem_AdEst
				End If
				Return _StatusItem_AdEst_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached where parameter and then flushes the query's list. The next column
		''' read creates and registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_AdEst_W = Nothing
			_Contrato_AdEst_W = Nothing
			_NumAditivo_AdEst_W = Nothing
			_Serv_AdEst_W = Nothing
			_Sequencia_AdEst_W = Nothing
			_Tipo_AdEst_W = Nothing
			_CodItem_AdEst_W = Nothing
			_Qtde_AdEst_W = Nothing
			_Item_AdEst_W = Nothing
			_QtdeMedida_AdEst_W = Nothing
			_StatusItem_AdEst_W = Nothing
			' Clearing only the caches would leave the old parameters in the query. Flushing only
			' the query would leave the caches pointing at parameters that are no longer
			' registered. Both steps are needed together.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _Empresa_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _Contrato_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _NumAditivo_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _Serv_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _Sequencia_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _Tipo_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _CodItem_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _Qtde_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _Item_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _QtdeMedida_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _StatusItem_AdEst_W As UAU.DAL.WhereParameter = Nothing
		Private _entity As UAU.DAL.BusinessEntity


		'tear off CLASS
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_AdEst() As UAU.DAL.WhereParameter
				Get
					' Pairs the column name with a new parameter object from Parameters, and the
					' operand always starts as Equal. Each tear-off property builds this same kind
					' of object for its own column.
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.Empresa_AdEst, Parameters.Empresa_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					' Registers the filter under the entity's QuerySource and then returns it.
					' Calling TearOff directly twice therefore adds two filters for the same
					' column.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.Contrato_AdEst, Parameters.Contrato_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAditivo_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.NumAditivo_AdEst, Parameters.NumAditivo_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.Serv_AdEst, Parameters.Serv_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.Sequencia_AdEst, Parameters.Sequencia_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.Tipo_AdEst, Parameters.Tipo_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodItem_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.CodItem_AdEst, Parameters.CodItem_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.Qtde_AdEst, Parameters.Qtde_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.Item_AdEst, Parameters.Item_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeMedida_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.QtdeMedida_AdEst, Parameters.QtdeMedida_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusItem_AdEst() As UAU.DAL.WhereParameter
				Get
					Dim where As UAU.DAL.WhereParameter = New UAU.DAL.WhereParameter(ColumnNames.StatusItem_AdEst, Parameters.StatusItem_AdEst, UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		Private _tearOff As TearOffWhereParameter
	End Class

#End Region


#Region "Aggregate Clause"
	''' <summary>
	''' Lazily creates the AggregateClause for this entity, in the same way Where creates its
	''' clause.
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
	''' This inner Class is used for simulating
	''' a C++ Friend Class and protect the
	''' protected methods from mis-use.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause
		Public Sub New(ByVal entity As UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As AggregateClause.TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New AggregateClause.TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' Caches the tear-off result, so reading the same column twice gives back one registered
		''' aggregate parameter. Only AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Empresa_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _Empresa_AdEst_W Is Nothing Then
					_Empresa_AdEst_W = TearOff.Empresa_AdEst
				End If
				Return _Empresa_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _Contrato_AdEst_W Is Nothing Then
					_Contrato_AdEst_W = TearOff.Contrato_AdEst
				End If
				Return _Contrato_AdEst_W
			End Get
		End Property

		Public ReadOnly Property NumAditivo_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _NumAditivo_AdEst_W Is Nothing Then
					_NumAditivo_AdEst_W = TearOff.NumAditivo_AdEst
				End If
				Return _NumAditivo_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Serv_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _Serv_AdEst_W Is Nothing Then
					_Serv_AdEst_W = TearOff.Serv_AdEst
				End If
				Return _Serv_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _Sequencia_AdEst_W Is Nothing Then
					_Sequencia_AdEst_W = TearOff.Sequencia_AdEst
				End If
				Return _Sequencia_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Tipo_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _Tipo_AdEst_W Is Nothing Then
					_Tipo_AdEst_W = TearOff.Tipo_AdEst
				End If
				Return _Tipo_AdEst_W
			End Get
		End Property

		Public ReadOnly Property CodItem_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _CodItem_AdEst_W Is Nothing Then
					_CodItem_AdEst_W = TearOff.CodItem_AdEst
				End If
				Return _CodItem_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Qtde_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _Qtde_AdEst_W Is Nothing Then
					_Qtde_AdEst_W = TearOff.Qtde_AdEst
				End If
				Return _Qtde_AdEst_W
			End Get
		End Property

		Public ReadOnly Property Item_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _Item_AdEst_W Is Nothing Then
					_Item_AdEst_W = TearOff.Item_AdEst
				End If
				Return _Item_AdEst_W
			End Get
		End Property

		Public ReadOnly Property QtdeMedida_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _QtdeMedida_AdEst_W Is Nothing Then
					_QtdeMedida_AdEst_W = TearOff.QtdeMedida_AdEst
				End If
				Return _QtdeMedida_AdEst_W
			End Get
		End Property

		Public ReadOnly Property StatusItem_AdEst() As UAU.DAL.AggregateParameter
			Get
				If _StatusItem_AdEst_W Is Nothing Then
					_StatusItem_AdEst_W = TearOff.StatusItem_AdEst
				End If
				Return _StatusItem_AdEst_W
			End Get
		End Property

		''' <summary>
		''' Nulls the eleven cached aggregate parameters and flushes them from the query, keeping
		''' the cache and the query's list consistent.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_AdEst_W = Nothing
		_Contrato_AdEst_W = Nothing
		_NumAditivo_AdEst_W = Nothing
		_Serv_AdEst_W = Nothing
		_Sequencia_AdEst_W = Nothing
		_Tipo_AdEst_W = Nothing
		_CodItem_AdEst_W = Nothing
		_Qtde_AdEst_W = Nothing
		_Item_AdEst_W = Nothing
		_QtdeMedida_AdEst_W = Nothing
		_StatusItem_AdEst_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	Private _Empresa_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _Contrato_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _NumAditivo_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _Serv_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _Sequencia_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _Tipo_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _CodItem_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _Qtde_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _Item_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _QtdeMedida_AdEst_W As UAU.DAL.AggregateParameter = Nothing
	Private _StatusItem_AdEst_W As UAU.DAL.AggregateParameter = Nothing
		Private _entity As UAU.DAL.BusinessEntity


		'tear off CLASS
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter


			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	

		Public ReadOnly Property Empresa_AdEst() As UAU.DAL.AggregateParameter
			Get
				' Unlike the where tear-offs, aggregate parameters are added without the
				' QuerySource argument. The column name and parameter object are all that is
				' passed.
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.Empresa_AdEst, Parameters.Empresa_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.Contrato_AdEst, Parameters.Contrato_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumAditivo_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.NumAditivo_AdEst, Parameters.NumAditivo_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.Serv_AdEst, Parameters.Serv_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Sequencia_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.Sequencia_AdEst, Parameters.Sequencia_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.Tipo_AdEst, Parameters.Tipo_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodItem_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.CodItem_AdEst, Parameters.CodItem_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.Qtde_AdEst, Parameters.Qtde_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.Item_AdEst, Parameters.Item_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeMedida_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.QtdeMedida_AdEst, Parameters.QtdeMedida_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusItem_AdEst() As UAU.DAL.AggregateParameter
			Get
				Dim where As UAU.DAL.AggregateParameter = New UAU.DAL.AggregateParameter(ColumnNames.StatusItem_AdEst, Parameters.StatusItem_AdEst)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

		Private _tearOff As TearOffAggregateParameter
	End Class

#End Region

	''' <summary>
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Each column
	''' name and each "?" placeholder come from the same loop, so names and values stay aligned by
	''' position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		Dim strNomes As New Text.StringBuilder
		Dim strValores As New Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The parameter order set by CreateParameters becomes both the column-list order and the
		' placeholder order.
		Me.CreateParameters(cmd)

		For Each parameter As UAUADODB.Parameter In cmd.Parameters
			strNomes.Append("[")
			' Strips the "@" from each parameter name to get the bracketed column name. For
			' example, "@Qtde_AdEst" becomes "[Qtde_AdEst],".
			strNomes.Append(parameter.Name.Replace("@", ""))
			strNomes.Append("],")
			strValores.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With the eleven parameters, the text
		' reads "INSERT INTO [AditivoEstruturaContrato] ([Empresa_AdEst],...,[StatusItem_AdEst])
		' VALUES (?,?,?,?,?,?,?,?,?,?,?)".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
					strNomes.ToString(0, strNomes.Length - 1), _
					strValores.ToString(0, strValores.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Appends all eleven parameters in CreateParameters order and lets the base GetSQLUpdate build
	''' the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the six key parameters are appended here, in the same order as GetPrimaryKeyFields. The
	''' command therefore carries key values and no data columns.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


		cmd.Parameters.Append(Parameters.Contrato_AdEst)
		cmd.Parameters.Append(Parameters.Empresa_AdEst)
		cmd.Parameters.Append(Parameters.Item_AdEst)
		cmd.Parameters.Append(Parameters.NumAditivo_AdEst)
		cmd.Parameters.Append(Parameters.Sequencia_AdEst)
		cmd.Parameters.Append(Parameters.Serv_AdEst)

		' The command text starts as the parameter declarations built from the command's own
		' collection. The DELETE statement is concatenated after them.
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE predicate comes from GetWherePrimaryKey, as it does in LoadByPrimaryKey.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' Sets the single column order that both insert and update use. Adding a column means adding
	''' it here, in Parameters, in ColumnNames and in MyFields, or the commands will omit it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.Empresa_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.Contrato_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.NumAditivo_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.Serv_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.Sequencia_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.Tipo_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.CodItem_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.Qtde_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.Item_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.QtdeMedida_AdEst)
		cmd.Parameters.Append(_AditivoEstruturaContrato.Parameters.StatusItem_AdEst)

	End Sub


	''' <summary>
	''' Returns the six key column names. Declaring ListaPK(5) in VB allocates indexes 0 through 5,
	''' which is six slots.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim ListaPK(5) As String
		ListaPK(0) = "Contrato_AdEst"
		ListaPK(1) = "Empresa_AdEst"
		ListaPK(2) = "Item_AdEst"
		ListaPK(3) = "NumAditivo_AdEst"
		ListaPK(4) = "Sequencia_AdEst"
		ListaPK(5) = "Serv_AdEst"

		Return ListaPK
	End Function

	''' <summary>
	''' Private holder for one ADODB Field reference per column. It is only reached through the
	''' fields member and the typed properties.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_AdEst() As UAUADODB.Field
			Get
				Return Me._Empresa_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Empresa_AdEst = value
			End Set
		End Property

		Public Property Contrato_AdEst() As UAUADODB.Field
			Get
				Return Me._Contrato_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Contrato_AdEst = value
			End Set
		End Property

		Public Property NumAditivo_AdEst() As UAUADODB.Field
			Get
				Return Me._NumAditivo_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._NumAditivo_AdEst = value
			End Set
		End Property

		Public Property Serv_AdEst() As UAUADODB.Field
			Get
				Return Me._Serv_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Serv_AdEst = value
			End Set
		End Property

		Public Property Sequencia_AdEst() As UAUADODB.Field
			Get
				Return Me._Sequencia_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Sequencia_AdEst = value
			End Set
		End Property

		Public Property Tipo_AdEst() As UAUADODB.Field
			Get
				Return Me._Tipo_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Tipo_AdEst = value
			End Set
		End Property

		Public Property CodItem_AdEst() As UAUADODB.Field
			Get
				Return Me._CodItem_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._CodItem_AdEst = value
			End Set
		End Property

		Public Property Qtde_AdEst() As UAUADODB.Field
			Get
				Return Me._Qtde_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Qtde_AdEst = value
			End Set
		End Property

		Public Property Item_AdEst() As UAUADODB.Field
			Get
				Return Me._Item_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Item_AdEst = value
			End Set
		End Property

		Public Property QtdeMedida_AdEst() As UAUADODB.Field
			Get
				Return Me._QtdeMedida_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._QtdeMedida_AdEst = value
			End Set
		End Property

		Public Property StatusItem_AdEst() As UAUADODB.Field
			Get
				Return Me._StatusItem_AdEst
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._StatusItem_AdEst = value
			End Set
		End Property

		Private _Empresa_AdEst As UAUADODB.Field
		Private _Contrato_AdEst As UAUADODB.Field
		Private _NumAditivo_AdEst As UAUADODB.Field
		Private _Serv_AdEst As UAUADODB.Field
		Private _Sequencia_AdEst As UAUADODB.Field
		Private _Tipo_AdEst As UAUADODB.Field
		Private _CodItem_AdEst As UAUADODB.Field
		Private _Qtde_AdEst As UAUADODB.Field
		Private _Item_AdEst As UAUADODB.Field
		Private _QtdeMedida_AdEst As UAUADODB.Field
		Private _StatusItem_AdEst As UAUADODB.Field
	End Class

	''' <summary>
	''' Each shared property calls CriaADODBAParameter on every access. The third argument is 0 for
	''' the integer types and 10, 20 or 30 for the VarChar columns Serv, Sequencia and CodItem.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		Public Shared ReadOnly Property Empresa_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_AdEst", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_AdEst", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumAditivo_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAditivo_AdEst", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_AdEst", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Sequencia_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Sequencia_AdEst", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_AdEst", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodItem_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodItem_AdEst", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_AdEst() As UAUADODB.Parameter
			Get
				' Qtde_AdEst and QtdeMedida_AdEst use the overload that takes an ADODB
				' DataTypeEnum with two extra numbers. The other columns pass a SqlDbType and a
				' single number.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_AdEst", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Item_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_AdEst", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeMedida_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeMedida_AdEst", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property StatusItem_AdEst() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusItem_AdEst", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' The constants are the exact column names. The typed properties, the s_ null checks and the
	''' where, aggregate and join keys all look up columns by these strings.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_AdEst As String = "Empresa_AdEst"
		Public Const Contrato_AdEst As String = "Contrato_AdEst"
		Public Const NumAditivo_AdEst As String = "NumAditivo_AdEst"
		Public Const Serv_AdEst As String = "Serv_AdEst"
		Public Const Sequencia_AdEst As String = "Sequencia_AdEst"
		Public Const Tipo_AdEst As String = "Tipo_AdEst"
		Public Const CodItem_AdEst As String = "CodItem_AdEst"
		Public Const Qtde_AdEst As String = "Qtde_AdEst"
		Public Const Item_AdEst As String = "Item_AdEst"
		Public Const QtdeMedida_AdEst As String = "QtdeMedida_AdEst"
		Public Const StatusItem_AdEst As String = "StatusItem_AdEst"
	End Class

	''' <summary>
	''' The ColumnNames class is marked ComVisible(False). This ComClass gives COM callers the same
	''' strings through read-only instance properties.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class AditivoEstruturaContratoColumnNames

		Public ReadOnly Property Empresa_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.Empresa_AdEst
			End Get
		End Property

		Public ReadOnly Property Contrato_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.Contrato_AdEst
			End Get
		End Property

		Public ReadOnly Property NumAditivo_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.NumAditivo_AdEst
			End Get
		End Property

		Public ReadOnly Property Serv_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.Serv_AdEst
			End Get
		End Property

		Public ReadOnly Property Sequencia_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.Sequencia_AdEst
			End Get
		End Property

		Public ReadOnly Property Tipo_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.Tipo_AdEst
			End Get
		End Property

		Public ReadOnly Property CodItem_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.CodItem_AdEst
			End Get
		End Property

		Public ReadOnly Property Qtde_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.Qtde_AdEst
			End Get
		End Property

		Public ReadOnly Property Item_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.Item_AdEst
			End Get
		End Property

		Public ReadOnly Property QtdeMedida_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.QtdeMedida_AdEst
			End Get
		End Property

		Public ReadOnly Property StatusItem_AdEst() As String
			Get
				Return _AditivoEstruturaContrato.ColumnNames.StatusItem_AdEst
			End Get
		End Property

	End Class

	''' <summary>
	''' Index is zero-based: Index 3 on a 10-row recordset rewinds, then moves next three times to
	''' the fourth row. Index 0 or negative leaves the cursor on the first row. Index at or beyond
	''' RowCount moves RowCount - 1 times, leaving the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' The RowCount comparison runs first, so an empty recordset with Index 0 takes this
		' branch. It rewinds, and the loop from 0 to -2 then runs no times.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer
			' For RowCount 10 the loop runs for i = 0 to 8, which is nine MoveNext calls from the
			' first row, ending on row index 9.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			Dim i As Integer
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Recupera o proxy de Joins para a entidade.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' On the first read the proxy is created and handed to Query.SetJoins. Joins added to
			' the proxy after that are therefore the ones the query holds.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Classe usada para simular uma "friend class" do C++.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Construtor que deve receber alguma isntancia da classe JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub


		''' <summary>
		''' The tear-off wraps the same JoinParameter as this JoinClause. Conditions it creates land
		''' in the same JoinConditions dictionary.
		''' </summary>
		Public ReadOnly Property TearOff() As Talledex.UAU.Repositorio._AditivoEstruturaContrato.JoinClause.TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New _AditivoEstruturaContrato.JoinClause.TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' Método usado para adicionar uma coluna no ResultColumns de um objeto JoinParameter.
		''' </summary>
		''' <remarks>
		''' Deve ser usado o nomeTabela.nomeColuna
		''' </remarks>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passes the name straight through to the JoinParameter without any check. The remarks
			' ask for the tableName.columnName form.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub


		''' <summary>
		''' Método usado para limpar as colunas a serem retornadas de um objeto JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		''' <summary>
		''' Método usado para limpar as condições de Join de um objeto JoinParameter.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clears the dictionary and also nulls the eleven cached conditions. Without the
			' second step, the cached properties would keep returning conditions that are no
			' longer in JoinConditions.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_AdEst_J = Nothing
			Me._Contrato_AdEst_J = Nothing
			Me._NumAditivo_AdEst_J = Nothing
			Me._Serv_AdEst_J = Nothing
			Me._Sequencia_AdEst_J = Nothing
			Me._Tipo_AdEst_J = Nothing
			Me._CodItem_AdEst_J = Nothing
			Me._Qtde_AdEst_J = Nothing
			Me._Item_AdEst_J = Nothing
			Me._QtdeMedida_AdEst_J = Nothing
			Me._StatusItem_AdEst_J = Nothing
		End Sub

		''' <summary>
		''' Método usado para adicionar uma estrutura de condição de join com alguma tabela que ja esta
		''' referenciada no query.
		''' </summary>
		''' <param name="FromJoinClause">Deve ser chamada com "nothing" se a tabela anterior é a Master
		''' ou uma instancia de Joinclause caso tenha sido feito um join anterior.</param>
		''' <param name="ColumnParameter">Coluna para fazer join.</param>
		''' <param name="Operand">Operação no "where" de join.</param>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
		ByVal ColumnParameter As UAUADODB.Parameter, _
		Optional ByVal Operand As DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition

			Dim jc As DAL.JoinCondition
			Dim Key As String

			' With no previous clause, the key is the bare column name. For example,
			' Parameters.Contrato_AdEst gives "Contrato_AdEst", the same key the Contrato_AdEst
			' tear-off uses, so both routes reach one condition.
			If (FromJoinClause Is Nothing) Then
				Key = ColumnParameter.Name.Replace("@", "")
			Else
				' When chaining from an earlier join, the key is qualified by that join's alias.
				' For example, alias "A" and column Contrato_AdEst give "[A].[Contrato_AdEst]".
				Key = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + _
					"[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' An existing key returns the stored condition unchanged, so the Operand passed on a
			' later call is ignored for that key.
			If (Me._joinparameter.JoinConditions.ContainsKey(Key)) Then
				jc = Me._joinparameter.JoinConditions.Item(Key)
			Else
				' The last two constructor arguments are Nothing here. The tear-off properties
				' instead pass the table name as the final argument.
				jc = New DAL.JoinCondition( _
								Key, _
								ColumnParameter, _
								String.Empty, Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

#Region "Where Clause"
		''' <summary>
		''' The cache lasts only as long as this JoinClause object. The JoinsProxy indexer creates a
		''' new JoinClause on every read, so reuse across reads depends on the dictionary lookup in
		''' the tear-off.
		''' </summary>
		Public ReadOnly Property Empresa_AdEst() As UAU.DAL.JoinCondition
			Get
				If _Empresa_AdEst_J Is Nothing Then
					_Empresa_AdEst_J = TearOff.Empresa_AdEst
				End If
				Return _Empresa_AdEst_J
			End Get
		End Property

		Public ReadOnly Property Contrato_AdEst() As UAU.DAL.JoinCondition
			Get
				If _Contrato_AdEst_J Is Nothing Then
					_Contrato_AdEst_J = TearOff.Contrato_AdEst
				End If
				Return _Contrato_AdEst_J
			End Get
		End Property

		Public ReadOnly Property NumAditivo_AdEst() As UAU.DAL.JoinCondition
			Get
				If _NumAditivo_AdEst_J Is Nothing Then
					_NumAditivo_AdEst_J = TearOff.NumAditivo_AdEst
				End If
				Return _NumAditivo_AdEst_J
			End Get
		End Property

		Public ReadOnly Property Serv_AdEst() As UAU.DAL.JoinCondition
			Get
				If _Serv_AdEst_J Is Nothing Then
					_Serv_AdEst_J = TearOff.Serv_AdEst
				End If
				Return _Serv_AdEst_J
			End Get
		End Property

		Public ReadOnly Property Sequencia_AdEst() As UAU.DAL.JoinCondition
			Get
				If _Sequencia_AdEst_J Is Nothing Then
					_Sequencia_AdEst_J = TearOff.Sequencia_AdEst
				End If
				Return _Sequencia_AdEst_J
			End Get
		End Property

		Public ReadOnly Property Tipo_AdEst() As UAU.DAL.JoinCondition
			Get
				If _Tipo_AdEst_J Is Nothing Then
					_Tipo_AdEst_J = TearOff.Tipo_AdEst
				End If
				Return _Tipo_AdEst_J
			End Get
		End Property

		Public ReadOnly Property CodItem_AdEst() As UAU.DAL.JoinCondition
			Get
				If _CodItem_AdEst_J Is Nothing Then
					_CodItem_AdEst_J = TearOff.CodItem_AdEst
				End If
				Return _CodItem_AdEst_J
			End Get
		End Property

		Public ReadOnly Property Qtde_AdEst() As UAU.DAL.JoinCondition
			Get
				If _Qtde_AdEst_J Is Nothing Then
					_Qtde_AdEst_J = TearOff.Qtde_AdEst
				End If
				Return _Qtde_AdEst_J
			End Get
		End Property

		Public ReadOnly Property Item_AdEst() As UAU.DAL.JoinCondition
			Get
				If _Item_AdEst_J Is Nothing Then
					_Item_AdEst_J = TearOff.Item_AdEst
				End If
				Return _Item_AdEst_J
			End Get
		End Property

		Public ReadOnly Property QtdeMedida_AdEst() As UAU.DAL.JoinCondition
			Get
				If _QtdeMedida_AdEst_J Is Nothing Then
					_QtdeMedida_AdEst_J = TearOff.QtdeMedida_AdEst
				End If
				Return _QtdeMedida_AdEst_J
			End Get
		End Property

		Public ReadOnly Property StatusItem_AdEst() As UAU.DAL.JoinCondition
			Get
				If _StatusItem_AdEst_J Is Nothing Then
					_StatusItem_AdEst_J = TearOff.StatusItem_AdEst
				End If
				Return _StatusItem_AdEst_J
			End Get
		End Property


		Private _Empresa_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _Contrato_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _NumAditivo_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _Serv_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _Sequencia_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _Tipo_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _CodItem_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _Qtde_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _Item_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _QtdeMedida_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _StatusItem_AdEst_J As UAU.DAL.JoinCondition = Nothing
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter

#End Region

		'tear off CLASS
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					' The lookup by column name makes repeated reads, even through different
					' JoinClause objects, return the same condition instead of adding a duplicate
					' key.
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Empresa_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.Empresa_AdEst)
					Else
						' A new condition uses Equal and names AditivoEstruturaContrato as its
						' table. It is added to the JoinParameter before it is returned.
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.Empresa_AdEst, _
										Parameters.Empresa_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.Contrato_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.Contrato_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.Contrato_AdEst, _
										Parameters.Contrato_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAditivo_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.NumAditivo_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.NumAditivo_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.NumAditivo_AdEst, _
										Parameters.NumAditivo_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.Serv_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.Serv_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.Serv_AdEst, _
										Parameters.Serv_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.Sequencia_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.Sequencia_AdEst, _
										Parameters.Sequencia_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.Tipo_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.Tipo_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.Tipo_AdEst, _
										Parameters.Tipo_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodItem_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.CodItem_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.CodItem_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.CodItem_AdEst, _
										Parameters.CodItem_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.Qtde_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.Qtde_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.Qtde_AdEst, _
										Parameters.Qtde_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Item_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.Item_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.Item_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.Item_AdEst, _
										Parameters.Item_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeMedida_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.QtdeMedida_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.QtdeMedida_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.QtdeMedida_AdEst, _
										Parameters.QtdeMedida_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property StatusItem_AdEst() As UAU.DAL.JoinCondition
				Get
					Dim where As UAU.DAL.JoinCondition

					If (_clause.JoinConditions.ContainsKey(ColumnNames.StatusItem_AdEst)) Then
						where = _clause.JoinConditions.Item(ColumnNames.StatusItem_AdEst)
					Else
						where = New Talledex.UAU.DAL.JoinCondition( _
										ColumnNames.StatusItem_AdEst, _
										Parameters.StatusItem_AdEst, _
										String.Empty, UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AditivoEstruturaContrato")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Private _clause As Talledex.UAU.DAL.JoinParameter

		End Class
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Classe Proxy usada unicamente para gerar o bloco With do VB.Net que adiciona JOINS.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Indexador usado para recuperar uma classe de construção de condição de Join.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Each read wraps the stored JoinParameter in a new JoinClause. An alias that is
				' not in the list gives Nothing, so callers must check before using the result.
				If (MyBase.Contains(JoinedAlias)) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class


	''' <summary>
	''' Valida os dados passados pela tela.
	''' </summary>
	Private Sub ValidaDados(ByVal objAditivoEstruturaContratoInfo As AditivoEstruturaContratoInfo)
		' Currently the only check is ValidaDadosNotNull. The bare Throw rethrows the same
		' exception with its original stack trace.
		Try
			ValidaDadosNotNull(objAditivoEstruturaContratoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Contrato_AdEst As Integer, ByVal Empresa_AdEst As Short, ByVal Item_AdEst As Short, ByVal NumAditivo_AdEst As Integer, ByVal Sequencia_AdEst As String, ByVal Serv_AdEst As String)
	End Sub

	''' <summary>
	''' Verifica se os dados obrigatórios passados são null. Caso algum seja, dispara uma exceção
	''' do tipo ExceptionValoresInvalidos com os nomes das colunas correspondentes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAditivoEstruturaContratoInfo As AditivoEstruturaContratoInfo)
		Dim strNotNull As String = ""

		Try

			' Only the two string key columns are tested for Nothing. An empty string passes, and
			' the numeric keys cannot be Nothing.
			If objAditivoEstruturaContratoInfo.Serv_AdEst Is Nothing Then
				strNotNull = strNotNull + "Serv_AdEst,"
			End If

			If objAditivoEstruturaContratoInfo.Sequencia_AdEst Is Nothing Then
				strNotNull = strNotNull + "Sequencia_AdEst,"
			End If

			' When both checks fail, the name list is "Serv_AdEst,Sequencia_AdEst," with a
			' trailing comma. It is passed as the second argument of ExceptionValoresInvalidos.
			If strNotNull <> "" Then
				Throw New ExceptionValoresInvalidos("", strNotNull)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Insere ou atualiza um objeto do tipo AditivoEstruturaContrato no banco de dados.
	''' </summary>
	''' <param name="objAditivoEstruturaContratoInfo">Objeto do tipo AditivoEstruturaContratoInfo que sera inserido</param>
	Public Overloads Sub AddNew(ByVal objAditivoEstruturaContratoInfo As AditivoEstruturaContratoInfo)

		Try

			Call ValidaDados(objAditivoEstruturaContratoInfo)

			' If rows are loaded, FindByPrimaryKey positions the cursor on the row with the same
			' key. A match is overwritten in place, which makes this an upsert on the in-memory
			' recordset.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objAditivoEstruturaContratoInfo)

				' EOF after the search means no row matched, so a new row is added. An empty
				' recordset skips the search and always adds a new row.
				If Me.DefaultView.EOF() Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If


			' Key columns and Item/QtdeMedida are copied directly. Tipo, CodItem, Qtde and
			' StatusItem keep a null from the Info object instead of storing its default value.
			Me.Empresa_AdEst = objAditivoEstruturaContratoInfo.Empresa_AdEst
			Me.Contrato_AdEst = objAditivoEstruturaContratoInfo.Contrato_AdEst
			Me.NumAditivo_AdEst = objAditivoEstruturaContratoInfo.NumAditivo_AdEst
			Me.Serv_AdEst = objAditivoEstruturaContratoInfo.Serv_AdEst
			Me.Sequencia_AdEst = objAditivoEstruturaContratoInfo.Sequencia_AdEst
			If objAditivoEstruturaContratoInfo.IsColumnNull(objAditivoEstruturaContratoInfo.ColumnNames.Tipo_AdEst) Then
				Me.SetColumnNull(objAditivoEstruturaContratoInfo.ColumnNames.Tipo_AdEst)
			Else
				Me.Tipo_AdEst = objAditivoEstruturaContratoInfo.Tipo_AdEst
			End If
			If objAditivoEstruturaContratoInfo.IsColumnNull(objAditivoEstruturaContratoInfo.ColumnNames.CodItem_AdEst) Then
				Me.SetColumnNull(objAditivoEstruturaContratoInfo.ColumnNames.CodItem_AdEst)
			Else
				Me.CodItem_AdEst = objAditivoEstruturaContratoInfo.CodItem_AdEst
			End If
			If objAditivoEstruturaContratoInfo.IsColumnNull(objAditivoEstruturaContratoInfo.ColumnNames.Qtde_AdEst) Then
				Me.SetColumnNull(objAditivoEstruturaContratoInfo.ColumnNames.Qtde_AdEst)
			Else
				Me.Qtde_AdEst = objAditivoEstruturaContratoInfo.Qtde_AdEst
			End If
			Me.Item_AdEst = objAditivoEstruturaContratoInfo.Item_AdEst
			Me.QtdeMedida_AdEst = objAditivoEstruturaContratoInfo.QtdeMedida_AdEst
			If objAditivoEstruturaContratoInfo.IsColumnNull(objAditivoEstruturaContratoInfo.ColumnNames.StatusItem_AdEst) Then
				Me.SetColumnNull(objAditivoEstruturaContratoInfo.ColumnNames.StatusItem_AdEst)
			Else
				Me.StatusItem_AdEst = objAditivoEstruturaContratoInfo.StatusItem_AdEst
			End If


		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Insere um objeto do tipo AditivoEstruturaContrato no banco de dados.
	''' </summary>
	''' <param name="objAditivoEstruturaContratoInfo">Objeto do tipo AditivoEstruturaContratoInfo que sera inserido</param>
	Public Sub Insert(ByVal objAditivoEstruturaContratoInfo As AditivoEstruturaContratoInfo)

		Try

			' Validation runs first, so a missing Serv or Sequencia throws before the base Insert
			' is reached.
			Call ValidaDados(objAditivoEstruturaContratoInfo)

			MyBase.Insert(objAditivoEstruturaContratoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Altera um objeto do tipo AditivoEstruturaContrato no banco de dados.
	''' </summary>
	''' <param name="objAditivoEstruturaContratoInfo">Objeto do tipo AditivoEstruturaContratoInfo que sera alterado</param>
	Public Sub Alter(ByVal objAditivoEstruturaContratoInfo As AditivoEstruturaContratoInfo)

		Try

			Call ValidaDados(objAditivoEstruturaContratoInfo)

			' Uses the same validation as Insert before handing the object to the base Alter.
			MyBase.Alter(objAditivoEstruturaContratoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Exclui um objeto do tipo AditivoEstruturaContrato no banco de dados.
	''' </summary>
	Public Sub Delete(ByVal Contrato_AdEst As Integer, ByVal Empresa_AdEst As Short, ByVal Item_AdEst As Short, ByVal NumAditivo_AdEst As Integer, ByVal Sequencia_AdEst As String, ByVal Serv_AdEst As String)
		Try

			Call ValidaDELETE(Contrato_AdEst, Empresa_AdEst, Item_AdEst, NumAditivo_AdEst, Sequencia_AdEst, Serv_AdEst)

			' Builds an Info object that holds only the six key values and passes it to the Info
			' overload of Delete. The non-key fields stay at their defaults.
			Dim objAditivoEstruturaContratoInfo As New AditivoEstruturaContratoInfo()

			objAditivoEstruturaContratoInfo.Contrato_AdEst = Contrato_AdEst
			objAditivoEstruturaContratoInfo.Empresa_AdEst = Empresa_AdEst
			objAditivoEstruturaContratoInfo.Item_AdEst = Item_AdEst
			objAditivoEstruturaContratoInfo.NumAditivo_AdEst = NumAditivo_AdEst
			objAditivoEstruturaContratoInfo.Sequencia_AdEst = Sequencia_AdEst
			objAditivoEstruturaContratoInfo.Serv_AdEst = Serv_AdEst
			Me.Delete(objAditivoEstruturaContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Exclui um objeto do tipo AditivoEstruturaContrato no banco de dados.
	''' </summary>
	''' <param name="objAditivoEstruturaContratoInfo">Objeto do tipo AditivoEstruturaContrato que sera excluido</param>
	Public Sub Delete(ByVal objAditivoEstruturaContratoInfo As AditivoEstruturaContratoInfo)
		Dim objAditivoEstruturaContrato As New AditivoEstruturaContrato

		Try

			Call ValidaDELETE(objAditivoEstruturaContratoInfo.Contrato_AdEst, objAditivoEstruturaContratoInfo.Empresa_AdEst, objAditivoEstruturaContratoInfo.Item_AdEst, objAditivoEstruturaContratoInfo.NumAditivo_AdEst, objAditivoEstruturaContratoInfo.Sequencia_AdEst, objAditivoEstruturaContratoInfo.Serv_AdEst)
			' The base Delete is called first. The steps below only adjust the rows already loaded
			' in this entity.
			MyBase.Delete(objAditivoEstruturaContratoInfo)

			' With no loaded rows there is nothing to sync, so the cursor and filter handling is
			' skipped.
			If Me.RowCount <> 0 Then
				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor. RestaurarPosicaoFiltro puts them back afterwards.
				Me.ArmazenarPosicaoEFiltro()

				Dim objFindEstruturaContratoInfo As New AditivoEstruturaContratoInfo()
				objFindEstruturaContratoInfo.Contrato_AdEst = objAditivoEstruturaContratoInfo.Contrato_AdEst
				objFindEstruturaContratoInfo.Empresa_AdEst = objAditivoEstruturaContratoInfo.Empresa_AdEst
				objFindEstruturaContratoInfo.Item_AdEst = objAditivoEstruturaContratoInfo.Item_AdEst
				objFindEstruturaContratoInfo.NumAditivo_AdEst = objAditivoEstruturaContratoInfo.NumAditivo_AdEst
				objFindEstruturaContratoInfo.Sequencia_AdEst = objAditivoEstruturaContratoInfo.Sequencia_AdEst
				objFindEstruturaContratoInfo.Serv_AdEst = objAditivoEstruturaContratoInfo.Serv_AdEst
				' The search uses a new Info object that holds only the key values copied from the
				' argument.
				Me.FindByPrimaryKey(objFindEstruturaContratoInfo)

				If Not Me.DefaultView.EOF Then
					' Removes only the current row, found by key, from the local recordset.
					' AcceptChanges for that row keeps the removal from being queued as another
					' pending change.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a row was found, so the caller's position and filter are
				' restored in both cases.
				Me.RestaurarPosicaoFiltro()

			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Preenche um objeto do tipo AditivoEstruturaContratoInfo com os valores do registro atual.
	''' </summary>
	''' <returns>Objeto do tipo AditivoEstruturaContratoInfo</returns>
	Public Function GetInfoData() As AditivoEstruturaContratoInfo

		' Creates a new Info object for each call. Columns that are null in the current row stay
		' at their defaults, except Item_AdEst and QtdeMedida_AdEst, which are read without a null
		' check.
		Dim objAditivoEstruturaContratoInfo As New AditivoEstruturaContratoInfo()
		' The condition is false when BOF or EOF is true, that is, when there is no current
		' row. In that case the returned object keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objAditivoEstruturaContratoInfo.Empresa_AdEst = Me.Empresa_AdEst
			objAditivoEstruturaContratoInfo.Contrato_AdEst = Me.Contrato_AdEst
			objAditivoEstruturaContratoInfo.NumAditivo_AdEst = Me.NumAditivo_AdEst
			objAditivoEstruturaContratoInfo.Serv_AdEst = Me.Serv_AdEst
			objAditivoEstruturaContratoInfo.Sequencia_AdEst = Me.Sequencia_AdEst
			If Not Me.IsColumnNull("Tipo_AdEst") Then
				objAditivoEstruturaContratoInfo.Tipo_AdEst = Me.Tipo_AdEst
			End If
			If Not Me.IsColumnNull("CodItem_AdEst") Then
				objAditivoEstruturaContratoInfo.CodItem_AdEst = Me.CodItem_AdEst
			End If
			If Not Me.IsColumnNull("Qtde_AdEst") Then
				objAditivoEstruturaContratoInfo.Qtde_AdEst = Me.Qtde_AdEst
			End If
			objAditivoEstruturaContratoInfo.Item_AdEst = Me.Item_AdEst
			objAditivoEstruturaContratoInfo.QtdeMedida_AdEst = Me.QtdeMedida_AdEst
			If Not Me.IsColumnNull("StatusItem_AdEst") Then
				objAditivoEstruturaContratoInfo.StatusItem_AdEst = Me.StatusItem_AdEst
			End If
		End If
		Return objAditivoEstruturaContratoInfo
	End Function

End Class
