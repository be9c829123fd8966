' Maps the CobrancaCarteira table onto an ADO recordset entity whose key is Banco_cbc,
' Carteira_cbc and TipoCobranca_cbc. Load methods fill the recordset, and typed and string
' properties read and write columns of the current row. The insert, update and delete builders
' turn the eight columns into positional ADO parameters and return the commands to the base class.
' Where, Aggregate and Joins are builders created on first use, and their per-column properties
' register parameters or conditions on the base Query object. The Info methods copy between a
' CobrancaCarteiraInfo object and the current row and run the null checks before writing. The
' nested Parameters, ColumnNames and CobrancaCarteiraColumnNames classes supply the parameter
' names, SQL types, sizes and column names that the rest of the file builds on.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports System.Reflection
Imports UAUADODB
Imports System.Text

'''<summary>
''' A base class for the CobrancaCarteira business object.
'''</summary>
Public MustInherit Class _CobrancaCarteira
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column, which every typed property accessor passes to the base
	''' GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime, so the WhereParameter
	''' objects cached inside it persist between calls.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and kept for the entity's lifetime, like the where
	''' builder.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created by the Joins property the first time it is read, which is also the only time it is
	''' passed to Query.SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' COM-facing column-name object, built on the first ColumnNamesCOM call and reused after that.
	''' </summary>
	Private ht As CobrancaCarteiraColumnNames

	Public Sub New()
		' Every SQL text built here takes its table name from QuerySource, including LoadAll,
		' LoadByPrimaryKey and the insert and delete commands, so it must be set before any load
		' or command is built.
		Me.QuerySource = "CobrancaCarteira"
	End Sub

	Public Overrides Sub AddNew()
		' Adds a blank row through the base class; the Info overload further down chooses between
		' this and reusing a row already loaded.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' An unfiltered read has no parameters, so Nothing is passed as the parameter list along
		' with plain command text.
		Dim listParams As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Banco_cbc As Short, ByVal Carteira_cbc As String, ByVal TipoCobranca_cbc As Byte) As Boolean
		' The three key values are collected by parameter name. The same dictionary is turned into
		' the declaration text placed before the SELECT and is also passed with its values to
		' LoadFromSql.
		Dim listParams As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		listParams.Add(_CobrancaCarteira.Parameters.Banco_cbc, Banco_cbc)
		listParams.Add(_CobrancaCarteira.Parameters.TipoCobranca_cbc, TipoCobranca_cbc)
		listParams.Add(_CobrancaCarteira.Parameters.Carteira_cbc, Carteira_cbc)

		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(listParams, IDictionary))
		' strWhere is still empty at this point, so the text only ends in WHERE followed by a
		' space, as in SELECT * FROM [CobrancaCarteira] WHERE. The key condition is fetched on the
		' next line and appended in the return statement.
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' If this line were moved above the previous one, the condition would appear twice in the
		' final text, once from the previous line and once from the concatenation in the return.
		strWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSql & strWhere, listParams, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As CobrancaCarteiraColumnNames
		' The first call builds the object, and every later call returns that same instance.
		If ht Is Nothing Then
			ht = New CobrancaCarteiraColumnNames()
		End If
		Return ht
	End Function

#Region "Properties"
	Public Overridable Property Banco_cbc() As Short
		Get
			' The typed accessors leave null handling to the base Get and Set helpers. Only the s_
			' properties below map a null column to an empty string.
			Return MyBase.GetShort(MyBase.GetField(fields.Banco_cbc, "Banco_cbc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Banco_cbc, "Banco_cbc"), Value)
		End Set
	End Property

	''' <summary>
	''' TipoCobranca_cbc is a Byte here and a TinyInt parameter below, so its values run from 0 to
	''' 255.
	''' </summary>
	Public Overridable Property TipoCobranca_cbc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoCobranca_cbc, "TipoCobranca_cbc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoCobranca_cbc, "TipoCobranca_cbc"), Value)
		End Set
	End Property

	''' <summary>
	''' Carteira_cbc is part of the key, and its parameter is declared VarChar with size 6.
	''' </summary>
	Public Overridable Property Carteira_cbc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Carteira_cbc, "Carteira_cbc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Carteira_cbc, "Carteira_cbc"), Value)
		End Set
	End Property

	''' <summary>
	''' Descr_cbc is declared VarChar with size 100 in Parameters, and ValidaDadosNotNull rejects an
	''' Info whose Descr_cbc is Nothing.
	''' </summary>
	Public Overridable Property Descr_cbc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_cbc, "Descr_cbc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_cbc, "Descr_cbc"), Value)
		End Set
	End Property

	''' <summary>
	''' ImprimeBol_cbc, StatusArquivo_cbc, StatusImpres_cbc and Registrada_cbc all follow the same
	''' Byte and TinyInt pattern, so each holds 0 to 255.
	''' </summary>
	Public Overridable Property ImprimeBol_cbc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ImprimeBol_cbc, "ImprimeBol_cbc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ImprimeBol_cbc, "ImprimeBol_cbc"), Value)
		End Set
	End Property

	Public Overridable Property StatusArquivo_cbc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.StatusArquivo_cbc, "StatusArquivo_cbc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.StatusArquivo_cbc, "StatusArquivo_cbc"), Value)
		End Set
	End Property

	Public Overridable Property StatusImpres_cbc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.StatusImpres_cbc, "StatusImpres_cbc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.StatusImpres_cbc, "StatusImpres_cbc"), Value)
		End Set
	End Property

	Public Overridable Property Registrada_cbc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Registrada_cbc, "Registrada_cbc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Registrada_cbc, "Registrada_cbc"), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' A null column reads as String.Empty. Assigning an empty string stores null instead of
	''' converting it, so the string form round-trips null as empty.
	''' </summary>
	Public Overridable Property s_Banco_cbc() As String
		Get
			If MyBase.IsColumnNull("Banco_cbc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_cbc, "Banco_cbc"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string comparison with = treats Nothing as equal to String.Empty, so assigning
			' Nothing also sets the column to null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Banco_cbc")
			Else
				' Non-empty text is converted by SetShortAsString and then written through the
				' typed Banco_cbc property, so the normal typed setter path is reused.
				Me.Banco_cbc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoCobranca_cbc() As String
		Get
			If MyBase.IsColumnNull("TipoCobranca_cbc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCobranca_cbc, "TipoCobranca_cbc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoCobranca_cbc")
			Else
				' Conversion of the text is left to SetByteAsString, including what happens with
				' text outside 0 to 255 or text that is not numeric.
				Me.TipoCobranca_cbc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because of the empty-to-null rule, an empty Carteira_cbc can never be stored through this
	''' property; it always becomes null.
	''' </summary>
	Public Overridable Property s_Carteira_cbc() As String
		Get
			If MyBase.IsColumnNull("Carteira_cbc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Carteira_cbc, "Carteira_cbc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Carteira_cbc")
			Else
				Me.Carteira_cbc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' As with s_Carteira_cbc, an empty description cannot be stored through this property and is
	''' stored as null instead.
	''' </summary>
	Public Overridable Property s_Descr_cbc() As String
		Get
			If MyBase.IsColumnNull("Descr_cbc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_cbc, "Descr_cbc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Descr_cbc")
			Else
				Me.Descr_cbc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The four byte-flag string properties share one pattern: null reads as empty, empty writes
	''' null, and other text is parsed by SetByteAsString.
	''' </summary>
	Public Overridable Property s_ImprimeBol_cbc() As String
		Get
			If MyBase.IsColumnNull("ImprimeBol_cbc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ImprimeBol_cbc, "ImprimeBol_cbc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ImprimeBol_cbc")
			Else
				Me.ImprimeBol_cbc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusArquivo_cbc() As String
		Get
			If MyBase.IsColumnNull("StatusArquivo_cbc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusArquivo_cbc, "StatusArquivo_cbc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("StatusArquivo_cbc")
			Else
				Me.StatusArquivo_cbc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusImpres_cbc() As String
		Get
			If MyBase.IsColumnNull("StatusImpres_cbc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusImpres_cbc, "StatusImpres_cbc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("StatusImpres_cbc")
			Else
				Me.StatusImpres_cbc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Registrada_cbc() As String
		Get
			If MyBase.IsColumnNull("Registrada_cbc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Registrada_cbc, "Registrada_cbc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Registrada_cbc")
			Else
				Me.Registrada_cbc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
	''' <summary>
	''' Filter builder bound to one entity. Each column property hands out one cached
	''' WhereParameter, registered on the entity's Query the first time that property is read.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Built on first use and then kept, so every cached column property below goes through the
		''' same tear-off instance.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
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
		''' Unlike the cached properties of WhereClause, each getter here creates a new Equal
		''' WhereParameter and registers it again. Reading the same property twice therefore adds
		''' two conditions for that column, for example two Banco_cbc comparisons that can be given
		''' different operands.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Banco_cbc() As WhereParameter
				Get
					' The column name, its ADO parameter and the Equal operand form the new
					' condition, which is registered under the entity's QuerySource table name.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_cbc, Parameters.Banco_cbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_cbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCobranca_cbc, Parameters.TipoCobranca_cbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Carteira_cbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Carteira_cbc, Parameters.Carteira_cbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_cbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_cbc, Parameters.Descr_cbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ImprimeBol_cbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ImprimeBol_cbc, Parameters.ImprimeBol_cbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusArquivo_cbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusArquivo_cbc, Parameters.StatusArquivo_cbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusImpres_cbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusImpres_cbc, Parameters.StatusImpres_cbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Registrada_cbc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Registrada_cbc, Parameters.Registrada_cbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the condition through TearOff. Later reads return the same
		''' object without registering again, so setting its value twice changes one condition
		''' instead of adding two.
		''' </summary>
		Public ReadOnly Property Banco_cbc() As WhereParameter 
			Get
				If _Banco_cbc_W Is Nothing Then
					_Banco_cbc_W = TearOff.Banco_cbc
				End If
				Return _Banco_cbc_W
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cbc() As WhereParameter 
			Get
				If _TipoCobranca_cbc_W Is Nothing Then
					_TipoCobranca_cbc_W = TearOff.TipoCobranca_cbc
				End If
				Return _TipoCobranca_cbc_W
			End Get
		End Property

		Public ReadOnly Property Carteira_cbc() As WhereParameter 
			Get
				If _Carteira_cbc_W Is Nothing Then
					_Carteira_cbc_W = TearOff.Carteira_cbc
				End If
				Return _Carteira_cbc_W
			End Get
		End Property

		Public ReadOnly Property Descr_cbc() As WhereParameter 
			Get
				If _Descr_cbc_W Is Nothing Then
					_Descr_cbc_W = TearOff.Descr_cbc
				End If
				Return _Descr_cbc_W
			End Get
		End Property

		Public ReadOnly Property ImprimeBol_cbc() As WhereParameter 
			Get
				If _ImprimeBol_cbc_W Is Nothing Then
					_ImprimeBol_cbc_W = TearOff.ImprimeBol_cbc
				End If
				Return _ImprimeBol_cbc_W
			End Get
		End Property

		Public ReadOnly Property StatusArquivo_cbc() As WhereParameter 
			Get
				If _StatusArquivo_cbc_W Is Nothing Then
					_StatusArquivo_cbc_W = TearOff.StatusArquivo_cbc
				End If
				Return _StatusArquivo_cbc_W
			End Get
		End Property

		Public ReadOnly Property StatusImpres_cbc() As WhereParameter 
			Get
				If _StatusImpres_cbc_W Is Nothing Then
					_StatusImpres_cbc_W = TearOff.StatusImpres_cbc
				End If
				Return _StatusImpres_cbc_W
			End Get
		End Property

		Public ReadOnly Property Registrada_cbc() As WhereParameter 
			Get
				If _Registrada_cbc_W Is Nothing Then
					_Registrada_cbc_W = TearOff.Registrada_cbc
				End If
				Return _Registrada_cbc_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means that column has not been registered as a filter
		''' since the last reset.
		''' </summary>
		Private _Banco_cbc_W As WhereParameter = Nothing
		Private _TipoCobranca_cbc_W As WhereParameter = Nothing
		Private _Carteira_cbc_W As WhereParameter = Nothing
		Private _Descr_cbc_W As WhereParameter = Nothing
		Private _ImprimeBol_cbc_W As WhereParameter = Nothing
		Private _StatusArquivo_cbc_W As WhereParameter = Nothing
		Private _StatusImpres_cbc_W As WhereParameter = Nothing
		Private _Registrada_cbc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both sides of the filter state together. If only the caches were cleared, old
		''' conditions would stay in Query and the next property read would add a duplicate. If only
		''' Query were flushed, the caches would keep returning parameters that Query no longer
		''' holds, and they would never be registered again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Banco_cbc_W = Nothing
			_TipoCobranca_cbc_W = Nothing
			_Carteira_cbc_W = Nothing
			_Descr_cbc_W = Nothing
			_ImprimeBol_cbc_W = Nothing
			_StatusArquivo_cbc_W = Nothing
			_StatusImpres_cbc_W = Nothing
			_Registrada_cbc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' Built once per entity and tied to its Query, so filters added through it stay in place until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Uses the same cached pattern as WhereClause, but each column registers an AggregateParameter
	''' through AddAggregateParameter, without a table name or operand.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each getter creates and registers a new AggregateParameter, so repeated reads add
		''' repeated aggregates for the same column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
	
			Public ReadOnly Property Banco_cbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cbc, Parameters.Banco_cbc)
					' The local is named where, but it holds an aggregate parameter and is added
					' to Query's aggregate list, not its filters.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_cbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCobranca_cbc, Parameters.TipoCobranca_cbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Carteira_cbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Carteira_cbc, Parameters.Carteira_cbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_cbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_cbc, Parameters.Descr_cbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ImprimeBol_cbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ImprimeBol_cbc, Parameters.ImprimeBol_cbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusArquivo_cbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusArquivo_cbc, Parameters.StatusArquivo_cbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusImpres_cbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusImpres_cbc, Parameters.StatusImpres_cbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Registrada_cbc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Registrada_cbc, Parameters.Registrada_cbc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached like the WhereClause properties, so the aggregate for a column is registered once
		''' until AggregateClauseReset is called.
		''' </summary>
		Public ReadOnly Property Banco_cbc() As AggregateParameter 
			Get
				If _Banco_cbc_W Is Nothing Then
					_Banco_cbc_W = TearOff.Banco_cbc
				End If
				Return _Banco_cbc_W
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cbc() As AggregateParameter 
			Get
				If _TipoCobranca_cbc_W Is Nothing Then
					_TipoCobranca_cbc_W = TearOff.TipoCobranca_cbc
				End If
				Return _TipoCobranca_cbc_W
			End Get
		End Property

		Public ReadOnly Property Carteira_cbc() As AggregateParameter 
			Get
				If _Carteira_cbc_W Is Nothing Then
					_Carteira_cbc_W = TearOff.Carteira_cbc
				End If
				Return _Carteira_cbc_W
			End Get
		End Property

		Public ReadOnly Property Descr_cbc() As AggregateParameter 
			Get
				If _Descr_cbc_W Is Nothing Then
					_Descr_cbc_W = TearOff.Descr_cbc
				End If
				Return _Descr_cbc_W
			End Get
		End Property

		Public ReadOnly Property ImprimeBol_cbc() As AggregateParameter 
			Get
				If _ImprimeBol_cbc_W Is Nothing Then
					_ImprimeBol_cbc_W = TearOff.ImprimeBol_cbc
				End If
				Return _ImprimeBol_cbc_W
			End Get
		End Property

		Public ReadOnly Property StatusArquivo_cbc() As AggregateParameter 
			Get
				If _StatusArquivo_cbc_W Is Nothing Then
					_StatusArquivo_cbc_W = TearOff.StatusArquivo_cbc
				End If
				Return _StatusArquivo_cbc_W
			End Get
		End Property

		Public ReadOnly Property StatusImpres_cbc() As AggregateParameter 
			Get
				If _StatusImpres_cbc_W Is Nothing Then
					_StatusImpres_cbc_W = TearOff.StatusImpres_cbc
				End If
				Return _StatusImpres_cbc_W
			End Get
		End Property

		Public ReadOnly Property Registrada_cbc() As AggregateParameter 
			Get
				If _Registrada_cbc_W Is Nothing Then
					_Registrada_cbc_W = TearOff.Registrada_cbc
				End If
				Return _Registrada_cbc_W
			End Get
		End Property

		Private _Banco_cbc_W As AggregateParameter = Nothing
		Private _TipoCobranca_cbc_W As AggregateParameter = Nothing
		Private _Carteira_cbc_W As AggregateParameter = Nothing
		Private _Descr_cbc_W As AggregateParameter = Nothing
		Private _ImprimeBol_cbc_W As AggregateParameter = Nothing
		Private _StatusArquivo_cbc_W As AggregateParameter = Nothing
		Private _StatusImpres_cbc_W As AggregateParameter = Nothing
		Private _Registrada_cbc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes Query's aggregate list in one call, for the
		''' same reason WhereClauseReset does both.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Banco_cbc_W = Nothing
		_TipoCobranca_cbc_W = Nothing
		_Carteira_cbc_W = Nothing
		_Descr_cbc_W = Nothing
		_ImprimeBol_cbc_W = Nothing
		_StatusArquivo_cbc_W = Nothing
		_StatusImpres_cbc_W = Nothing
		_Registrada_cbc_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' Created on first read and shared for the entity's lifetime.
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

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strNameJoin As StringBuilder = New StringBuilder()
		Dim strNameParameter As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends all eight column parameters. The loop below therefore always
		' runs, and the ToString(0, Length - 1) calls never get a negative length.
		CreateParameters(cmd)

		For Each parameter As Parameter In cmd.Parameters
			' Each column name is the parameter name with the @ removed and wrapped in brackets.
			' Each parameter gets one positional ? marker, so the column list and the VALUES list
			' follow the order used in CreateParameters.
			strNameJoin.Append("[").Append(parameter.Name.Replace("@", "")).Append("],")
			strNameParameter.Append("?,")
		Next

		' Trimming the last character removes the trailing comma. With the eight parameters this
		' gives INSERT INTO [CobrancaCarteira]
		' ([Banco_cbc],[TipoCobranca_cbc],...,[Registrada_cbc]) VALUES (?,?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strNameJoin.ToString(0, (strNameJoin.Length - 1)), strNameParameter.ToString(0, (strNameParameter.Length - 1)))

		Return (cmd)
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			' The base GetSQLUpdate builds the update text from the same eight-parameter
			' collection, so the order set in CreateParameters also reaches the UPDATE.
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return (cmd)
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim strSqlDelete As StringBuilder = New StringBuilder()

			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			' Only the three key parameters are appended, in the order Banco_cbc,
			' TipoCobranca_cbc, Carteira_cbc, because the DELETE needs nothing but the key.
			cmd.Parameters.Append(_CobrancaCarteira.Parameters.Banco_cbc)

			cmd.Parameters.Append(_CobrancaCarteira.Parameters.TipoCobranca_cbc)

			cmd.Parameters.Append(_CobrancaCarteira.Parameters.Carteira_cbc)

			' The declaration text built from the command's parameters comes first, and the DELETE
			' statement is appended after it on the next line.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
	   Return (cmd)
	End Function

	''' <summary>
	''' The order here sets the column order of every INSERT and of the collection passed to
	''' GetSQLUpdate. A new column must be added here as well as to Parameters, ColumnNames and the
	''' properties.
	''' </summary>
	Private Sub CreateParameters(cmd as UAUADODB.Command)

			cmd.Parameters.Append(_CobrancaCarteira.Parameters.Banco_cbc)
			cmd.Parameters.Append(_CobrancaCarteira.Parameters.TipoCobranca_cbc)
			cmd.Parameters.Append(_CobrancaCarteira.Parameters.Carteira_cbc)
			cmd.Parameters.Append(_CobrancaCarteira.Parameters.Descr_cbc)
			cmd.Parameters.Append(_CobrancaCarteira.Parameters.ImprimeBol_cbc)
			cmd.Parameters.Append(_CobrancaCarteira.Parameters.StatusArquivo_cbc)
			cmd.Parameters.Append(_CobrancaCarteira.Parameters.StatusImpres_cbc)
			cmd.Parameters.Append(_CobrancaCarteira.Parameters.Registrada_cbc)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
			' In VB, res(2) declares an array with upper bound 2, so it holds exactly the three
			' key column names.
			Dim res(2) as String
			res(0) = "Banco_cbc"
			res(1) = "Carteira_cbc"
			res(2) = "TipoCobranca_cbc"
			Return (res)
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so each call costs Index moves no
	''' matter where the cursor was. Index 2 makes two MoveNext calls and lands on the third row.
	''' Zero or a negative index lands on the first row. An index of RowCount or more steps once per
	''' row after the first and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' This case is checked first so that an index past the end never reaches the stepping loop
		' in the last branch. For example, with RowCount 5 and Index 9 the cursor is rewound and
		' moved four times, ending on the fifth row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' When RowCount is 0 the upper bound is -2, so the loop body never runs and the cursor
			' stays at the rewound position.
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

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and passed to Query.SetJoins only once. Later reads return the
			' same object, so joins added to it are not registered a second time.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#Region "Validation"
	Private Sub ValidaDados(ByVal objCobrancaCarteiraInfo As CobrancaCarteiraInfo)
		' Shared validation step for AddNew, Insert and Alter. The bare Throw rethrows without
		' resetting the stack trace.
		Try
			ValidaDadosNotNull(objCobrancaCarteiraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Banco_cbc As Short, ByVal Carteira_cbc As String, ByVal TipoCobranca_cbc As Byte)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objCobrancaCarteiraInfo As CobrancaCarteiraInfo)
		' Only the two String fields are checked, because the key and flag fields are value types
		' and cannot be Nothing.
		Dim strCampos As String = ""
		Try
			If objCobrancaCarteiraInfo.Carteira_cbc Is Nothing Then
				' Names build up with a trailing comma. When both are missing, the text is
				' Carteira_cbc,Descr_cbc, and it is passed as the second argument of
				' ExceptionValoresInvalidos.
				strCampos &= "Carteira_cbc,"
			End If
			If objCobrancaCarteiraInfo.Descr_cbc Is Nothing Then
				strCampos &= "Descr_cbc,"
			End If

			' A single exception lists every missing field at once instead of stopping at the
			' first.
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Info Methods"
	''' <summary>
	''' Inserts or updates a row in the loaded recordset. When rows are loaded, FindByPrimaryKey
	''' looks up the key, and a new row is added only if that leaves DefaultView at EOF; otherwise
	''' the fields below overwrite the row the lookup made current. With nothing loaded, a new row
	''' is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCobrancaCarteiraInfo As CobrancaCarteiraInfo)
		Try
			ValidaDados(objCobrancaCarteiraInfo)

			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objCobrancaCarteiraInfo)
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' All eight fields are written, key columns included, onto whichever row is current
			' after the branch above.
			Me.Banco_cbc = objCobrancaCarteiraInfo.Banco_cbc
			Me.TipoCobranca_cbc = objCobrancaCarteiraInfo.TipoCobranca_cbc
			Me.Carteira_cbc = objCobrancaCarteiraInfo.Carteira_cbc
			Me.Descr_cbc = objCobrancaCarteiraInfo.Descr_cbc
			Me.ImprimeBol_cbc = objCobrancaCarteiraInfo.ImprimeBol_cbc
			Me.StatusArquivo_cbc = objCobrancaCarteiraInfo.StatusArquivo_cbc
			Me.StatusImpres_cbc = objCobrancaCarteiraInfo.StatusImpres_cbc
			Me.Registrada_cbc = objCobrancaCarteiraInfo.Registrada_cbc
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Insert(ByVal objCobrancaCarteiraInfo As CobrancaCarteiraInfo)
		Try
			' Validation runs before the base Insert, so an Info with a null Carteira_cbc or
			' Descr_cbc never reaches the database call.
			ValidaDados(objCobrancaCarteiraInfo)
			MyBase.Insert(objCobrancaCarteiraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Alter(ByVal objCobrancaCarteiraInfo As CobrancaCarteiraInfo)
		Try
			' The same validation guards Alter, so a null description cannot be written through
			' this path either.
			ValidaDados(objCobrancaCarteiraInfo)
			MyBase.Alter(objCobrancaCarteiraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal Banco_cbc As Short, ByVal Carteira_cbc As String, ByVal TipoCobranca_cbc As Byte)
		Try
			ValidaDELETE(Banco_cbc, Carteira_cbc, TipoCobranca_cbc)

			' Only the key is copied into a fresh Info, so the other fields keep their defaults.
			' The Info overload of Delete does not call ValidaDados, so those empty fields are
			' never rejected.
			Dim objCobrancaCarteiraInfo As CobrancaCarteiraInfo = New CobrancaCarteiraInfo()
			objCobrancaCarteiraInfo.Banco_cbc = Banco_cbc
			objCobrancaCarteiraInfo.TipoCobranca_cbc = TipoCobranca_cbc
			objCobrancaCarteiraInfo.Carteira_cbc = Carteira_cbc

			Delete(objCobrancaCarteiraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objCobrancaCarteiraInfo As CobrancaCarteiraInfo)
		Dim objCobrancaCarteira As CobrancaCarteira = New CobrancaCarteira()
		Try
			ValidaDELETE(objCobrancaCarteiraInfo.Banco_cbc, objCobrancaCarteiraInfo.Carteira_cbc, objCobrancaCarteiraInfo.TipoCobranca_cbc)
			' The base Delete runs first. After that, if rows are loaded, the matching row is also
			' removed from the local recordset so the loaded rows match the table.
			MyBase.Delete(objCobrancaCarteiraInfo)

			If MyBase.RowCount <> 0 Then
				' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are paired around the lookup
				' and removal, so any early exit added between them would skip the second call.
				MyBase.ArmazenarPosicaoEFiltro()

				' A separate Info carrying only the three key values is used for the lookup.
				Dim objInfoChave As CobrancaCarteiraInfo = New CobrancaCarteiraInfo()
				objInfoChave.Banco_cbc = objCobrancaCarteiraInfo.Banco_cbc
				objInfoChave.TipoCobranca_cbc = objCobrancaCarteiraInfo.TipoCobranca_cbc
				objInfoChave.Carteira_cbc = objCobrancaCarteiraInfo.Carteira_cbc

				MyBase.FindByPrimaryKey(objInfoChave)
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' adAffectCurrent removes only the current record, and AcceptChanges is then
					' called for that same record. When the lookup ends at EOF there is no local
					' copy, so nothing is removed.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As CobrancaCarteiraInfo
		Dim objCobrancaCarteiraInfo As CobrancaCarteiraInfo = New CobrancaCarteiraInfo()

		' With no current row, BOF or EOF is true, and in that case the returned info keeps its
		' default values. Otherwise the current row's fields are copied.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' Each value is read through the typed properties, so it comes from the current row
			' via GetField.
			objCobrancaCarteiraInfo.Banco_cbc = Me.Banco_cbc
			objCobrancaCarteiraInfo.TipoCobranca_cbc = Me.TipoCobranca_cbc
			objCobrancaCarteiraInfo.Carteira_cbc = Me.Carteira_cbc
			objCobrancaCarteiraInfo.Descr_cbc = Me.Descr_cbc
			objCobrancaCarteiraInfo.ImprimeBol_cbc = Me.ImprimeBol_cbc
			objCobrancaCarteiraInfo.StatusArquivo_cbc = Me.StatusArquivo_cbc
			objCobrancaCarteiraInfo.StatusImpres_cbc = Me.StatusImpres_cbc
			objCobrancaCarteiraInfo.Registrada_cbc = Me.Registrada_cbc
		End If

		Return objCobrancaCarteiraInfo
	End Function
#End Region

	#Region "Parameters"
	''' <summary>
	''' Every property calls CriaADODBAParameter on each read instead of returning a stored object,
	''' so appending Parameters.Banco_cbc to two commands calls the factory twice. Each name is @
	''' followed by the column name, and GetInsertCommand and AddJoinCondition depend on this when
	''' they strip the @ to get the column.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
	
		Public Shared ReadOnly Property Banco_cbc() As Parameter
			Get
				' Size 0 is passed for the numeric types. Only the VarChar parameters carry a
				' length: 6 for Carteira_cbc and 100 for Descr_cbc.
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_cbc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoCobranca_cbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCobranca_cbc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Carteira_cbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Carteira_cbc", SqlDbType.VarChar, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Descr_cbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_cbc", SqlDbType.VarChar, 100)
			End Get
		End Property
		Public Shared ReadOnly Property ImprimeBol_cbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ImprimeBol_cbc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property StatusArquivo_cbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusArquivo_cbc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property StatusImpres_cbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusImpres_cbc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Registrada_cbc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Registrada_cbc", SqlDbType.TinyInt, 0)
			End Get
		End Property
  End Class
  #End Region	

  #Region "ColumnNames"
	''' <summary>
	''' Column names are exposed as instance properties rather than constants because ComClass
	''' publishes instance members to COM clients. ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class CobrancaCarteiraColumnNames
		Public ReadOnly Property Banco_cbc() As String
			Get
				Return "Banco_cbc"
			End Get
		End Property
		Public ReadOnly Property TipoCobranca_cbc() As String
			Get
				Return "TipoCobranca_cbc"
			End Get
		End Property
		Public ReadOnly Property Carteira_cbc() As String
			Get
				Return "Carteira_cbc"
			End Get
		End Property
		Public ReadOnly Property Descr_cbc() As String
			Get
				Return "Descr_cbc"
			End Get
		End Property
		Public ReadOnly Property ImprimeBol_cbc() As String
			Get
				Return "ImprimeBol_cbc"
			End Get
		End Property
		Public ReadOnly Property StatusArquivo_cbc() As String
			Get
				Return "StatusArquivo_cbc"
			End Get
		End Property
		Public ReadOnly Property StatusImpres_cbc() As String
			Get
				Return "StatusImpres_cbc"
			End Get
		End Property
		Public ReadOnly Property Registrada_cbc() As String
			Get
				Return "Registrada_cbc"
			End Get
		End Property
	End Class

	''' <summary>
	''' Constant names used by the where, aggregate and join builders. They must match the text
	''' after @ in Parameters and the names in GetPrimaryKeyFields.
	''' </summary>
	<ComVisible(false)> _
	Public Class ColumnNames
		Public Const Banco_cbc As String = "Banco_cbc"
		Public Const TipoCobranca_cbc As String = "TipoCobranca_cbc"
		Public Const Carteira_cbc As String = "Carteira_cbc"
		Public Const Descr_cbc As String = "Descr_cbc"
		Public Const ImprimeBol_cbc As String = "ImprimeBol_cbc"
		Public Const StatusArquivo_cbc As String = "StatusArquivo_cbc"
		Public Const StatusImpres_cbc As String = "StatusImpres_cbc"
		Public Const Registrada_cbc As String = "Registrada_cbc"
  End Class
  #End Region

	''' <summary>
	''' Holds one Field reference per column. Each one is passed to GetField together with the
	''' column name on every typed property access.
	''' </summary>
	Private Class MyFields
		#Region "MyFields"
		Public Property Banco_cbc() As Field 
			Get
				Return Me._Banco_cbc
			End Get
			Set(ByVal value As Field)
				Me._Banco_cbc = value
			End Set
		End Property
		Private _Banco_cbc As Field

		Public Property TipoCobranca_cbc() As Field 
			Get
				Return Me._TipoCobranca_cbc
			End Get
			Set(ByVal value As Field)
				Me._TipoCobranca_cbc = value
			End Set
		End Property
		Private _TipoCobranca_cbc As Field

		Public Property Carteira_cbc() As Field 
			Get
				Return Me._Carteira_cbc
			End Get
			Set(ByVal value As Field)
				Me._Carteira_cbc = value
			End Set
		End Property
		Private _Carteira_cbc As Field

		Public Property Descr_cbc() As Field 
			Get
				Return Me._Descr_cbc
			End Get
			Set(ByVal value As Field)
				Me._Descr_cbc = value
			End Set
		End Property
		Private _Descr_cbc As Field

		Public Property ImprimeBol_cbc() As Field 
			Get
				Return Me._ImprimeBol_cbc
			End Get
			Set(ByVal value As Field)
				Me._ImprimeBol_cbc = value
			End Set
		End Property
		Private _ImprimeBol_cbc As Field

		Public Property StatusArquivo_cbc() As Field 
			Get
				Return Me._StatusArquivo_cbc
			End Get
			Set(ByVal value As Field)
				Me._StatusArquivo_cbc = value
			End Set
		End Property
		Private _StatusArquivo_cbc As Field

		Public Property StatusImpres_cbc() As Field 
			Get
				Return Me._StatusImpres_cbc
			End Get
			Set(ByVal value As Field)
				Me._StatusImpres_cbc = value
			End Set
		End Property
		Private _StatusImpres_cbc As Field

		Public Property Registrada_cbc() As Field 
			Get
				Return Me._Registrada_cbc
			End Get
			Set(ByVal value As Field)
				Me._Registrada_cbc = value
			End Set
		End Property
		Private _Registrada_cbc As Field

#End Region	
	End Class

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter taken from the JoinsProxy. Its column properties return cached
	''' JoinCondition objects, and AddJoinCondition links a column to another join's alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter itself, so its lookups and additions
					' use the same JoinConditions dictionary as AddJoinCondition and
					' ClearJoinConditions.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Result columns are stored on the JoinParameter apart from the join conditions.
			' ClearJoinConditions leaves them in place, and ClearResultColumn leaves the
			' conditions in place.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			' The condition dictionary and the cached conditions are cleared together. Clearing
			' only the dictionary would leave the cache returning conditions that are no longer
			' part of the join.
			_joinparameter.JoinConditions.Clear()
			_Banco_cbc_J = Nothing
			_TipoCobranca_cbc_J = Nothing
			_Carteira_cbc_J = Nothing
			_Descr_cbc_J = Nothing
			_ImprimeBol_cbc_J = Nothing
			_StatusArquivo_cbc_J = Nothing
			_StatusImpres_cbc_J = Nothing
			_Registrada_cbc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim strColumn As String

			' With no source clause the column name is used bare. Otherwise it is qualified by the
			' other join's alias, so alias cc and the Banco_cbc parameter give [cc].[Banco_cbc].
			If FromJoinClause Is Nothing Then
				strColumn = ColumnParameter.Name.Replace("@", "")
			Else
				strColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The column text is the dictionary key, so a second call for the same column returns
			' the existing condition. The Operand passed on that second call is not applied to it.
			If _joinparameter.JoinConditions.ContainsKey(strColumn) Then
				condition = _joinparameter.JoinConditions(strColumn)
			Else
				' Conditions built here get Nothing in the last argument, where the tear-off
				' conditions pass the CobrancaCarteira table name.
				condition = New JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each getter here first looks up the bare
		''' column name in JoinConditions and reuses any match, so repeated reads do not add
		''' duplicate conditions.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Banco_cbc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_cbc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Banco_cbc)
					Else
						' New join conditions default to Equal and carry the CobrancaCarteira
						' table name in their last argument.
						condition = New JoinCondition(ColumnNames.Banco_cbc, Parameters.Banco_cbc, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaCarteira")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_cbc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoCobranca_cbc) Then
						condition = Me._clause.JoinConditions(ColumnNames.TipoCobranca_cbc)
					Else
						condition = New JoinCondition(ColumnNames.TipoCobranca_cbc, Parameters.TipoCobranca_cbc, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaCarteira")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Carteira_cbc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Carteira_cbc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Carteira_cbc)
					Else
						condition = New JoinCondition(ColumnNames.Carteira_cbc, Parameters.Carteira_cbc, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaCarteira")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Descr_cbc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_cbc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Descr_cbc)
					Else
						condition = New JoinCondition(ColumnNames.Descr_cbc, Parameters.Descr_cbc, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaCarteira")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ImprimeBol_cbc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ImprimeBol_cbc) Then
						condition = Me._clause.JoinConditions(ColumnNames.ImprimeBol_cbc)
					Else
						condition = New JoinCondition(ColumnNames.ImprimeBol_cbc, Parameters.ImprimeBol_cbc, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaCarteira")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property StatusArquivo_cbc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusArquivo_cbc) Then
						condition = Me._clause.JoinConditions(ColumnNames.StatusArquivo_cbc)
					Else
						condition = New JoinCondition(ColumnNames.StatusArquivo_cbc, Parameters.StatusArquivo_cbc, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaCarteira")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property StatusImpres_cbc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusImpres_cbc) Then
						condition = Me._clause.JoinConditions(ColumnNames.StatusImpres_cbc)
					Else
						condition = New JoinCondition(ColumnNames.StatusImpres_cbc, Parameters.StatusImpres_cbc, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaCarteira")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Registrada_cbc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Registrada_cbc) Then
						condition = Me._clause.JoinConditions(ColumnNames.Registrada_cbc)
					Else
						condition = New JoinCondition(ColumnNames.Registrada_cbc, Parameters.Registrada_cbc, "", WhereParameter.Operand.Equal, False, Nothing, "CobrancaCarteira")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' This cache sits on top of the tear-off lookup and belongs to this JoinClause wrapper
		''' only.
		''' </summary>
		Public ReadOnly Property Banco_cbc() As JoinCondition
			Get
				If _Banco_cbc_J Is Nothing Then
					_Banco_cbc_J = TearOff.Banco_cbc
				End If
				Return _Banco_cbc_J
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_cbc() As JoinCondition
			Get
				If _TipoCobranca_cbc_J Is Nothing Then
					_TipoCobranca_cbc_J = TearOff.TipoCobranca_cbc
				End If
				Return _TipoCobranca_cbc_J
			End Get
		End Property

		Public ReadOnly Property Carteira_cbc() As JoinCondition
			Get
				If _Carteira_cbc_J Is Nothing Then
					_Carteira_cbc_J = TearOff.Carteira_cbc
				End If
				Return _Carteira_cbc_J
			End Get
		End Property

		Public ReadOnly Property Descr_cbc() As JoinCondition
			Get
				If _Descr_cbc_J Is Nothing Then
					_Descr_cbc_J = TearOff.Descr_cbc
				End If
				Return _Descr_cbc_J
			End Get
		End Property

		Public ReadOnly Property ImprimeBol_cbc() As JoinCondition
			Get
				If _ImprimeBol_cbc_J Is Nothing Then
					_ImprimeBol_cbc_J = TearOff.ImprimeBol_cbc
				End If
				Return _ImprimeBol_cbc_J
			End Get
		End Property

		Public ReadOnly Property StatusArquivo_cbc() As JoinCondition
			Get
				If _StatusArquivo_cbc_J Is Nothing Then
					_StatusArquivo_cbc_J = TearOff.StatusArquivo_cbc
				End If
				Return _StatusArquivo_cbc_J
			End Get
		End Property

		Public ReadOnly Property StatusImpres_cbc() As JoinCondition
			Get
				If _StatusImpres_cbc_J Is Nothing Then
					_StatusImpres_cbc_J = TearOff.StatusImpres_cbc
				End If
				Return _StatusImpres_cbc_J
			End Get
		End Property

		Public ReadOnly Property Registrada_cbc() As JoinCondition
			Get
				If _Registrada_cbc_J Is Nothing Then
					_Registrada_cbc_J = TearOff.Registrada_cbc
				End If
				Return _Registrada_cbc_J
			End Get
		End Property

		''' <summary>
		''' ClearJoinConditions resets these slots to Nothing together with the dictionary.
		''' </summary>
		Private _Banco_cbc_J As JoinCondition = Nothing
		Private _TipoCobranca_cbc_J As JoinCondition = Nothing
		Private _Carteira_cbc_J As JoinCondition = Nothing
		Private _Descr_cbc_J As JoinCondition = Nothing
		Private _ImprimeBol_cbc_J As JoinCondition = Nothing
		Private _StatusArquivo_cbc_J As JoinCondition = Nothing
		Private _StatusImpres_cbc_J As JoinCondition = Nothing
		Private _Registrada_cbc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' Indexer over the base join list that wraps the JoinParameter stored for an alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Shadows hides the base indexer. Each read builds a new JoinClause, so conditions cached
		''' in one wrapper are not seen through the next read. An unknown alias returns Nothing
		''' instead of throwing, so callers must check for it.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

End Class
